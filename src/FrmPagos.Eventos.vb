' Declares three delegate types for FrmPagos: one takes no arguments, and two take a List(Of
' pago).
Imports modEntities

Partial Public Class FrmPagos
    Inherits Form

    Public Delegate Sub PagosCanceladoEventHandler()
    Public Delegate Sub PagosFinalizadoEventHandler(lstPagos As List(Of pago))
    Public Delegate Sub PagosModificadosEventHandler(lstPagos As List(Of pago))

End Class
