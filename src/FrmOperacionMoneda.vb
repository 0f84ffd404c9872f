''' <summary>
''' The ERP's screen that enters a purchase or sale of foreign currency. Only its name is used here:
''' FrmCompraVentaMoneda asks for its permission (the right to reprint an operation).
''' </summary>
Public Class FrmOperacionMoneda
    Inherits Form

    Public Sub New()
        Name = "FrmOperacionMoneda"
        Text = "Operación de Moneda Extranjera"
    End Sub
End Class
