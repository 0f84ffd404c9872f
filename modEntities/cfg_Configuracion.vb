''' <summary>
''' The program's configuration, read from the parametro table (each one is created with its
''' default the first time it is read).
''' </summary>
Public Class cfg_Configuracion

    ''' <summary>
    ''' Installation kinds that the PROYECTO parameter selects between; proyecto returns one of
    ''' these.
    ''' </summary>
    Public Enum cfg_proyecto
        GENERAL
        PAPELERA
    End Enum

    ''' <summary>The kind of business this installation is (parametro PROYECTO).</summary>
    Public ReadOnly Property proyecto As cfg_proyecto
        Get
            Dim valor As cfg_proyecto
            ' TryParse ignores case, so "papelera" gives PAPELERA, and numeric text such as "1"
            ' also parses, giving PAPELERA.
            If [Enum].TryParse(CStr(parametro.GetValor("PROYECTO", "GENERAL", "Tipo de proyecto de la instalación (GENERAL, PAPELERA).")), True, valor) Then Return valor
            ' Text that does not parse falls back to GENERAL, the same value as the parameter's
            ' default.
            Return cfg_proyecto.GENERAL
        End Get
    End Property

    ''' <summary>
    ''' Reads an integer parameter, creating it with defecto if it is missing; text that is not
    ''' numeric, including an empty value, gives 0 instead of an exception.
    ''' </summary>
    Private Shared Function Entero(nombre As String, defecto As String, descripcion As String) As Integer
        Dim v = CStr(parametro.GetValor(nombre, defecto, descripcion))
        Return If(IsNumeric(v), CInt(v), 0)
    End Function

    ''' <summary>
    ''' Flags are created with "0", so a new parameter is off; only "1" after trimming counts as on,
    ''' and "true" or "si" read as False.
    ''' </summary>
    Private Shared Function Booleano(nombre As String, descripcion As String) As Boolean
        Return CStr(parametro.GetValor(nombre, "0", descripcion)).Trim() = "1"
    End Function

    ''' <summary>
    ''' 0 while unset, since the parameter is created with "0".
    ''' </summary>
    Public Shared ReadOnly Property Param_ID_CLIENTE_CONSUMIDOR_FINAL As Integer
        Get
            Return Entero("ID CLIENTE CONSUMIDOR FINAL", "0", "Id del cliente Consumidor Final.")
        End Get
    End Property

    Public Shared ReadOnly Property Param_BLOQUEA_CTACTE_SIN_CUPO As Boolean
        Get
            Return Booleano("BLOQUEA CTACTE SIN CUPO", "1: no se vende en cuenta corriente por encima del cupo del cliente.")
        End Get
    End Property

    Public Shared ReadOnly Property Param_FORMATO_FECHA_VTO_FACTURA As String
        Get
            ' The stored text is returned as it is, for use as a date format string.
            Return CStr(parametro.GetValor("FORMATO FECHA VTO FACTURA", "dd/MM/yyyy", "Formato de la fecha de vencimiento de factura en los recibos."))
        End Get
    End Property

    Public Shared ReadOnly Property Param_DevengaInteresAutomatico As Boolean
        Get
            Return Booleano("DEVENGA INTERES AUTOMATICO", "1: las cuotas vencidas devengan interés por mora automáticamente.")
        End Get
    End Property

    Public Shared ReadOnly Property Param_ID_FORMA_PAGO_INCOBRABLE As Integer
        Get
            Return Entero("ID FORMA PAGO INCOBRABLE", "0", "Id de la forma de pago con la que se cancelan las deudas incobrables.")
        End Get
    End Property

    Public Shared ReadOnly Property Param_RECIBO_FORMATO_AGRUPADO As Boolean
        Get
            Return Booleano("RECIBO FORMATO AGRUPADO", "1: el recibo se imprime agrupado.")
        End Get
    End Property

    Public Shared ReadOnly Property Param_AGRUPAR_X_CUENTAS_COBRANZAS As Boolean
        Get
            Return Booleano("AGRUPAR X CUENTAS COBRANZAS", "1: las cuotas de la cobranza se agrupan por cuenta.")
        End Get
    End Property
End Class
