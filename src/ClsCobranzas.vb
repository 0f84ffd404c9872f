' Holds the working state of a collection: order, client, receipt, receipt line, payment, journal
' entry and invoice objects, plus lists of journal entries, receipts, receipt lines and invoices.
' Most properties create an empty instance on first read, so callers can fill fields without
' assigning an object first. Receipt searches read the current Cliente and store their results in
' lstRecibos, so the client should be assigned before searching. Both constructors load the
' invoice due-date format from configuration. Option Compare Text makes string comparisons in this
' file ignore case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports MySql.Data.MySqlClient
Imports modEntities
Imports modFiscal
Imports modFunciones
Imports modImagenes
Imports modTarjeta
Partial Public Class ClsCobranzas
    Inherits ClsMain
    ''' <summary>
    ''' Filled from configuration in both constructors.
    ''' </summary>
    Private FormatoVtoFactura As String

    Dim blacklist As String
    Private _Orden As orden
    Private _cliente As cliente
    Private _recibo As recibo
    Private _ReciboLinea As recibo_linea
    Private _pago As pago
    Private _libro_diario As libro_diario
    Private _descripcionLog As String
    Private _factura As factura

    Private _iFiscal As modFiscal.ClsFiscal
    Public Property iFiscal() As modFiscal.ClsFiscal
        Get
            ' The object is created on the first read and the same instance is returned after
            ' that. Setting Nothing through the setter makes the next read create a new empty
            ' object.
            If _iFiscal Is Nothing Then _iFiscal = New modFiscal.ClsFiscal
            Return _iFiscal
        End Get
        Set(value As modFiscal.ClsFiscal)
            _iFiscal = value
        End Set
    End Property


    Public Property Orden() As orden
        Get
            If _Orden Is Nothing Then _Orden = New orden
            Return _Orden
        End Get
        Set(value As orden)
            _Orden = value
        End Set
    End Property

    Public Property Cliente() As cliente
        Get
            If _cliente Is Nothing Then _cliente = New cliente
            Return _cliente
        End Get
        Set(value As cliente)
            _cliente = value
        End Set
    End Property

    Public Property Recibo() As recibo
        Get
            If _recibo Is Nothing Then _recibo = New recibo
            Return _recibo
        End Get
        Set(value As recibo)
            _recibo = value
        End Set
    End Property

    Public Property ReciboLinea() As recibo_linea
        Get
            If _ReciboLinea Is Nothing Then _ReciboLinea = New recibo_linea
            Return _ReciboLinea
        End Get
        Set(value As recibo_linea)
            _ReciboLinea = value
        End Set
    End Property
    Public Property Pago() As pago
        Get
            If _pago Is Nothing Then _pago = New pago
            Return _pago
        End Get
        Set(value As pago)
            _pago = value
        End Set
    End Property

    Public Property libro_diario As libro_diario
        Get
            If _libro_diario Is Nothing Then _libro_diario = New libro_diario
            Return _libro_diario
        End Get
        Set(value As libro_diario)
            _libro_diario = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the properties above, this one is not created on read. It returns Nothing until a
    ''' caller assigns an invoice, so callers must check it before use.
    ''' </summary>
    Public Property Factura() As factura
        Get
            Return _factura
        End Get
        Set(value As factura)
            _factura = value
        End Set
    End Property
    Public Property descripcionLog() As String
        Get
            Return _descripcionLog
        End Get
        Set(value As String)
            _descripcionLog = value
        End Set
    End Property

    ''' <summary>
    ''' Gives three results from one text parameter. "1" returns True, and "0" returns False. An
    ''' empty value is not numeric, so it returns Nothing, which the parameter's own description
    ''' says means the balance is not shown.
    ''' </summary>
    Public ReadOnly Property SaldoEnRecibo As Boolean?
        Get
            Dim val As String

            val = parametro.GetValor("SALDO CTA CTE EN RECIBO", "", "Indica de qué color se va a mostrar (en la pantalla) e imprimir (en el comprobante) el saldo de Cta Cte en un Recibo. 1=Del mismo color que el Recibo. 0=Sin discriminar color, o sea el saldo total. Vacío: No se muestra ni imprime el saldo.", ClsEnumerados.Acceso.usuarios, "COBRANZA")
            If IsNumeric(val) Then
                ' This compares text, not numbers. So "2" or "1.0" pass IsNumeric but return
                ' False, the same as "0".
                Return "1" = val
            End If

            Return Nothing
        End Get
    End Property

    Private _lst_LibroDiario As List(Of libro_diario)
    ''' <summary>
    ''' Like the other list properties, this one never returns Nothing. If a caller sets Nothing,
    ''' the next read replaces it with a new empty list.
    ''' </summary>
    Public Property lst_LibroDiario() As List(Of libro_diario)
        Get
            If _lst_LibroDiario Is Nothing Then _lst_LibroDiario = New List(Of libro_diario)
            Return _lst_LibroDiario
        End Get
        Set(value As List(Of libro_diario))
            _lst_LibroDiario = value
        End Set
    End Property
    Private _lst_LibroDiarioTodas As List(Of libro_diario)
    ''' <summary>
    ''' Movimientos. Como en CuentaCorriente, incluye también aprobados y pendientes aprobar
    ''' </summary>
    Public Property lst_LibroDiarioTodas() As List(Of libro_diario)
        Get
            If _lst_LibroDiarioTodas Is Nothing Then _lst_LibroDiarioTodas = New List(Of libro_diario)
            Return _lst_LibroDiarioTodas
        End Get
        Set(value As List(Of libro_diario))
            _lst_LibroDiarioTodas = value
        End Set
    End Property
    Private _lst_LibroDiarioBlack As List(Of libro_diario)
    Public Property lst_LibroDiarioBlack() As List(Of libro_diario)
        Get
            If _lst_LibroDiarioBlack Is Nothing Then _lst_LibroDiarioBlack = New List(Of libro_diario)
            Return _lst_LibroDiarioBlack
        End Get
        Set(value As List(Of libro_diario))
            _lst_LibroDiarioBlack = value
        End Set
    End Property

    Private _lstRecibos As List(Of recibo)
    Public Property lstRecibos() As List(Of recibo)
        Get
            If _lstRecibos Is Nothing Then _lstRecibos = New List(Of recibo)
            Return _lstRecibos
        End Get
        Set(value As List(Of recibo))
            _lstRecibos = value
        End Set
    End Property

    Private _lstReciboLinea As List(Of recibo_linea)
    Public Property lstReciboLinea() As List(Of recibo_linea)
        Get
            If _lstReciboLinea Is Nothing Then _lstReciboLinea = New List(Of recibo_linea)
            Return _lstReciboLinea
        End Get
        Set(value As List(Of recibo_linea))
            _lstReciboLinea = value
        End Set
    End Property

    Private _lstFactura As List(Of factura)
    Public Property lstFactura() As List(Of factura)
        Get
            If _lstFactura Is Nothing Then _lstFactura = New List(Of factura)
            Return _lstFactura
        End Get
        Set(value As List(Of factura))
            _lstFactura = value
        End Set
    End Property
    Private _lstFacturasExcluidasCobranza As List(Of factura)
    Public Property lstFacturasExcluidasCobranza() As List(Of factura)
        Get
            If _lstFacturasExcluidasCobranza Is Nothing Then _lstFacturasExcluidasCobranza = New List(Of factura)
            Return _lstFacturasExcluidasCobranza
        End Get
        Set(value As List(Of factura))
            _lstFacturasExcluidasCobranza = value
        End Set
    End Property

    Public Sub BuscarRecibos(desde As Date, hasta As Date)
        ' Takes the client id through a cast to entidad, while BuscarRecibosCliente uses
        ' Cliente.entidad_id. The other filter arguments are fixed, with True in fifth place and 0
        ' as the ninth.
        lstRecibos = recibo.FillListByFilter(getConn, desde, hasta, CType(Cliente, entidad).id, True, 0, "AMBOS", True, 0, False, 0, False)
    End Sub
    Public Sub BuscarRecibosCliente(Desde As Date, Hasta As Date, Optional sucursal_id As Integer = 0)
        ' The fifth argument is True only when no branch is given. With the default 0, this passes
        ' True and 0, the same values as BuscarRecibos. With a branch of 3, it passes False and 3.
        lstRecibos = recibo.FillListByFilter(getConn, Desde, Hasta, Cliente.entidad_id, sucursal_id = 0, 0, "AMBOS", True, sucursal_id, False, 0, False)
    End Sub

    Public Sub New()
        MyBase.New()
        ' The value is read from configuration each time an instance is built, so a change to the
        ' setting applies only to objects created afterwards.
        Me.FormatoVtoFactura = cfg_Configuracion.Param_FORMATO_FECHA_VTO_FACTURA
    End Sub

    Public Sub New(ClsVarSes As ClsVariablesSesion)
        MyBase.New()
        Me.FormatoVtoFactura = cfg_Configuracion.Param_FORMATO_FECHA_VTO_FACTURA
        ' Assigns the shared session instance. This changes the session for all code that reads
        ' ClsVariablesSesion.Instancia, not just for this object.
        ClsVariablesSesion.Instancia = ClsVarSes
    End Sub


    Public Function ReturnLastNro() As Integer
        ' Delegates to the current Recibo, which is created empty if none was assigned.
        ReturnLastNro = Me.Recibo.ReturnLastNro
    End Function

End Class
