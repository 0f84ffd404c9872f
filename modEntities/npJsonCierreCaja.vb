Imports Newtonsoft.Json

''' <summary>
''' The closing configuration of the registers (the json of the formulario_configuracion
''' "FrmCierreCaja"): steps, fondo per branch and account, and where differences go.
''' </summary>
Public Class npJsonCierreCaja
    Public Property ver_totales_caja As Boolean
    Public Property cierre_lote_fiscal_directo As Boolean
    Public Property cierre_lote_posnet_directo As Boolean
    Public Property transferencia_comprobantes_directa As Boolean
    Public Property bloquear_transferenica_superior_tolerancia As Boolean
    Public Property bloquear_fondo_caja As Boolean
    Public Property indicar_detalle_billetes As Boolean
    Public Property lstFondoCajaSucursal As New List(Of FondoCajaSucursal)
    Public Property DiferenciaFaltante As New Faltante
    Public Property DiferenciaSobrante As New Sobrante

    Public Sub New()
    End Sub

    ''' <summary>Reads the json; an empty text gives the defaults.</summary>
    Public Sub New(json As String)
        If Not String.IsNullOrWhiteSpace(json) Then JsonConvert.PopulateObject(json, Me, New JsonSerializerSettings With {.ObjectCreationHandling = ObjectCreationHandling.Replace})
    End Sub

    Public Function getJson() As String
        Return JsonConvert.SerializeObject(Me)
    End Function

    ''' <summary>The fondo de caja to leave in an account of a branch.</summary>
    Public Class FondoCajaSucursal
        Public Property sucursal_id As Integer
        Public Property cuenta_id As Integer
        Public Property valor_fondo As Decimal
    End Class

    ''' <summary>A shortfall: below valor_tolerancia it is an expense of a supplier, else it is charged to the user.</summary>
    Public Class Faltante
        Public Property valor_tolerancia As Decimal
        Public Property MenorATolerancia As New FaltanteMenor
    End Class

    Public Class FaltanteMenor
        Public Property proveedor_id As Integer
        Public Property centro_costos_id As Integer
        Public Property gasto_id As Integer

        Private _Proveedor As proveedor
        <JsonIgnore>
        Public ReadOnly Property Proveedor As proveedor
            Get
                If _Proveedor Is Nothing Then _Proveedor = If(proveedor_id = 0, Nothing, Global.modEntities.proveedor.FillById(proveedor_id, ClsMain.Conexion()))
                If _Proveedor Is Nothing Then _Proveedor = New proveedor
                Return _Proveedor
            End Get
        End Property

        <JsonIgnore>
        Public ReadOnly Property vProveedor As String
            Get
                If Proveedor.id = 0 Then Return ""
                Return If(entidad.FillById(Proveedor.entidad_id, ClsMain.Conexion())?.AyN, "")
            End Get
        End Property
    End Class

    ''' <summary>A surplus: a sale of the servicio to the cliente (an entidad id).</summary>
    Public Class Sobrante
        Public Property cliente_id As Integer
        Public Property servicio_id As Integer

        <JsonIgnore>
        Public ReadOnly Property vCliente As String
            Get
                If cliente_id = 0 Then Return ""
                Return If(entidad.FillById(cliente_id, ClsMain.Conexion())?.AyN, "")
            End Get
        End Property
    End Class
End Class
