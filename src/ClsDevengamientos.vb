' Finds and records accruals: batches that tie a date-stamped, typed header to the processes that
' produced invoices, receipts or payment orders. BuscarComprobantesDevengamientoMasivo clears the
' cached lists and dispatches on the type string. Each Buscar method then loads headers of that
' type in the date range, shows them in a picker grid, loads their process links by distinct
' header id, and loads the vouchers for those process ids, sorted by name. PersistirDevengamiento
' writes a header and one link per process id inside one transaction.
' PersistirComisionDevengamiento inserts a commission row on the session transaction and leaves
' commit or rollback to its caller.
Option Compare Text
Imports modEntities
Imports modFunciones
Imports modEstilos
Public Class ClsDevengamientos : Inherits ClsMain

    ''' <summary>
    ''' Pairs an id and a description with an object of any type.
    ''' </summary>
    Public Structure ObjetoADevengar
        Public Property id As String
        Public Property descripcion As String
        Public Property objeto As Object
    End Structure

    '========================================================
    '============  ATRIBUTOS Y PROPIEDADES
    '========================================================
    Private _lstCliente As List(Of cliente)
    ''' <summary>
    ''' Backing fields for the lazily created lists below; each getter replaces Nothing with a new
    ''' empty list, so assigning Nothing empties a list rather than leaving it null.
    ''' </summary>
    Private _lstContratos As List(Of contrato)
    ''' <summary>
    ''' Unlike the list fields, this one is never created on read, so Servicio stays Nothing until a
    ''' caller sets it.
    ''' </summary>
    Private _servicio As servicio

    Private _lstFacturas As List(Of factura)
    Private _lstRecibos As List(Of recibo)
    Private _lstOrdenPago As List(Of orden_pago)
    Public Property Servicio As servicio
        Get
            Return _servicio
        End Get
        Set(ByVal value As servicio)
            _servicio = value
        End Set
    End Property
    ''' <summary>
    ''' Created on first read, so setting it to Nothing makes the next read start from a fresh,
    ''' empty devengamiento.
    ''' </summary>
    Public Property Devengamiento As devengamiento
        Get
            If _Devengamiento Is Nothing Then
                _Devengamiento = New devengamiento
            End If

            Return _Devengamiento
        End Get
        Set(ByVal value As devengamiento)
            _Devengamiento = value
        End Set
    End Property
    Public Property Devengamiento_Proceso As devengamiento_proceso
        Get
            If _Devengamiento_Proceso Is Nothing Then
                _Devengamiento_Proceso = New devengamiento_proceso
            End If

            Return _Devengamiento_Proceso
        End Get
        Set(ByVal value As devengamiento_proceso)
            _Devengamiento_Proceso = value
        End Set
    End Property
    Public Property lstCliente As List(Of cliente)
        Get
            If _lstCliente Is Nothing Then
                _lstCliente = New List(Of cliente)
            End If

            Return _lstCliente
        End Get
        Set(ByVal value As List(Of cliente))
            _lstCliente = value
        End Set
    End Property
    Public Property lstContrato As List(Of contrato)
        Get
            If _lstContratos Is Nothing Then
                _lstContratos = New List(Of contrato)
            End If

            Return _lstContratos
        End Get
        Set(ByVal value As List(Of contrato))
            _lstContratos = value
        End Set
    End Property
    Public Property lstFacturas As List(Of factura)
        Get
            If _lstFacturas Is Nothing Then
                _lstFacturas = New List(Of factura)
            End If

            Return _lstFacturas
        End Get
        Set(ByVal value As List(Of factura))
            _lstFacturas = value
        End Set
    End Property
    Public Property lstRecibos As List(Of recibo)
        Get
            If _lstRecibos Is Nothing Then
                _lstRecibos = New List(Of recibo)
            End If

            Return _lstRecibos
        End Get
        Set(ByVal value As List(Of recibo))
            _lstRecibos = value
        End Set
    End Property
    Public Property lstOrdenPago As List(Of orden_pago)
        Get
            If _lstOrdenPago Is Nothing Then
                _lstOrdenPago = New List(Of orden_pago)
            End If

            Return _lstOrdenPago
        End Get
        Set(ByVal value As List(Of orden_pago))
            _lstOrdenPago = value
        End Set
    End Property
    Public Property lstDevengamientoProceso As List(Of devengamiento_proceso)
        Get
            If _lstDevengamientoProceso Is Nothing Then
                _lstDevengamientoProceso = New List(Of devengamiento_proceso)
            End If

            Return _lstDevengamientoProceso
        End Get
        Set(ByVal value As List(Of devengamiento_proceso))
            _lstDevengamientoProceso = value
        End Set
    End Property

    Private _Devengamiento As devengamiento
    Private _lstDevengamiento As List(Of devengamiento)
    Public Property lstDevengamiento As List(Of devengamiento)
        Get
            If _lstDevengamiento Is Nothing Then
                _lstDevengamiento = New List(Of devengamiento)
            End If

            Return _lstDevengamiento
        End Get
        Set(ByVal value As List(Of devengamiento))
            _lstDevengamiento = value
        End Set
    End Property
    Private _Devengamiento_Proceso As devengamiento_proceso
    Private _lstDevengamientoProceso As List(Of devengamiento_proceso)

    '========================================================
    '============  DEVENGAMIENTO
    '========================================================
    Public Function BuscarComprobantesDevengamientoMasivo(desde As Date, hasta As Date, tipoComprobante As String)

        ' Reset so that results from an earlier search, of another type, cannot leak into this
        ' one; the lazy getters turn each Nothing into an empty list on next use.
        lstFacturas = Nothing
        lstRecibos = Nothing
        lstOrdenPago = Nothing
        lstDevengamiento = Nothing

        ' Because of Option Compare Text, these cases match regardless of case, so "facturacion
        ' masiva" selects the first branch. An unknown type returns Nothing after the lists have
        ' already been cleared.
        Select Case tipoComprobante
            Case "FACTURACION MASIVA"
                Return BuscarDevengamientoFacturacionMasiva(desde, hasta)

            Case "GENERACION DE RECIBOS"
                Return BuscarDevengamientoGeneracionDeRecibos(desde, hasta)
            Case "RENDICION COBRANZAS CONTRATOS"
                Return BuscarDevengamientoRendicionCobranzasContratos(desde, hasta)
            Case "RENDICION COBRANZAS COMISIONES"
                Return BuscarDevengamientoRendicionCobranzasComisiones(desde, hasta)
            Case "FACTURAR PEDIDOS"
                Return BuscarDevengamientoFacturarPedidos(desde, hasta)
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Declared without a return type, so callers receive Object and must cast to List(Of factura).
    ''' </summary>
    Public Function BuscarDevengamientoFacturacionMasiva(ByVal desde As Date, ByVal hasta As Date)

        With devengamiento.FillListByParameters(ClsVariablesSesion.Instancia.getConn, desde, hasta, "FACTURACION MASIVA")
            lstDevengamiento = .ToList
        End With

        ' Each grid row carries the entity itself in Objeto; building Responsable reads
        ' d.Usuario.ApeyNom, so every loaded header needs its Usuario available.
        Dim objSeleccionarDevengamientos As New FrmGrillaConBuscador(lstDevengamiento.Select(Function(d) New With {.Fecha = d.fechahora, .Tipo = d.tipo, .Responsable = d.Usuario.ApeyNom, .Objeto = d}).ToList, "Devengamientos encontrados", False, False)
        ClsEstilo.AplicarEstilo(objSeleccionarDevengamientos, ClsVariablesSesion.Instancia)
        If objSeleccionarDevengamientos.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK, the object in the form's Tag is appended to a list that already holds every
            ' header found. If the user cancels, nothing is removed, so the links of all found
            ' headers are still loaded below.
            lstDevengamiento.Add(CType(objSeleccionarDevengamientos.Tag, devengamiento))
        End If
        objSeleccionarDevengamientos.Dispose()

        ' Distinct collapses repeated ids, including the one just appended: headers 5 and 7 plus
        ' an appended 7 query with [5, 7].
        With devengamiento_proceso.FillListByDevengamientoIds(lstDevengamiento.Select(Function(d) d.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstDevengamientoProceso = .ToList
        End With
        ' The process ids are also made distinct: links (5,10), (7,10) and (7,11) yield [10, 11],
        ' so each invoice is fetched once per process.
        With factura.FillListByProcesoIds(lstDevengamientoProceso.Select(Function(p) p.proceso_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstFacturas = .ToList
        End With
        ' Loads the invoices' related data before the sort on the next line reads Cliente.ApeyNom
        ' for each invoice.
        factura.CargarRelaciones(lstFacturas, Nothing, True)
        lstFacturas = lstFacturas.OrderBy(Function(x) x.Cliente.ApeyNom).ToList

        Return lstFacturas
    End Function

    ''' <summary>
    ''' Same flow as the mass invoicing search but returns receipts, and the picker also shows the
    ''' header's observation text.
    ''' </summary>
    Public Function BuscarDevengamientoGeneracionDeRecibos(ByVal desde As Date, ByVal hasta As Date)

        With devengamiento.FillListByParameters(ClsVariablesSesion.Instancia.getConn, desde, hasta, "GENERACION DE RECIBOS")
            lstDevengamiento = .ToList
        End With

        Dim objSeleccionarDevengamientos As New FrmGrillaConBuscador(lstDevengamiento.Select(Function(d) New With {.Fecha = d.fechahora, .Tipo = d.tipo, .Observaciones = d.observacion, .Responsable = d.Usuario.ApeyNom, .Objeto = d}).ToList, "Devengamientos encontrados", False, False)
        ClsEstilo.AplicarEstilo(objSeleccionarDevengamientos, ClsVariablesSesion.Instancia)
        If objSeleccionarDevengamientos.ShowDialog = Windows.Forms.DialogResult.OK Then
            lstDevengamiento.Add(CType(objSeleccionarDevengamientos.Tag, devengamiento))
        End If
        objSeleccionarDevengamientos.Dispose()

        With devengamiento_proceso.FillListByDevengamientoIds(lstDevengamiento.Select(Function(d) d.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstDevengamientoProceso = .ToList
        End With
        With recibo.FillListByProcesoIds(lstDevengamientoProceso.Select(Function(p) p.proceso_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstRecibos = .ToList
        End With
        ' Sorting reads x.Cliente.ApeyNom, so each receipt's client must be reachable here; no
        ' relation loading is done first in this method.
        lstRecibos = lstRecibos.OrderBy(Function(x) x.Cliente.ApeyNom).ToList

        Return lstRecibos
    End Function

    ''' <summary>
    ''' Identical to the receipt-generation search except for the accrual type string it filters on.
    ''' </summary>
    Public Function BuscarDevengamientoRendicionCobranzasContratos(ByVal desde As Date, ByVal hasta As Date)

        With devengamiento.FillListByParameters(ClsVariablesSesion.Instancia.getConn, desde, hasta, "RENDICION COBRANZAS CONTRATOS")
            lstDevengamiento = .ToList
        End With

        Dim objSeleccionarDevengamientos As New FrmGrillaConBuscador(lstDevengamiento.Select(Function(d) New With {.Fecha = d.fechahora, .Tipo = d.tipo, .Responsable = d.Usuario.ApeyNom, .Objeto = d}).ToList, "Devengamientos encontrados", False, False)
        ClsEstilo.AplicarEstilo(objSeleccionarDevengamientos, ClsVariablesSesion.Instancia)
        If objSeleccionarDevengamientos.ShowDialog = Windows.Forms.DialogResult.OK Then
            lstDevengamiento.Add(CType(objSeleccionarDevengamientos.Tag, devengamiento))
        End If
        objSeleccionarDevengamientos.Dispose()

        With devengamiento_proceso.FillListByDevengamientoIds(lstDevengamiento.Select(Function(d) d.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstDevengamientoProceso = .ToList
        End With
        With recibo.FillListByProcesoIds(lstDevengamientoProceso.Select(Function(p) p.proceso_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstRecibos = .ToList
        End With
        lstRecibos = lstRecibos.OrderBy(Function(x) x.Cliente.ApeyNom).ToList

        Return lstRecibos
    End Function

    ''' <summary>
    ''' Returns payment orders instead of receipts and sorts them by the supplier entity's name,
    ''' which needs Proveedor.Entidad on each order.
    ''' </summary>
    Public Function BuscarDevengamientoRendicionCobranzasComisiones(ByVal desde As Date, ByVal hasta As Date)

        With devengamiento.FillListByParameters(ClsVariablesSesion.Instancia.getConn, desde, hasta, "RENDICION COBRANZAS COMISIONES")
            lstDevengamiento = .ToList
        End With

        Dim objSeleccionarDevengamientos As New FrmGrillaConBuscador(lstDevengamiento.Select(Function(d) New With {.Fecha = d.fechahora, .Tipo = d.tipo, .Responsable = d.Usuario.ApeyNom, .Objeto = d}).ToList, "Devengamientos encontrados", False, False)
        ClsEstilo.AplicarEstilo(objSeleccionarDevengamientos, ClsVariablesSesion.Instancia)
        If objSeleccionarDevengamientos.ShowDialog = Windows.Forms.DialogResult.OK Then
            lstDevengamiento.Add(CType(objSeleccionarDevengamientos.Tag, devengamiento))
        End If
        objSeleccionarDevengamientos.Dispose()

        With devengamiento_proceso.FillListByDevengamientoIds(lstDevengamiento.Select(Function(d) d.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstDevengamientoProceso = .ToList
        End With
        With orden_pago.FillListByProcesoIds(lstDevengamientoProceso.Select(Function(p) p.proceso_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstOrdenPago = .ToList
        End With
        lstOrdenPago = lstOrdenPago.OrderBy(Function(x) x.Proveedor.Entidad.ApeyNom).ToList

        Return lstOrdenPago
    End Function
    ''' <summary>
    ''' Returns invoices like the mass invoicing search, but sorts them without first calling
    ''' factura.CargarRelaciones.
    ''' </summary>
    Public Function BuscarDevengamientoFacturarPedidos(ByVal desde As Date, ByVal hasta As Date)

        With devengamiento.FillListByParameters(ClsVariablesSesion.Instancia.getConn, desde, hasta, "FACTURAR PEDIDOS")
            lstDevengamiento = .ToList
        End With

        Dim objSeleccionarDevengamientos As New FrmGrillaConBuscador(lstDevengamiento.Select(Function(d) New With {.Fecha = d.fechahora, .Tipo = d.tipo, .Responsable = d.Usuario.ApeyNom, .Objeto = d}).ToList, "Devengamientos encontrados", False, False)
        ClsEstilo.AplicarEstilo(objSeleccionarDevengamientos, ClsVariablesSesion.Instancia)
        If objSeleccionarDevengamientos.ShowDialog = Windows.Forms.DialogResult.OK Then
            lstDevengamiento.Add(CType(objSeleccionarDevengamientos.Tag, devengamiento))
        End If
        objSeleccionarDevengamientos.Dispose()

        With devengamiento_proceso.FillListByDevengamientoIds(lstDevengamiento.Select(Function(d) d.id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstDevengamientoProceso = .ToList
        End With
        With factura.FillListByProcesoIds(lstDevengamientoProceso.Select(Function(p) p.proceso_id).Distinct.ToList, ClsVariablesSesion.Instancia.getConn)
            lstFacturas = .ToList
        End With
        lstFacturas = lstFacturas.OrderBy(Function(x) x.Cliente.ApeyNom).ToList

        Return lstFacturas
    End Function
    ''' <summary>
    ''' Returns True only after the commit. Any exception during the inserts rolls the transaction
    ''' back, shows the message in a dialog and returns False, so callers never see the exception
    ''' itself.
    ''' </summary>
    Public Function PersistirDevengamiento(ByVal tipoDevengamiento As String, ByVal lstProcesosIds As List(Of Integer), ByVal observ As String) As Boolean

        PersistirDevengamiento = False

        IniciarTrn()
        Try
            ' Clearing the property makes the With block below get a brand-new devengamiento from
            ' the lazy getter, so repeated calls never reuse the previous header.
            Devengamiento = Nothing

            With Devengamiento
                .EstadoFila = "N"c
                .fechahora = ClsVariablesSesion.Instancia.FechaHora
                ' Stored as given; the search methods later filter on this same string, so it must
                ' match one of the types they use.
                .tipo = tipoDevengamiento
                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
                .observacion = observ
                .Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
            End With

            ' One link row per id in the given order. An empty list stores a header with no links,
            ' and duplicate ids produce duplicate links.
            For Each ProcesoId In lstProcesosIds
                ' A new object on each pass, so every id is inserted as its own row instead of
                ' re-inserting one instance.
                Devengamiento_Proceso = New devengamiento_proceso
                With Devengamiento_Proceso
                    ' Reads the header's id after its Insert, tying every link to the header
                    ' written in this same transaction.
                    .devengamiento_id = Devengamiento.id
                    .proceso_id = ProcesoId
                    .Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
                End With
            Next

            gettrn.Commit()
            PersistirDevengamiento = True

        Catch ex As Exception
            gettrn.Rollback()
            PersistirDevengamiento = False
            MessageBox.Show("Ha ocurrido un error." & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Opens and commits no transaction; the insert runs on the session's current transaction, so
    ''' the caller must start it beforehand and commit or roll it back afterwards.
    ''' </summary>
    Public Sub PersistirComisionDevengamiento(R As recibo, procesoIdOrdenPago As Integer)
        Try
            Dim ComisionDevengada As comision_devengada
            ComisionDevengada = New comision_devengada
            With ComisionDevengada
                .fecha = ClsVariablesSesion.Instancia.FechaHora
                ' The commission base is the receipt total, and total_calculo is the receipt
                ' user's collection-commission rule applied to that same total.
                .importe = R.v_total
                ' Needs R.Usuario and its vComisionCobranza to be non-null; otherwise the
                ' resulting error reaches the Catch below.
                .comision_id = R.Usuario.vComisionCobranza.id
                .rubro_id = 0
                .usuario_id = R.usuario_id
                .proceso_id = R.proceso_id
                .total_calculo = R.Usuario.vComisionCobranza.vTotalComision(R.v_total)
                ' Links the commission to the process id supplied for the payment order, separate
                ' from the receipt's own proceso_id set above.
                .devengado_proceso_id = procesoIdOrdenPago
            End With
            ComisionDevengada.Insert(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)
        Catch ex As Exception
            ' Rethrows as a plain Exception carrying only the message, so callers cannot tell the
            ' original exception type apart.
            Throw New Exception(ex.Message)
        End Try
    End Sub
End Class
