Imports modEntities

''' <summary>Where the ERP keeps its photos and scanned vouchers.</summary>
Public Class ClsImagenFoto
    Inherits ClsMain

    ''' <summary>True when the files go to the photo web service (parameter USA WEBSERVICE FOTOS = 1).</summary>
    Public ReadOnly Property usaWSFotos As Boolean
        Get
            Return CStr(parametro.GetValor("USA WEBSERVICE FOTOS", 0, "Indica si guarda los comprobantes OT/PRESUPUESTO/RECIBO en el webService")) = "1"
        End Get
    End Property

    ''' <summary>The folder recorded as each photo's PATH (parameter PATH FOTOS).</summary>
    Public Shared ReadOnly Property PathAUtilizar As String
        Get
            Return CStr(parametro.GetValor("PATH FOTOS", "FOTOS", "Carpeta donde se guardan las fotos y comprobantes"))
        End Get
    End Property
End Class
