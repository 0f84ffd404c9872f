''' <summary>An income type with its accounting account and cost centre.</summary>
Public Class ingreso_tipo
    Inherits ClsEntidadBase(Of ingreso_tipo)

    Public Property descripcion As String
    Public Property pertenece As String
    Public Property cuenta_id As Integer
    ''' <summary>The entidad_id of the cost centre (0: none).</summary>
    Public Property centro_costo_id As Integer

    Private _Cuenta As cuenta
    Public Property Cuenta As cuenta
        Get
            Return Navegar(_Cuenta, cuenta_id)
        End Get
        Set(value As cuenta)
            _Cuenta = value
        End Set
    End Property

    Public ReadOnly Property Cuenta_Descripcion As String
        Get
            Return Cuenta.descripcion
        End Get
    End Property

    Public ReadOnly Property vCentroCosto As String
        Get
            ' A zero id means no cost centre, so the empty text is returned without searching the
            ' list.
            If centro_costo_id = 0 Then Return ""
            ' The cost centre is matched on its entidad_id, not its id, in the list held by
            ' ClsEnumerados.Instancia; an id with no match also yields the empty text.
            Dim cc = ClsEnumerados.Instancia.lstCentroCostos.Find(Function(c) c.entidad_id = centro_costo_id)
            Return If(cc Is Nothing, "", cc.nombre)
        End Get
    End Property
End Class
