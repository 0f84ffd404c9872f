Imports modEntities

''' <summary>Receipt of the banknotes moved: one row per note.</summary>
Public Class rptReciboBilletes
    Inherits Telerik.Reporting.Report

    Public Sub New(Optional ses As ClsVariablesSesion = Nothing)
        Name = "rptReciboBilletes"
        DocumentName = "Recibo de Billetes"
    End Sub

    Public Sub CargarDatos(lst As List(Of billete_movimiento))
        Encabezado.Clear()
        ' Counts one per movement and adds each note's denomination whatever its currency. An
        ' empty list gives 0 and 0.00.
        Encabezado.Add("Billetes: " & lst.Count & "   Total: " & lst.Sum(Function(m) m.Billete.denominacion).ToString("N2"))
        ' Builds one row per movement, showing the movement type and the note it moved.
        DataSource = lst.Select(Function(m) New With {.Movimiento = m.tipo, .Moneda = m.Billete.Moneda.simbolo,
                                                      .Denominacion = m.Billete.denominacion, .NroSerie = m.Billete.nro_serie}).ToList
    End Sub
End Class
