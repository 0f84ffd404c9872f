''' <summary>A workshop order: the materials it used and what the workshop charged for the work.</summary>
Public Class orden
    Inherits ClsEntidadBase(Of orden)

    Public Property fecha_hora As DateTime
    Public Property taller_id As Integer
    Public Property proceso_id As Integer
    Public Property recibo_id As Integer
    ''' <summary>What the workshop charged for the work, in pesos.</summary>
    Public Property costo_taller As Decimal

    Private _lst_OrdenMaterial As List(Of orden_material)
    Public Property lst_OrdenMaterial As List(Of orden_material)
        Get
            Return Listar(_lst_OrdenMaterial, "orden_id")
        End Get
        Set(value As List(Of orden_material))
            _lst_OrdenMaterial = value
        End Set
    End Property

    ''' <summary>The cost of the work done by the workshop (0 for an order done in-house).</summary>
    Public ReadOnly Property v_costoTrabajosConTaller As Decimal
        Get
            Return If(taller_id > 0, costo_taller, 0D)
        End Get
    End Property

    Public Shared Function FillListByRecibo(recibo_id As Integer, conn As MySql.Data.MySqlClient.MySqlConnection) As List(Of orden)
        Return FillListByColumna("recibo_id", New List(Of Integer) From {recibo_id}, conn)
    End Function
End Class
