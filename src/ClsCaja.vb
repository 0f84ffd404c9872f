Option Compare Text

Imports System.Windows.Forms
Imports modEntities
Imports modReportes
Imports modFunciones
Imports modFiscal
Imports modCompras
Imports modTarjeta
Imports modPermisos

''' <summary>
''' Coordinates registers, their users and points of sale, the opening and closing of caja
''' operaciones, and the invoices or advances that record cash differences at closing. Option
''' Compare Text makes every string = and &lt;&gt; in this file case-insensitive, so "d" matches "D"
''' in the EstadoFila checks.
''' </summary>
Public Class ClsCaja
    Inherits modEntities.ClsMain
    Public ClsL As New ClsLayout
    Private _OcultarTotalesCaja As Boolean?
    Public Property OcultarTotalesCaja As Boolean
        Get
            ' The value always comes from the closing configuration: True when ver_totales_caja is
            ' False.
            Return Not ConfiguracionCierreCaja.ver_totales_caja
        End Get
        Set(value As Boolean)
            _OcultarTotalesCaja = value
        End Set
    End Property

#Region "Propiedades"
    Private _Caja As caja
    Public Property Caja() As caja
        Get
            ' Like the other lazy properties here, the getter creates an empty instance on first
            ' read, so reads never return Nothing. Assigning Nothing resets it to a fresh instance
            ' on the next read.
            If _Caja Is Nothing Then _Caja = New caja
            Return _Caja
        End Get
        Set(ByVal value As caja)
            _Caja = value
        End Set
    End Property

    Private _caja_Operacion As caja_operacion
    Public Property CajaOperacion() As caja_operacion
        Get
            If _caja_Operacion Is Nothing Then _caja_Operacion = New caja_operacion
            Return _caja_Operacion
        End Get
        Set(ByVal value As caja_operacion)
            _caja_Operacion = value
        End Set
    End Property

    Private _cajaFormaPago As caja_forma_pago
    Public Property CajaFormaPago() As caja_forma_pago
        Get
            If _cajaFormaPago Is Nothing Then _cajaFormaPago = New caja_forma_pago
            Return _cajaFormaPago
        End Get
        Set(ByVal value As caja_forma_pago)
            _cajaFormaPago = value
        End Set
    End Property

    Private _Caja_Pto_Vta As caja_pto_vta
    Public Property CajaPtoVta() As caja_pto_vta
        Get
            If _Caja_Pto_Vta Is Nothing Then _Caja_Pto_Vta = New caja_pto_vta
            Return _Caja_Pto_Vta
        End Get
        Set(ByVal value As caja_pto_vta)
            _Caja_Pto_Vta = value
        End Set
    End Property

    Private _usuario As usuario
    Public Property Usuario() As usuario
        Get
            If _usuario Is Nothing Then _usuario = New usuario
            Return _usuario
        End Get
        Set(ByVal value As usuario)
            _usuario = value
        End Set
    End Property

    Private _usuario_Caja As usuario_caja
    Public Property UsuarioCaja() As usuario_caja
        Get
            If _usuario_Caja Is Nothing Then _usuario_Caja = New usuario_caja
            Return _usuario_Caja
        End Get
        Set(ByVal value As usuario_caja)
            _usuario_Caja = value
        End Set
    End Property

    Private _pto_Vta As pto_vta
    Public Property pto_Vta() As pto_vta
        Get
            If _pto_Vta Is Nothing Then _pto_Vta = New pto_vta
            Return _pto_Vta
        End Get
        Set(ByVal value As pto_vta)
            _pto_Vta = value
        End Set
    End Property

    Private _ConfiguracionForm As formulario_configuracion
    Public Property ConfiguracionFormCaja As formulario_configuracion
        Get
            ' CargarConfiguracionCaja assigns through the setter, so after this call the field
            ' holds either the stored FrmCierreCaja row or a new empty one.
            If _ConfiguracionForm Is Nothing Then CargarConfiguracionCaja()
            Return _ConfiguracionForm
        End Get
        Set(value As formulario_configuracion)
            _ConfiguracionForm = value
        End Set
    End Property

    Private _ConfiguracionCierreCaja As npJsonCierreCaja
    Public Property ConfiguracionCierreCaja As npJsonCierreCaja
        Get
            ' The parsed configuration is built once from the json and kept. Later changes to
            ' ConfiguracionFormCaja are not seen until this is set to Nothing.
            If _ConfiguracionCierreCaja Is Nothing Then _ConfiguracionCierreCaja = New npJsonCierreCaja(ConfiguracionFormCaja.json)
            Return _ConfiguracionCierreCaja
        End Get
        Set(value As npJsonCierreCaja)
            _ConfiguracionCierreCaja = value
        End Set
    End Property

    Private _FondoCajaSucursal As npJsonCierreCaja.FondoCajaSucursal
    Public Property FondoCajaSucursal As npJsonCierreCaja.FondoCajaSucursal
        Get
            If _FondoCajaSucursal Is Nothing Then _FondoCajaSucursal = New npJsonCierreCaja.FondoCajaSucursal
            Return _FondoCajaSucursal
        End Get
        Set(value As npJsonCierreCaja.FondoCajaSucursal)
            _FondoCajaSucursal = value
        End Set
    End Property

#End Region
    Private _lstCaja As List(Of caja)
    Public Property lstCaja() As List(Of caja)
        Get
            If _lstCaja Is Nothing Then _lstCaja = New List(Of caja)
            Return _lstCaja
        End Get
        Set(ByVal value As List(Of caja))
            _lstCaja = value
        End Set
    End Property

    Private _lstMarca As List(Of marca)
    Public Property lstMarca() As List(Of marca)
        Get
            If _lstMarca Is Nothing Then _lstMarca = New List(Of marca)
            Return _lstMarca
        End Get
        Set(ByVal value As List(Of marca))
            _lstMarca = value
        End Set
    End Property

    Private _lstCajaPto_Vta As List(Of caja_pto_vta)
    Public Property lstCajaPto_Vta() As List(Of caja_pto_vta)
        Get
            If _lstCajaPto_Vta Is Nothing Then _lstCajaPto_Vta = New List(Of caja_pto_vta)
            Return _lstCajaPto_Vta
        End Get
        Set(ByVal value As List(Of caja_pto_vta))
            _lstCajaPto_Vta = value
        End Set
    End Property

    Private _lstCajaOperacion As List(Of caja_operacion)
    Public Property lstCajaOperacion() As List(Of caja_operacion)
        Get
            If _lstCajaOperacion Is Nothing Then _lstCajaOperacion = New List(Of caja_operacion)
            Return _lstCajaOperacion
        End Get
        Set(ByVal value As List(Of caja_operacion))
            _lstCajaOperacion = value
        End Set
    End Property

    Private _lstUsuarioCaja As List(Of usuario_caja)
    Public Property lstUsuarioCaja() As List(Of usuario_caja)
        Get
            If _lstUsuarioCaja Is Nothing Then _lstUsuarioCaja = New List(Of usuario_caja)
            Return _lstUsuarioCaja
        End Get
        Set(ByVal value As List(Of usuario_caja))
            _lstUsuarioCaja = value
        End Set
    End Property

    Private _lstLibroDiario As List(Of libro_diario)
    Public Property lstLibroDiario() As List(Of libro_diario)
        Get
            If _lstLibroDiario Is Nothing Then _lstLibroDiario = New List(Of libro_diario)
            Return _lstLibroDiario
        End Get
        Set(ByVal value As List(Of libro_diario))
            _lstLibroDiario = value
        End Set
    End Property

    Private _lstUsuario As List(Of usuario)
    Public Property lstUsuario() As List(Of usuario)
        Get
            If _lstUsuario Is Nothing Then _lstUsuario = New List(Of usuario)
            Return _lstUsuario
        End Get
        Set(ByVal value As List(Of usuario))
            _lstUsuario = value
        End Set
    End Property

    Private _lstPto_Vta As List(Of pto_vta)
    Public Property lstPto_Vta() As List(Of pto_vta)
        Get
            If _lstPto_Vta Is Nothing Then _lstPto_Vta = New List(Of pto_vta)
            Return _lstPto_Vta
        End Get
        Set(ByVal value As List(Of pto_vta))
            _lstPto_Vta = value
        End Set
    End Property

    Private _lstCFPDiferencias As List(Of caja_forma_pago)
    Public Property lstCFPDiferencias() As List(Of caja_forma_pago)
        Get
            If _lstCFPDiferencias Is Nothing Then _lstCFPDiferencias = New List(Of caja_forma_pago)
            Return _lstCFPDiferencias
        End Get
        Set(ByVal value As List(Of caja_forma_pago))
            _lstCFPDiferencias = value
        End Set
    End Property

    Private Property _lstReposicionesPendientesHabitaciones As List(Of movimiento_cantidad)

    Public Property lstReposicionesPendientesHabitaciones As List(Of movimiento_cantidad)
        Get
            If _lstReposicionesPendientesHabitaciones Is Nothing Then _lstReposicionesPendientesHabitaciones = New List(Of movimiento_cantidad)
            Return _lstReposicionesPendientesHabitaciones
        End Get
        Set(value As List(Of movimiento_cantidad))
            _lstReposicionesPendientesHabitaciones = value
        End Set
    End Property

    Private lstaux As New List(Of caja)

#Region "Cargar Listas"
    Public Sub CargarlstCaja()
        lstCaja = caja.FillListBySucursal(ClsVariablesSesion.Instancia.Sucursal.id, getConn)
    End Sub

    ''' <summary>
    ''' The list holds users of the session sucursal whose name contains the words in stg, minus
    ''' those already in the caja. Rows marked "D" are ignored, so a user removed but not yet saved
    ''' shows up as available again.
    ''' </summary>
    Public Sub CargarLstUsuariosDisponibles(ByVal stg As String)
        'Saco los usuarios que ya están en esa caja.
        lstUsuario = (From us In ClsEnumerados.Instancia.lst_Usuario_Sucursal
                        Where us.sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id And (
                        FuncUtiles.ContienePalabras(us.v_ApeyNom, stg)) And Not _
                         (From uc In Caja.lstUsuarioCaja
                          Where Not uc.EstadoFila = "D"
                          Select uc.Usuario.id).Contains(us.usuario_id)
                      Select us.Usuario).ToList
    End Sub

    ''' <summary>
    ''' Same rule for points of sale: those linked to the caja, except rows marked "D", are
    ''' excluded.
    ''' </summary>
    Public Sub CargarLstPtosVtaDisponibles()
        lstPto_Vta = (From p In ClsEnumerados.Instancia.lstPtoVtaSucursal
                       Where Not (From pt In Caja.lstCajaPtoVta
                                  Where Not pt.EstadoFila = "D"
                                  Select pt.pto_vta_id).Contains(p.id)).ToList
    End Sub


    ''' <summary>
    ''' Clearing these lists makes the session caja operación reload them on next access.
    ''' </summary>
    Friend Sub RefrescarCacheCajaOperacion()
        With ClsVariablesSesion.Instancia.CajaOperacion
            .ClearlstCajaFormaPago()
            .ClearLstLoteFiscalAbiertos()
            .ClearLstLotePosnetAbiertos()
            .ClearLstTransferencias()
            .ClearLstCheques()
            .ClearLstPagoTarjeta()
            .ClearLstPagoVale()
            .ClearLstInfoTurno()
        End With
    End Sub

    Friend Sub refrescarCacheUsuarioCaja()
        With ClsVariablesSesion.Instancia.Usuario
            .lstUsuarioCaja = Nothing
        End With
    End Sub

#End Region

    ''' <summary>
    ''' All writes run on gettrn. Committing is up to the caller. Exceptions propagate, and the True
    ''' result never signals failure.
    ''' </summary>
    Public Function PersistirCaja()
        With Caja
            If .EstadoFila = "D" Then
                'Persisto primero los hijos
                For Each uc As usuario_caja In .lstUsuarioCaja
                    ' On delete, every child row is marked "D" and deleted before the caja itself,
                    ' whatever its previous state.
                    uc.caja_id = .id
                    uc.EstadoFila = "D"
                    UsuarioCaja = uc
                    PersistirUsuarioCaja()
                Next
                For Each pt As caja_pto_vta In Caja.lstCajaPtoVta
                    pt.caja_id = .id
                    pt.EstadoFila = "D"
                    CajaPtoVta = pt
                    PersistirCaja_PtoVta()
                Next
                ' The parent is deleted last, after all its users and points of sale.
                .Delete(getConn, gettrn)
            Else
                'Persisto primero el padre.
                .InsertUpdate(getConn, gettrn)

                'Persiste a los hijos
                For Each uc As usuario_caja In .lstUsuarioCaja.Where(Function(x) x.EstadoFila <> "").ToList()
                    ' The parent was saved first so that .id is available for the children. Only
                    ' children with a non-empty EstadoFila are written, and ToList fixes that set
                    ' before each save resets EstadoFila.
                    uc.caja_id = .id
                    UsuarioCaja = uc
                    PersistirUsuarioCaja()
                Next
                For Each pv As caja_pto_vta In Caja.lstCajaPtoVta.Where(Function(x) x.EstadoFila <> "").ToList()
                    pv.caja_id = .id
                    CajaPtoVta = pv
                    PersistirCaja_PtoVta()
                Next
            End If
            .EstadoFila = ""

            'Elimino el caché.
            ClsEnumerados.Instancia.lst_caja_pto_vta = Nothing
            ' The shared caches are dropped so other forms reload cajas and their points of sale.
            ClsEnumerados.Instancia.lstCaja = Nothing
        End With
        Return True
    End Function

    Public Sub ReporteCaja(ByVal cfp As modEntities.caja_forma_pago)
        ' The report form is shown non-modally, and the method returns without waiting for it to
        ' close.
        Dim frm = New FrmConsultaReports
        Dim rpt = New rptComprobanteCaja
        rpt.CargarDatos(cfp)

        frm.ReportViewer1.Report = rpt
        frm.Show()
        frm.ReportViewer1.RefreshReport()
    End Sub

#Region "Metodos Puntuales"
    Public Sub PersistirUsuarioCaja()
        With UsuarioCaja
            If .EstadoFila = "D" Then
                .Delete(getConn, gettrn)
            Else
                .InsertUpdate(getConn, gettrn)
            End If
            .EstadoFila = ""
        End With
    End Sub


    Public Sub PersistirCaja_PtoVta()
        With CajaPtoVta
            If .EstadoFila = "D" Then
                .Delete(getConn, gettrn)
            Else
                .InsertUpdate(getConn, gettrn)
            End If
            .EstadoFila = ""
        End With

    End Sub

    ''' <summary>
    ''' Without a transfer, balances are loaded for the session caja operación. An empty line list
    ''' sums to 0.
    ''' </summary>
    Friend Function CalcularSaldoEfectivo(Optional ByVal Transf As transferencia = Nothing) As Decimal
        If Transf Is Nothing Then
            Transf = New transferencia
            CargarSaldoEfectivo(Transf)
        End If

        Return (From x In Transf.lst_TransferenciaLinea
                Select x.v_saldoPeso()).Sum
    End Function

    Friend Sub CargarSaldoEfectivo(Transf As transferencia, Optional ByVal CajaOp As caja_operacion = Nothing)
        If CajaOp Is Nothing Then CajaOp = ClsVariablesSesion.Instancia.CajaOperacion

        Dim PC = New ClsProcesosContables
        PC.CargarSaldosEfectivo(CajaOp, "", Nothing, Nothing)
        ' Transf's line list is replaced by the one the accounting process produced.
        Transf.lst_TransferenciaLinea = PC.Transferencia.lst_TransferenciaLinea
    End Sub
#End Region

#Region "Punto de venta"
    Public Sub CargarPuentosVenta()
        lstPto_Vta = pto_vta.FillListBySucursal(ClsVariablesSesion.Instancia.Sucursal.id, getConn)
    End Sub

#End Region

#Region "MARCA"
    Public Sub CargarMarca()
        lstMarca = marca.FillList(getConn)
    End Sub

#End Region

#Region "PersistirPtoVta"
    Public Sub PersistirPtoVta()
        With pto_Vta
            ' The point of sale is always assigned to the session sucursal. An EstadoFila other
            ' than N, D or U writes nothing but is still reset.
            .sucursal_id = ClsVariablesSesion.Instancia.Sucursal.id
            If .EstadoFila = "N" Then
                'INSERT
                .Insert(getConn, gettrn)
            Else
                If .EstadoFila = "D" Then
                    'DELETE
                    .Delete(getConn, gettrn)
                Else
                    If .EstadoFila = "U" Then
                        'UPDATE
                        .Update(getConn, gettrn)
                    End If
                End If
            End If
            .EstadoFila = ""
        End With
    End Sub
#End Region


#Region "Cargar listas de caja de un usuario"

    ''' <summary>
    ''' Carga las cajas que pertenecen al usuario que se envía por parámetro. Se validará que si se repite para otro usuario ya abierta quede la opción para que no
    ''' pueda ser abierta más de una vez (pueda dejarse que se puedan elegir varias para ingresar).
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CargarCajasUsuario()
        Dim lst As New List(Of usuario_caja)
        lst = usuario_caja.FillListByUsuario(Usuario.id, getConn)

        ' Cajas that already have an open operation are left out, so a caja cannot be opened
        ' twice. The open-caja query sits inside the Where and runs once per caja of the user.
        lstCaja = (From cj In lst
                   Where Not (From co In caja_operacion.FillListByCajasAbiertas(getConn, 0)
                              Select co.caja_id).Contains(cj.caja_id)
                   Select cj.Caja).ToList

    End Sub
#End Region

#Region "Cierre de Caja"
    <Obsolete("Creo que este método no se debe utilizar, se había planteado al comienzo.")>
    Public Sub CierreCaja()
        'Cierro la CajaOperacion
        With CajaOperacion
            ' Only in-memory state changes here. No row is written.
            .EstadoFila = "U"
            .cierre = FechaHora
        End With
        'Cargo todos los saldos
        CargarSaldos(CajaOperacion, CajaOperacion.cierre, "CIERRE")
    End Sub
#End Region

#Region "Apertura de Caja"
    Public Sub AbrirCaja(ByVal cajaAbrir As modEntities.caja)
        ' The session operation is replaced by a new one, inserted at once on gettrn.
        ClsVariablesSesion.Instancia.CajaOperacion = New caja_operacion

        'Creo mi nueva Caja Operación.
        With ClsVariablesSesion.Instancia.CajaOperacion
            .EstadoFila = "N"
            .caja_id = cajaAbrir.id
            .usuario_id = ClsVariablesSesion.Instancia.Usuario.id
            .apertura = FechaHora
            ' The number is the caja id, a dash, then UltimoNumeroCajaOperacion given width 8 by
            ' CerosAIzq. For caja 3 it starts with "3-".
            .nro_caja_operacion = cajaAbrir.id & "-" & FuncUtiles.CerosAIzq(.UltimoNumeroCajaOperacion(cajaAbrir.id), 8, 0, True)
            .Insert(getConn, gettrn)
        End With

    End Sub

    ''' <summary>
    ''' los agrega a la CajaOperacion. El Editar se realiza de manera global al momento de Conciliar, para no ir modificando uno por uno.
    ''' </summary>
    ''' <param name="CajaOperacion"></param>
    ''' <param name="FechaHora"></param>
    ''' <param name="Tipo"></param>
    ''' <remarks></remarks>
    Private Sub CargarSaldos(ByVal CajaOperacion As caja_operacion, ByVal FechaHora As DateTime, ByVal Tipo As String)
        'Recorro todas las FormasPago de las cuales hay que ver el saldo.
        For Each fp In ClsEnumerados.Instancia.Formas_Pago
            ' Resetting to Nothing makes the getter create a new row for each forma de pago.
            ' Without it, every list entry would be the same object holding the last values.
            CajaFormaPago = Nothing
            With CajaFormaPago
                .EstadoFila = "N"
                .forma_pago_id = fp.id
                .tipo = Tipo
                ' FechaHora here is the parameter, not the inherited current time.
                .importe = .getSaldoFormaPago(FechaHora, ClsVariablesSesion.Instancia.Sucursal.id)
                .fechahora = FechaHora
            End With
            ' Rows are only added to the list, not persisted.
            CajaOperacion.lstCajaFormaPago.Add(CajaFormaPago)
        Next
    End Sub
#End Region

#Region "Cierre de Caja Operación"
    Public Function CerrarCajaOperacionActual(ByVal mostrarMensajes As Boolean, Optional ByVal ocultarRpt As Boolean = False) As Boolean
        ' The error text is discarded. mostrarMensajes is the only way the user sees it.
        Dim tmpMje As String = ""
        Return CerrarCajaOperacion(ClsVariablesSesion.Instancia.CajaOperacion, tmpMje, mostrarMensajes, ocultarRpt)
    End Function

    ''' <summary>
    ''' Unlike the other Persistir methods, EstadoFila is left unchanged here.
    ''' </summary>
    Public Sub PersistirCajaFormaPago(Optional ByVal cfp As caja_forma_pago = Nothing)
        If cfp Is Nothing Then cfp = CajaFormaPago
        With cfp
            If .EstadoFila = "D" Then
                .Delete(getConn, gettrn)
            Else
                .InsertUpdate(getConn, gettrn)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each lote gets its own transaction. A failure rolls back and reports that lote only, and the
    ''' loop goes on with the next.
    ''' </summary>
    Friend Sub CerrarLotesFiscales()
        Dim iClsFiscal As New ClsFiscal
        For Each Lote As fiscal_lote In ClsVariablesSesion.Instancia.CajaOperacion.vLstLoteFiscalAbiertos
            Dim HayError As Boolean = False
            iClsFiscal.FiscalLote = Lote

            'Genero el CierreZ en la impresora
            If Lote.Fiscal.vEsFiscal AndAlso iClsFiscal.iFiscal.ControlarSiTieneFiscal(Lote.Fiscal.Pto_vta.PtoVtaFiscal) Then
                ' The system lote must be the one after the printer's last Z close. With a last Z
                ' of 120, only lote 121 can be closed, and a mismatch skips the lote with a
                ' message.
                If iClsFiscal.iFiscal.getUltimoCierreZ() + 1 <> Lote.nro_lote Then
                    Dim msj As String = String.Format("No se puede cerrar el lote {0} porque no coinciden el número del sistema con el de la impresora: El último lote en la Fiscal es el {1}.", Lote.nro_lote, iClsFiscal.iFiscal.getUltimoCierreZ() + 1)
                    MessageBox.Show(msj, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    HayError = True
                End If
            End If

            If Not HayError Then
                Dim Resultado As Boolean = False
                IniciarTrn()
                Try
                    Lote.fecha_cierre = FechaHora
                    ' The lote is written before the printer's Z close inside the transaction, so
                    ' an exception from CierreZ rolls back the database write and clears
                    ' fecha_cierre again.
                    iClsFiscal.PersistirLote(Nothing, Nothing)
                    ' CierreZ runs for every vEsFiscal lote, including ones whose printer failed
                    ' ControlarSiTieneFiscal and so skipped the number check.
                    If Lote.Fiscal.vEsFiscal Then iClsFiscal.iFiscal.CierreZ(Lote.Fiscal)
                    gettrn.Commit()
                    Resultado = True
                Catch ex As Exception
                    gettrn.Rollback()
                    'Si hubiera error, quito la fecha de cierre.
                    Lote.fecha_cierre = dbCOLUMNS.getDefaultValue(Lote.fecha_cierre.GetType())
                    'Muestro mjes
                    Dim mje As String = String.Format("Ha ocurrido un error al intentar cerrar el lote {0}.", Lote.nro_lote)
                    mje &= vbCrLf & vbCrLf & ex.Message
                    MessageBox.Show(mje, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
        Next
    End Sub

    Friend Sub CerrarLotesPosnets()
        Dim iClsLote As New ClsLote
        IniciarTrn()
        Try
            For Each Lote As lote In ClsVariablesSesion.Instancia.CajaOperacion.vLstLotePosnetAbiertos
                iClsLote.Lote = Lote
                With iClsLote.Lote
                    .fecha_cierre = FechaHora
                    .Usuario = ClsVariablesSesion.Instancia.Usuario
                    .usuario_id = ClsVariablesSesion.Instancia.Usuario.entidad_id
                    iClsLote.CerrarLote()
                End With
            Next
            gettrn.Commit()
        Catch ex As Exception
            ' Exceptions are caught here and shown but not rethrown, so the caller gets no failure
            ' signal.
            gettrn.Rollback()
            MessageBox.Show("Ha ocurrido un error al intentar cerrar los lotes." & vbCrLf & vbCrLf & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

    Public Sub CargarCajasOperaciones(ByVal desde As Date, ByVal hasta As Date, ByVal usuario_id As Integer, ByVal caja_id As Integer, ByVal turnosCerrados As Boolean?)

        ' The forma de pago lists of the previous result are cleared before the list is replaced.
        For Each x In lstCajaOperacion
            x.lstCajaFormaPago.Clear()
        Next

        lstCajaOperacion = caja_operacion.FillListByFilter(ClsVariablesSesion.Instancia.getConn, desde, hasta, usuario_id, caja_id, turnosCerrados)

        Dim lstCajaOperacionId As List(Of Integer) = (From x In lstCajaOperacion
                                            Select x.id).ToList()

        ' Formas de pago, transfer lines and transfers are each loaded in one query by id list and
        ' joined in memory.
        Dim lstCajaFormaPago = caja_forma_pago.FillListByCajaOperacionIds(lstCajaOperacionId, getConn)

        Dim lstCajaFormaPagoTransfLineaIds = (From x In lstCajaFormaPago.FindAll(Function(x) x.transferencia_linea_id > 0)
                                            Select x.transferencia_linea_id).ToList()

        'Obtengo las transferencia líneas y las asigno
        Dim lstTransferenciaLineas As List(Of transferencia_linea) = transferencia_linea.FillListByIds(lstCajaFormaPagoTransfLineaIds, getConn)

        Dim lstTransferenciasIds = (From x In lstTransferenciaLineas
                                          Select x.transferencia_id).Distinct().ToList()

        Dim lstTransferencia = transferencia.FillListByIds(lstTransferenciasIds, getConn)

        '' se asignan las transferencias a las líneas correspondientes
        For Each tLinea In lstTransferenciaLineas
            tLinea.Transferencia = lstTransferencia.Find(Function(x) x.id = tLinea.transferencia_id)
        Next

        'se asignan las formas de pago
        For Each caj As caja_operacion In lstCajaOperacion

            caj.lstCajaFormaPago = lstCajaFormaPago.FindAll(Function(x) x.caja_operacion_id = caj.id)

            For Each cajFP In caj.lstCajaFormaPago
                If cajFP.transferencia_linea_id > 0 Then
                    cajFP.TransferenciaLinea = lstTransferenciaLineas.Find(Function(x) x.id = cajFP.transferencia_linea_id)
                Else
                    ' Rows with no transfer line get an empty transferencia_linea instead of
                    ' Nothing.
                    cajFP.TransferenciaLinea = New transferencia_linea
                End If
            Next

        Next

    End Sub

    ''' <summary>
    ''' Returns the caja to operate on, or Nothing when the user declines or lacks the OPERACION DE
    ''' OTRA CAJA permission. The caja open in the session is returned without asking.
    ''' </summary>
    Public Shared Function OperacionQueAfectaACaja(ByVal CajaAfectada As caja) As caja
        'Si está con la misma caja en la que se ingresó, no pido nada.
        If ClsVariablesSesion.Instancia.Usuario.CajaValida(False) AndAlso (ClsVariablesSesion.Instancia.CajaOperacion.caja_id = CajaAfectada.id) Then
            Return CajaAfectada
        End If

        Dim mjeConfirm = String.Format("Esta operación afectará a la caja {0}. Si continúa, se requerirá autorización. ¿Desea continuar?", CajaAfectada.vNroNombre)
        Dim titulo As String = "Eliminar Factura"
        ' The default button is No.
        If MessageBox.Show(mjeConfirm, titulo, System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            'Aunque sea otra caja de la misma sucursal, hay que verificar que la caja no pertenezca al usuario. 
            'Si fuera el mismo usuario, no necesita autorización.
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "OPERACION DE OTRA CAJA", True, "", "Creado dinamicamente, agregar descripcion") Then
                'Como el usuario tiene abierta la caja, operará sobre esa.
                Return CajaAfectada
            End If
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the session caja operación when it is valid. Otherwise the user picks one of the
    ''' sucursal's open operations, which needs the same permission. Nothing means cancelled or
    ''' denied.
    ''' </summary>
    Public Shared Function OperacionQueAfectaACaja(ByVal Suc As sucursal) As caja_operacion
        'Si tiene una caja abierta válida, no pido nada.
        If ClsVariablesSesion.Instancia.Usuario.CajaValida(False) Then
            Return ClsVariablesSesion.Instancia.CajaOperacion
        End If

        Dim mjeConfirm = "Esta operación requiere una caja abierta. Seleccione a cuál desea que se asocie. Si continúa, se requerirá autorización. ¿Desea continuar?"

        Dim lst As List(Of modEntities.caja_operacion) = caja_operacion.FillListByCajasAbiertas(ClsVariablesSesion.Instancia.getConn, Suc.id)

        Dim frm As New FrmIngresar(mjeConfirm, "Caja", lst, "id", "vCaja", "")
        If frm.ShowDialog = DialogResult.OK Then
            If ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "OPERACION DE OTRA CAJA", True, "", "Creado dinamicamente, agregar descripcion") Then
                'Como el usuario tiene abierta la caja, operará sobre esa.
                Dim cj As modEntities.caja_operacion = frm.Tag
                ' The form returns the selected caja_operacion in its Tag.
                Return cj
            End If
        End If

        Return Nothing

    End Function

    Public Function GetReposicionesPendientesHabitaciones(ByVal desde As Date, ByVal hasta As Date, Optional ByVal usuarioId As Integer = 0) As List(Of movimiento_cantidad)

        Dim lst As New List(Of movimiento_cantidad)

        ' Only deposits marked as additional rooms with sector VENTA are considered. If there are
        ' none, an empty list is returned.
        Dim dep = ClsEnumerados.Instancia.lst_DepositoSucursal.FindAll(Function(x) x.vEsHabitacionAdic AndAlso x.vSectorTipo = "VENTA")

        If dep Is Nothing OrElse Not dep.Any Then Return lst

        ' The ids are passed as one comma-separated string, such as "4,7,9".
        Dim depIds As String = String.Join(",", dep.Select(Function(x) x.id).ToList())
        Dim lstMovimientoCantidad = movimiento_cantidad.FillListByParameters(0, desde, hasta, usuarioId, 0, "", "", depIds)

        Dim groupProd = From mc In lstMovimientoCantidad
                        Group By mc.producto_id, mc.deposito_id Into Group

        For Each pro In (From x In groupProd
                         Select ProductoId = x.producto_id, DepositoId = x.deposito_id,
                             Egresos = (Aggregate a In x.Group
                                        Where a.Movimiento_estado.efecto = "EGRESO"
                                        Into Sum(a.cantidad)),
                             Ingresos = (Aggregate a In x.Group
                                         Where a.Movimiento_estado.efecto = "INGRESO"
                                         Into Sum(a.cantidad)),
                             lstMovimientos = x.Group.ToList())

            ' Pending = egresos − ingresos per product and deposit. With 5 out and 3 back, 2 are
            ' pending, and results of 0 or less are skipped.
            Dim res = pro.Egresos - pro.Ingresos

            If res <= 0 Then Continue For

            'creo un movimiento cantidad para retornar con los datos necesarios, EN EL SALDO EL QUE INFORMA AL EGRESO PENDIENTE
            Dim mc As New movimiento_cantidad()
            Dim lstEgresos = pro.lstMovimientos.FindAll(Function(x) x.Movimiento_estado.efecto = "EGRESO").OrderByDescending(Function(x) x.fechahora)
            If lstEgresos IsNot Nothing AndAlso lstEgresos.Any Then
                mc.fechahora = lstEgresos.First().fechahora
            Else
                mc.fechahora = pro.lstMovimientos.First().fechahora
            End If

            mc.producto_id = pro.ProductoId
            mc.deposito_id = pro.DepositoId
            mc.cantidad = res
            mc.npCanEgreso = pro.Egresos
            mc.npCantIngreso = pro.Ingresos

            lst.Add(mc)
        Next


        Return lst
    End Function

    Public Sub CargarConfiguracionCaja()
        ConfiguracionFormCaja = New formulario_configuracion
        ' The form name is matched after trimming and upper-casing. If no row is found an empty
        ' configuration stays, and persisting it creates the row.
        Dim fc = ClsEnumerados.Instancia.lstFormularioConfiguracion.Find(Function(x) x.nombre_form.Trim().ToUpper() = "FrmCierreCaja".Trim().ToUpper())
        If fc IsNot Nothing Then
            ConfiguracionFormCaja = fc
        End If
    End Sub

    Friend Sub PersistirConfiguracionCaja()

        ' This writes the backing field directly. ConfiguracionFormCaja or ConfiguracionCierreCaja
        ' must have been read first, or the field is still Nothing.
        _ConfiguracionForm.nombre_form = "FrmCierreCaja"
        _ConfiguracionForm.json = ConfiguracionCierreCaja.getJson()
        _ConfiguracionForm.InsertUpdate(getConn, gettrn)

    End Sub

#Region "Factura Con Formas de Pago"

    Friend Function getCajaFormaPagoPendiente(ByVal cuenta As modEntities.cuenta, ByVal tipoOperacion As String, buscarPendientes As Boolean) As caja_forma_pago

        ' A pending row with the same cuenta and tipo is reused when editing. Otherwise a new one
        ' is added to the session list in memory only.
        Dim CajaFPagoAsig As caja_forma_pago = Nothing

        'Primero, busco en las formas de pago cargadas ya asignadas por si hubiera alguna pendiente (en el caso de que se esté modificando la Facutura).
        If buscarPendientes Then CajaFPagoAsig = ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago.Find(Function(x) x.FormaPago.cuenta_id = cuenta.id AndAlso x.tipo.ToUpper() = tipoOperacion.ToUpper() And x.vPendiente)

        'Si no hubiera una ya marcada como Pendiente, inserto una nueva. Esto pasa en casi todas las operaciones manuales salvo en las reconfirmaciones.
        If CajaFPagoAsig Is Nothing Then
            CajaFPagoAsig = New caja_forma_pago()
            CajaFPagoAsig.tipo = tipoOperacion

            'Si se está cargando la última factura, creo automáticamente la forma de pago para el efectivoAdic.
            Dim FPago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) (x.tipo = "EFECTIVO" Or x.tipo = "METAL") And x.cuenta_id = cuenta.id)
            If FPago Is Nothing Then
                MessageBox.Show(String.Format("No se encontró una forma de pago para la cuenta {0}.", cuenta.v_IdDescripcion))
                ' Nothing is returned after the message when the cuenta has no EFECTIVO or METAL
                ' forma de pago.
                Return Nothing
            End If

            CajaFPagoAsig.forma_pago_id = FPago.id

            'Lo agrego a la lista de CajaFormaPago de esta CajaOperacion.
            ClsVariablesSesion.Instancia.CajaOperacion.lstCajaFormaPago.Add(CajaFPagoAsig)
        End If

        'Retorno la cajaFormaPago 
        Return CajaFPagoAsig
    End Function

#End Region

#Region "formas de pago Transferencia"

    Friend Sub PersistirFormasPagoTransferencia(ByVal Transf As transferencia, ByRef generarTransferencia As Boolean, ByVal tipo As String, ByVal esDeEfectivo As Boolean)
        Dim CajaOp = ClsVariablesSesion.Instancia.CajaOperacion
        ' A saved session caja operación is required.
        If CajaOp.id = 0 Then
            Throw New Exception("No se encontró la caja abierta para guardar el detalle del Efectivo.")
        End If

        Dim fechaOrigen As Date
        ' A saved transfer keeps its origin date. A new one uses the current time.
        If Transf.id > 0 Then
            fechaOrigen = Transf.fechahora_origen
        Else
            fechaOrigen = FechaHora
        End If

        ' Existing pending rows of this tipo are deleted before the new ones are written.
        If Not generarTransferencia Then Me.EliminarCajaFormaPagoPendiente(tipo, esDeEfectivo)

        ' Seteo el grupo para traccionar
        Dim grupoTraccionar = ClsMain.FechaHora.GetHashCode()

        For Each tl In Transf.lst_TransferenciaLinea
            ' A line without an amount writes no register row (FrmTransferenciaTodo marks its row "D").
            If tl.CajaFormaPago IsNot Nothing AndAlso tl.importe <> 0 Then
                With tl.CajaFormaPago
                    .caja_operacion_id = CajaOp.id
                    .transferencia_linea_id = 0
                    .EstadoFila = "N"
                    ' Every row is forced to be a new one, detached from its transfer line id, so
                    ' each call inserts fresh rows.
                    .id = 0

                    'corrijo la fechaHora si Corresponde.
                    If .fechahora = dbCOLUMNS.getDefaultValue(.fechahora.GetType()) Then
                        ' The fecha is replaced only when it still has the type's default value.
                        .fechahora = fechaOrigen
                    End If

                    .importe = tl.importe
                    .vIdGrupoAdic = grupoTraccionar
                End With
                ' Saved with the line's amount and the group shared by all lines of this call.
                PersistirCajaFormaPago(tl.CajaFormaPago)
                tl.CajaFormaPago.TransferenciaLinea = tl
            End If

        Next

    End Sub

    Public Sub EliminarCajaFormaPagoPendiente(ByVal tipo As String, ByVal esTransfEfvo As Boolean)

        'Eliminar las cajas formas de pago pendientes para esa transferencia
        Dim lstCfpPendientes = ClsVariablesSesion.Instancia.CajaOperacion.vLstCajaFormaPagoTipo(tipo, True)

        If tipo = "TRANSFERENCIA" Then
            ' For TRANSFERENCIA, only rows whose line's cash flag matches esTransfEfvo are
            ' removed.
            lstCfpPendientes = lstCfpPendientes.FindAll(Function(x) x.TransferenciaLinea.vEsEfectivo = esTransfEfvo)
        End If

        Dim lstTrPendientes = New List(Of transferencia)

        For Each cfp In lstCfpPendientes
            cfp.EstadoFila = "D"
            ' The rows are deleted on gettrn and marked "D" but stay in the session list.
            cfp.Delete(ClsVariablesSesion.Instancia.getConn, gettrn)
        Next
    End Sub

#End Region


#Region "CERRAR CAJA OPERACION - General"

    ''' <summary>
    ''' Recibe la CajaOperacion y se cierra.
    ''' Si se está cerrando mi caja abierta actual, HAY QUE ACTUALIZAR LA VariableSesion de Caja Operación.
    ''' </summary>
    ''' <param name="cajaOp"></param>
    ''' <remarks></remarks>
    Public Function CerrarCajaOperacion(ByRef cajaOp As caja_operacion, ByRef mjeError As String, ByVal mostrarMensajes As Boolean, Optional ByVal ocultarRpt As Boolean = False) As Boolean

        ' Closes the given caja operación inside the session transaction and returns True only if
        ' everything was committed. On failure mjeError holds the exception text. Whether or not
        ' it succeeds, and even if cajaOp is not the session one, the session CajaOperacion is set
        ' to Nothing afterwards.
        Dim cfpRpt As caja_forma_pago
        'Le cambio los valores a la CajaOperacion actual y la persiste, las transferencias, gastos, etc.
        'Puede ser cerrR la CajaOperación que se está usando VariablesSesion, o de otra sesión. Por esta razón, no utilizaré el objeto Caja Operación de Variables Sesión.
        With cajaOp
            .cierre = FechaHora
            'Si no está abierta por el mismo usuario, recupero el Usuario de cierre.
            If Not (.usuario_id = ClsVariablesSesion.Instancia.Usuario.id) Then .vUsuarioCierreIdAdic = ClsVariablesSesion.Instancia.Usuario.id
            ' cierre and EstadoFila are changed in memory before the transaction starts. On
            ' failure only cajaOp.Refresh() runs after the rollback, so callers should not rely on
            ' these fields after a False result.
            .EstadoFila = "U"
        End With

        Dim resultado As Boolean = False

        'Inicio Trn porque aquí se van a generar los contables de transferencias, y para este proceso uso la trn que está en variables Sesión.
        'vuelvo a usar trn en el Grabar general y en la finalización porque cambié aquí el estado fila de la cajaOp.
        ClsVariablesSesion.Instancia.IniciarTrn()
        Try

            ' This hash of the current FechaHora is written to every difference, transfer and
            ' fondo row saved by this close, so they can be found together as one group.
            Dim idGrupo = ClsMain.FechaHora.GetHashCode()

            'HAY QUE VALIDAR QUE TODOS LOS SALDOS CIERREN CORRECTAMENTE!
            Dim TransfSaldos = New transferencia
            ' Fijarse con el método getSaldo y el parámetro tercero EsCierreCaja que lo estoy enviando en TRUE.
            ' Esto hace que traiga los saldos de lo CON<EFECTIVO con dif. de caja.
            CargarSaldoEfectivo(TransfSaldos, cajaOp)

            'Total del sistema
            Dim SaldoSist As Decimal = CalcularSaldoEfectivo(TransfSaldos)

            'Total informado por el usuario: es la suma del fondo de caja, de la transferencia pendiente y de las diferencias ingresadas.
            Dim SaldoUsuario As Decimal = cajaOp.vImporteFondoCaja + cajaOp.vImporteTransfEfectivoPendiente

            ' Each side is rounded to 2 decimals before subtracting. Math.Round uses banker's
            ' rounding here, so 2.345 becomes 2.34. For example, sistema 1000.456 and usuario
            ' 990.004 give 1000.46 − 990.00 = 10.46. A positive Dif is a shortfall and a negative
            ' one a surplus.
            Dim Dif As Decimal = Math.Round(SaldoSist, 2) - Math.Round(SaldoUsuario, 2)

            'registrar si hay dif ver si crear la factura de gasto por el faltante, o si crear la factura de crédito por el superavit de caja.
            If Not Dif = 0 Then
                ' The differences are written inside the same transaction, so an exception from
                ' RegistrarDiferencias, such as a shortfall over the tolerance while blocking is
                ' on, rolls back the whole close.
                RegistrarDiferencias(TransfSaldos, cajaOp, Dif, idGrupo)
            End If

            'Realizo la valida para ver que cierre el valor.
            If Math.Round(SaldoSist, 2) = Math.Round(SaldoUsuario, 2) + Math.Round(Dif, 2) Then

                Dim CajaOpFinTransfEfvo As New ClsProcesosContables
                Dim fechaHoraProceso = FechaHora

                'Genero la Contabilidad y por último y pasando por modelo las que sean Efectivo.
                For Each Transf As transferencia In cajaOp.vLstTransferenciasPendientes
                    ' For each pending transfer the steps run in this order: billete egresos, then
                    ' one comprobante egreso per line, then the transfer's own accounting. Only
                    ' after that are the lines' caja_forma_pago rows stamped with the group.
                    CajaOpFinTransfEfvo.GenerarEgresosBilletes(Transf.vLstBilletes, Transf.proceso_id)
                    For Each TLinea As transferencia_linea In Transf.lst_TransferenciaLinea
                        CajaOpFinTransfEfvo.GenerarEgresosComprobantes(TLinea, fechaHoraProceso, Transf.proceso_id)
                    Next
                    'Genero la contabilidad de la transferencia
                    CajaOpFinTransfEfvo.GenerarContabilidadTransferencia(Transf)

                    For Each TLinea In Transf.lst_TransferenciaLinea
                        ' Every line of a pending transfer must carry a CajaFormaPago at this
                        ' point, or Update fails and the close rolls back.
                        TLinea.CajaFormaPago.vIdGrupoAdic = idGrupo
                        TLinea.CajaFormaPago.Update(getConn, gettrn)
                        cfpRpt = TLinea.CajaFormaPago
                    Next
                Next

            Else
                Throw New Exception("El saldo de sistema no coincide con los valores informardos para: fondo de caja, transferencia y diferencia de caja.")
            End If

            cajaOp.Update(ClsVariablesSesion.Instancia.getConn, ClsVariablesSesion.Instancia.getTrn)

            ' The fondo rows are processed last, so the receipt uses the last fondo row when one
            ' exists, and otherwise the last transfer line's row.
            For Each fcp In cajaOp.vLstFondoCaja
                fcp.vIdGrupoAdic = idGrupo
                fcp.Update(getConn, gettrn)
                cfpRpt = fcp
            Next

            ClsVariablesSesion.Instancia.getTrn.Commit()
            resultado = True
        Catch ex As Exception
            ClsVariablesSesion.Instancia.getTrn.Rollback()
            mjeError = ex.Message
            cajaOp.Refresh()

        End Try

        'Borro la cajaOperacion del Caché
        ClsVariablesSesion.Instancia.CajaOperacion = Nothing

        'Muestro mensajes    
        If mostrarMensajes Then
            If resultado Then
                MessageBox.Show(My.Resources.Resources.EXITO_GUARDAR, "Éxito!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                If cfpRpt IsNot Nothing Then
                    ' The receipt is shown only on success, with mostrarMensajes on and ocultarRpt
                    ' off.
                    If Not (ocultarRpt) Then ReporteCaja(cfpRpt)

                End If

            Else
                MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR & vbCrLf & mjeError, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        'Retorno un resultado
        Return resultado

    End Function

    Private Sub CargarLstDiferencias(cajaOp As caja_operacion, ByVal TransfSaldos As transferencia)

        'traigo las transferencias y los cierres para hacer las diferencias
        Dim lstTr = cajaOp.lstCajaFormaPago.FindAll(Function(x) x.vEsTransferenciaDeCierre AndAlso x.TransferenciaLinea.vEsEfectivo())

        Dim lstFpE = cajaOp.lstCajaFormaPago.FindAll(Function(x) x.tipo = "CIERRE")

        ' Assigning Nothing makes the lazy getter return a new empty list, so differences left
        ' from an earlier close on this instance are dropped.
        lstCFPDiferencias = Nothing    'se usará más abajo

        'registro la diferencia entre cada transferencia y la forma de pago respectiva. Si no está registrada la forma de pago, registro la dif.
        For Each tl In TransfSaldos.lst_TransferenciaLinea


            ' A missing transfer or CIERRE row for the cuenta counts as zero through an empty
            ' caja_forma_pago.
            Dim fpTr = lstTr.Find(Function(x) x.FormaPago.cuenta_id = tl.cuenta_id)
            If fpTr Is Nothing Then fpTr = New caja_forma_pago

            Dim fpE = lstFpE.Find(Function(x) x.FormaPago.cuenta_id = tl.cuenta_id)
            If fpE Is Nothing Then fpE = New caja_forma_pago


            ' Difference per cuenta = system balance − (closing cash transfer + counted CIERRE).
            ' For example, 500 − (300 + 180) = 20. Only non-zero results are kept.
            Dim saldo As Decimal = Math.Round(tl.v_saldo, 2) - (Math.Round(fpTr.importe(), 2) + Math.Round(fpE.importe(), 2))
            If Not saldo = 0 Then
                Dim fp As New caja_forma_pago
                fp.importe = saldo
                fp.caja_operacion_id = cajaOp.id
                ' When there is no CIERRE row, this is the default date of an empty
                ' caja_forma_pago.
                fp.fechahora = fpE.fechahora
                fp.tipo = "DIFERENCIA"
                ' The forma de pago is taken from the transfer row first, then from the CIERRE
                ' row, then from any EFECTIVO or METAL forma de pago of the cuenta. If none is
                ' found, the close fails.
                fp.forma_pago_id = IIf(fpTr.forma_pago_id <> 0, fpTr.forma_pago_id, fpE.forma_pago_id)

                If fp.forma_pago_id = 0 Then
                    Dim FPago = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) {"EFECTIVO", "METAL"}.Contains(x.tipo.Trim().ToUpper()) And x.cuenta_id = tl.cuenta_id)
                    If FPago IsNot Nothing Then fp.forma_pago_id = FPago.id
                End If

                If fp.forma_pago_id = 0 Then
                    Throw New Exception(String.Format("No se encontró la forma de pago para la cuenta {0}", tl.v_cuentaDescripcion()))
                End If

                lstCFPDiferencias.Add(fp)
            End If
        Next

        'busco si no hay alguna fpTr que haya quedado sin su transferencia_linea, si no hubiera, registro la diferencia.
        For Each cu In (From c In lstTr.Union(lstFpE)
                        Group c By cuenta_id = c.FormaPago.cuenta_id Into Group
                        Select Group.First().FormaPago.Cuenta()).ToList()

            ' This handles cuentas that have a transfer or a CIERRE row but no system balance
            ' line. Their whole counted amount is a difference.
            If Not TransfSaldos.lst_TransferenciaLinea.Exists(Function(x) x.cuenta_id = cu.id) Then
                'hay una fp tr que no está incluida en la transferencia, y pudiera tener alguna diferencia

                Dim fpTr = lstTr.Find(Function(x) x.FormaPago.cuenta_id = cu.id)
                If fpTr Is Nothing Then fpTr = New caja_forma_pago

                Dim fpE = lstFpE.Find(Function(x) x.FormaPago.cuenta_id = cu.id)
                If fpE Is Nothing Then fpE = New caja_forma_pago


                ' With no system balance the difference is the negated count. A transfer of 50
                ' alone gives −50.
                Dim saldo As Decimal = 0 - (Math.Round(fpTr.importe(), 2) + Math.Round(fpE.importe(), 2))

                If Not saldo = 0 Then
                    Dim fp As New caja_forma_pago
                    fp.importe = saldo
                    ' These rows get no caja_operacion_id or fechahora here. RegistrarDiferencias
                    ' fills caja_operacion_id before saving.
                    fp.tipo = "DIFERENCIA"
                    fp.forma_pago_id = IIf(fpTr.forma_pago_id <> 0, fpTr.forma_pago_id, fpE.forma_pago_id)

                    If fp.forma_pago_id = 0 Then
                        Throw New Exception(String.Format("No se encontró la forma de pago para la cuenta {0}", cu.descripcion()))
                    End If

                    lstCFPDiferencias.Add(fp)
                End If
            End If
        Next


    End Sub


    ''' <summary>
    ''' Crea las entidades necesarias (lstCFPDiferencias) para las diferencias que existan respecto de los saldos del sistema con los que se ingresaron.
    ''' </summary>
    ''' <param name="dif">si el resultado es positivo, hay un faltante, si es negativo, hay un superavit.</param>
    ''' <remarks></remarks>
    Private Sub RegistrarDiferencias(ByRef TransfSaldos As transferencia, ByRef cajaOp As caja_operacion, ByRef dif As Decimal, ByVal idGrupo As Integer)

        'Cargo las diferencias . Crea las entidades necesarias (lstCFPDiferencias) para las diferencias que existan respecto de los saldos del sistema con los que se ingresaron.
        CargarLstDiferencias(cajaOp, TransfSaldos)
        CajaOperacion = cajaOp

        ' Routing rules: a shortfall (dif > 0) at or above the tolerance becomes a supplier
        ' advance, or an exception when blocking is configured. A shortfall below the tolerance
        ' becomes a purchase invoice for expenses. A surplus (dif < 0) becomes a sales invoice.
        ' The caller never passes a dif of 0.
        Dim conf As npJsonCierreCaja = ConfiguracionCierreCaja

        Dim ent As usuario
        Dim prov As modEntities.proveedor

        ' Si la Diferencia resulta menor en muy poco, la registro y ya.
        ' SI LA DIFERENCIA SI FUERA MUY ELEVADA, NO SE PUEDE CERRAR, QUE EL USUARIO RECONFIME LOS SALDOS.
        ' Sucede que me pasaron de más la plata de caja, y es superavit.

        If dif > 0 Then
            ' A difference equal to the tolerance takes this branch. With a tolerance of 100, a
            ' dif of 99.99 goes to the expense invoice and a dif of 100 goes to the advance.
            If Not dif < conf.DiferenciaFaltante.valor_tolerancia Then

                ' Si bloqueo is True -> no se registra el movimiento, sólo se les indica el mensaje para que revea los importes cargados. Si bloqueo es False, se registra un anticipo para el usuario.
                If Not conf.bloquear_transferenica_superior_tolerancia() Then
                    ent = cajaOp.vUsuarioDifAdic
                    ' The advance goes to vUsuarioDifAdic when it has an id, otherwise to the user
                    ' who opened the caja. That user must have at least one proveedor not marked
                    ' vBaja.
                    If ent.id = 0 Then ent = cajaOp.Usuario


                    If Not ent.lst_Proveedor.Exists(Function(p) Not p.vBaja) Then
                        Throw New Exception(String.Format("No se encontró un Proveedor asociado al Usuario: {0}", ent.ApeyNom))
                    End If

                    prov = ent.lst_Proveedor.FindAll(Function(x) Not x.vBaja).First() 'Esto lo hago porque si está dado de baja el proveedor ya NO SE PUEDE SELECCIONAR!
                    ' pto_Vta is this instance's property. If it was never assigned it is a new
                    ' pto_vta with id 0, and the order number then comes from ReturnLastNro()
                    ' without a point of sale.
                    RegistrarDiferenciaFaltanteMayorTolerancia(prov, pto_Vta, cajaOp)
                Else
                    ' NO SE PUEDE CERRAR CON UNA DIFERENCIA ELEVADA.
                    Throw New Exception("La Transferencia a realizar tiene una diferencia mayor a la tolerancia. Verificar.")
                End If

            Else
                RegistrarDiferenciaFaltanteMenorTolerancia(TransfSaldos, cajaOp)
            End If
        Else
            RegistrarDiferenciaSobrante(cajaOp)
        End If

        ' These rows are written after the invoices or orders above, which read lstCFPDiferencias
        ' before caja_operacion_id is filled for the rows that lack it.
        For Each cfp In lstCFPDiferencias
            If cfp.importe <> 0 Then
                cfp.vIdGrupoAdic = idGrupo
                If cfp.caja_operacion_id = 0 Then cfp.caja_operacion_id = cajaOp.id
                cfp.InsertUpdate(getConn, gettrn)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Registra las diferencia de caja cuando el FALTANTE ES MENOR A LA TOLERANCIA. 
    ''' Se carga una factura de GASTO con las diferencias, y NUNCA SE CARGA HASTA EL MOMENTO NOTA DE CRÉDITO.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RegistrarDiferenciaFaltanteMenorTolerancia(ByRef TransfSaldos As transferencia, ByRef cajaOp As caja_operacion)
        ' A non-conciliado point of sale is preferred, then a conciliado one that is not fiscal.
        ' Fiscal points are never used for this invoice.
        Dim ptoCaja = cajaOp.Caja.lstCajaPtoVta.Find(Function(x) Not x.Pto_vta.conciliado)
        If ptoCaja Is Nothing Then
            ptoCaja = cajaOp.Caja.lstCajaPtoVta.Find(Function(x) x.Pto_vta.conciliado AndAlso Not x.Pto_vta.fiscal)

            If ptoCaja Is Nothing Then
                Throw New Exception("No se encontró un punto de venta para registrar la diferencia de caja.")
            End If

        End If

        Dim ptoVta As pto_vta = ptoCaja.Pto_vta
        Dim conf As npJsonCierreCaja = ConfiguracionCierreCaja

        Dim Fact As New factura
        ' B for a conciliado point of sale, X otherwise.
        Fact.tipo = IIf(ptoCaja.Pto_vta.conciliado, "B", "X")
        Fact.fecha = FechaHoy
        Fact.tipo_factura = "COMPRA"
        Fact.observacion = "Cargada automáticamente por Diferencia de Caja."
        Fact.conciliado = ptoVta.conciliado
        Fact.sucursal_id = cajaOp.Caja.sucursal_id

        'Del Json, obtengo el proveedor
        If conf.DiferenciaFaltante.MenorATolerancia.Proveedor.id = 0 Then
            Throw New Exception("No está configurado el Proveedor para FALTANTE MENOR A LA TOLERANCIA.")
        End If
        ' The proveedor, centro de costos and gasto all come from the closing configuration. Any
        ' of them left at 0 aborts the close.
        Fact.entidad_id = conf.DiferenciaFaltante.MenorATolerancia.Proveedor.entidad_id

        Fact.pto_vta_id = ptoVta.id

        Fact.nro_factura = Fact.ReturnLastNroEntidad()

        Fact.usuario_id = ClsVariablesSesion.Instancia.Usuario.id

        '3) Creo la Comunicacion_linea con el Motivo DIFERENCIA DE CAJA.
        'si el sistema utiliza comunicaciones
        Dim c As comunicacion
        If parametro.GetValor("USA COMUNICACIONES", "0", "Si el sistema utiliza o no comunicaciones en los procesos.", , "INTERNO") Then
            c = CrearComunicacion(Fact.Entidad, "PROVEEDOR", "DIFERENCIA DE CAJA")
            Fact.Comunicacion_linea = CrearComunicacionLinea(Fact.Entidad, c, "FALTANTE DE CAJA MENOR A TOLERANCIA", Fact.observacion)
            Fact.comunicacion_linea_id = Fact.Comunicacion_linea.id
        End If

        Fact.Proceso = New proceso("FACTURA COMPRA", Fact.nro_factura, Fact.fecha, Fact.observacion)
        ' The proceso is inserted first so that its id can be stored on the invoice.
        Fact.proceso_id = Fact.Proceso.Insert(getConn, gettrn)
        Fact.Insert(getConn, gettrn)

        For Each fp In lstCFPDiferencias

            Dim Linea As New factura_linea
            Linea.factura_id = Fact.id
            Linea.moneda_id = fp.FormaPago.moneda_id
            ' There is one line per cuenta difference at its own amount, so a cuenta with a
            ' surplus inside an overall shortfall yields a negative line.
            Linea.precio = fp.importe
            Linea.cantidad = 1
            Linea.descripcion = fp.FormaPago.cuentaNombre

            'Del Json, obtengo el centro de costos y el gasto
            If conf.DiferenciaFaltante.MenorATolerancia.centro_costos_id = 0 Then
                ' This check sits inside the loop, so it runs only when there is at least one
                ' difference.
                Throw New Exception("No está configurado el Centro de Costos para FALTANTE MENOR A LA TOLERANCIA.")
            End If
            Linea.entidad_id = conf.DiferenciaFaltante.MenorATolerancia.centro_costos_id

            If conf.DiferenciaFaltante.MenorATolerancia.gasto_id = 0 Then
                Throw New Exception("No está configurado el Gasto para FALTANTE MENOR A LA TOLERANCIA.")
            End If

            Linea.gasto_tipo_id = conf.DiferenciaFaltante.MenorATolerancia.gasto_id
            Linea.sucursal_id = cajaOp.Caja.sucursal_id

            Fact.lst_FacturaLinea.Add(Linea)
            Linea.Insert(getConn, gettrn)

        Next

        ' 3) Creo la OrdenPago para el proveedor.
        CrearOrdenPagoFactura(Fact, conf.DiferenciaFaltante.MenorATolerancia.Proveedor, Nothing)

        ' 4) NO EXISTE NOTA DE CREDITO. No le genero nota de crédito al proveedor.
    End Sub

    ''' <summary>
    ''' One order and one line cover the whole invoice. One pago_prov is written per difference,
    ''' amount and forma de pago.
    ''' </summary>
    Private Sub CrearOrdenPagoFactura(ByVal Factura As factura, ByVal Proveedor As proveedor, Optional ByVal com As comunicacion = Nothing)
        'Paso 2: Crear la Orden de Pago para la contra parte. PROVEEDOR
        Dim OrdenPago = New orden_pago

        Dim lstFP As New List(Of forma_pago)
        Dim lstMonedas As New List(Of moneda)


        With OrdenPago
            .proveedor_id = Proveedor.id
            .fechahora = FechaHoy
            If .id = 0 Then
                'Estoy creando la Orden de Pago.
                .nro_orden = orden_pago.ReturnLastNro(Factura.pto_vta_id)

                'Si el sistema utiliza comunicaciones
                If parametro.GetValor("USA COMUNICACIONES", "0", "comunicaciones en los procesos.") Then
                    '3) Creo la Comunicacion_linea
                    Dim cl As comunicacion_linea = Factura.Comunicacion_linea.Clone()
                    cl.id = 0
                    cl.observaciones = "Alta de Orden de Pago Nro:  de Pago Nro: " & .nro_orden & vbCrLf & "FACTURA " & Factura.tipo & " " & Factura.nro_factura
                    cl.motivo_id = motivo.getMotivoId("ORDEN DE PAGO", 0, "")
                    ' The cloned line is moved one second later than the invoice's line.
                    cl.fechahora = cl.fechahora.AddSeconds(1)
                    .comunicacion_linea_id = cl.InsertUpdate(getConn, gettrn)
                End If

            End If
            .confirmado = FechaHora
            If .proceso_id = 0 Then .Proceso = New proceso("PAGO PROVEEDOR", .nro_orden, .fechahora, "")

            ' The order's proceso is chained to the invoice's proceso.
            .Proceso.proceso_id = Factura.proceso_id
            .proceso_id = .Proceso.InsertUpdate(getConn, gettrn)
            .empresa_id = ClsVariablesSesion.Instancia.Empresa.id
            .InsertUpdate(getConn, gettrn)

            'Creo la línea del Comprobante.
            Dim OPLinea As New orden_pago_linea
            With OPLinea
                .orden_pago_id = OrdenPago.id
                .descripcion = "FACTURA " & Factura.tipo & " " & Factura.nro_factura
                ' The order line pays the full invoice total, while the pago_prov rows below carry
                ' one amount per difference.
                .importe = Factura.v_TotalFactura
                .factura_id = Factura.id
                .Insert(getConn, gettrn)
            End With

            OrdenPago.lst_OrdenPagoLinea.Add(OPLinea)
        End With

        For Each fp In lstCFPDiferencias

            Dim PP As New pago_prov

            With PP
                .fecha = FechaHoy
                .forma_pago_id = fp.forma_pago_id
                .importe = fp.importe
                .orden_pago_id = OrdenPago.id
                .proceso_id = OrdenPago.proceso_id
                .Insert(getConn, gettrn)
                lstFP.Add(fp.FormaPago)

                ' This keeps one forma_pago per id, so a cuenta repeated across differences is
                ' passed to the accounting once.
                lstFP = (From v In lstFP
                         Group v By id = v.id Into Group
                         Select Group.First()).ToList()

                lstMonedas.Add(fp.FormaPago.Moneda)
            End With

        Next

        lstMonedas = (From m In lstMonedas
                      Group m By id = m.id Into Group
                      Select Group.First()).ToList()

        For Each Mon In lstMonedas
            ' Purchase accounting runs once per distinct moneda among the differences.
            ClsCompraContable.CompraContableAzul(Factura, Mon, lstMonedas, ClsVariablesSesion.Instancia, False, OrdenPago, lstFP, False, False, 0)
        Next

    End Sub


    ''' <summary>
    ''' Genero el anticipo Proveedor con el faltante y genero la Factura de Venta con el superavit para el cliente generico y la cancelo con el superavit de caja. 
    ''' Esto es cuando el faltante de caja es mayor a la tolerancia. o sea una importante cantidad de dinero.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RegistrarDiferenciaFaltanteMayorTolerancia(ByVal prov As proveedor, ByVal ptoVta As pto_vta, ByVal cajaOp As caja_operacion, Optional ByVal com As comunicacion = Nothing)
        Dim LstMonedas = New List(Of moneda)
        ' moneda(1) is always in the list, so accounting runs for it even when no difference uses
        ' it.
        LstMonedas.Add(New moneda(1))

        Dim OP As New modEntities.orden_pago
        OP.fechahora = FechaHora
        OP.confirmado = OP.fechahora
        OP.proveedor_id = prov.id
        If parametro.GetValor("USA COMUNICACIONES", "0", "Si el sistema utiliza o no comunicaciones en los procesos.", , "INTERNO") Then
            If com Is Nothing Then com = CrearComunicacion(prov.Entidad, "PROVEEDOR", "DIFERENCIA DE CAJA")
            OP.Comunicacion_linea = CrearComunicacionLinea(prov.Entidad, com, "FALTANTE DE CAJA MAYOR A TOLERANCIA", "Orden de Pago por Faltante de Caja Mayor a la Tolerancia")
            OP.comunicacion_linea_id = OP.Comunicacion_linea.id
        End If

        OP.empresa_id = cajaOp.Caja.Sucursal.empresa_id
        OP.pto_vta_id = ptoVta.id
        If ptoVta.id > 0 Then
            OP.nro_orden = OP.ReturnLastNro(ptoVta.id)
        Else
            OP.nro_orden = OP.ReturnLastNro()
        End If

        OP.Proceso = New proceso("PAGO PROVEEDOR", IIf(OP.pto_vta_id > 0, OP.vNroOrden, OP.nro_orden), OP.fechahora, "")
        OP.proceso_id = OP.Proceso.Insert(getConn, gettrn)

        OP.Insert(getConn, gettrn)

        For Each fp In lstCFPDiferencias


            'Para cada forma de pago deberé crear un anticipo

            Dim OL As New modEntities.orden_pago_linea

            ' Each difference produces one order line, one ANTICIPO proceso, one pago_prov and one
            ' pago_prov_proceso, all for the same amount.
            OL.orden_pago_id = OP.id
            OL.importe = fp.importe
            OL.descripcion = String.Format("Anticipo por Diferencia Caja | {0} {1}", fp.FormaPago.cuentaNombre, Math.Round(OL.importe, 2, MidpointRounding.AwayFromZero))
            OL.Insert(getConn, gettrn)

            Dim Proc = New proceso("ANTICIPO A PROVEEDORES", "Anticipo por Diferencia Caja", OP.fechahora, "")
            Proc.Insert(getConn, gettrn)

            Dim PP As New pago_prov
            PP.forma_pago_id = fp.forma_pago_id
            PP.importe = OL.importe
            PP.cotizacion = 1
            PP.conciliado = 0
            PP.orden_pago_id = OP.id
            PP.Insert(getConn, gettrn)

            Dim PPP As New pago_prov_proceso
            PPP.importe = OL.importe
            PPP.apagar = OL.importe
            PPP.conciliado = 0
            PPP.reg_real = 1
            PPP.cuota = 0
            PPP.pago_prov_id = PP.id
            PPP.apagar_moneda_id = fp.FormaPago.moneda_id

            'Busco la cuenta
            Dim FpagoAnt = ClsEnumerados.Instancia.Formas_Pago.Find(Function(x) x.tipo = "ANTICIPO" And x.aplicable.ToUpper.Contains("PROVEEDOR") And x.Moneda.TienenMismaBase(fp.FormaPago.Moneda))
            If FpagoAnt Is Nothing Then
                Throw New Exception(String.Format("No se encontró la forma de pago para ANTICIPO para la moneda {0}.", fp.FormaPago.Moneda.nombre))
            End If

            ' The advance is booked to the cuenta of the ANTICIPO forma de pago whose moneda has
            ' the same base as the difference. If there is none, the close fails.
            PPP.cuenta_id = FpagoAnt.cuenta_id
            PPP.proceso_id = Proc.id
            PPP.Insert(getConn, gettrn)

            LstMonedas.Add(fp.FormaPago.Moneda)
        Next

        'Efectuo la contabilidad Proveedor

        Dim LP As New ClsLiquidacionProv
        LP.OrdenPago = OP

        ' Accounting runs once per base moneda, with monedas grouped by v_Base_o_Moneda.
        For Each mon In LstMonedas.GroupBy(Function(m) m.v_Base_o_Moneda.id).Select(Function(grmon) grmon.First().v_Base_o_Moneda).ToList()
            'La O.P. tendrá las formas de anticipo.
            LP.ContableLiquidacion(mon, True, True)
        Next

        'Confirmo el anticipo
        Dim C As DateTime = FechaHora
        Dim procConfirm = New proceso("PAGO PROVEEDOR", OP.vNroOrden, OP.fechahora, "")
        procConfirm.Insert(getConn, gettrn)
        'En la confirmación, se generará el pago a proveedor de la factura de compra, y lo dejará cancelado con los anticipos.
        LP.ConfirmarLiquidacion(OP.lst_PagoProv, Nothing, C, True, Date.MinValue)
        ' The confirmation time C is set on the order only after ConfirmarLiquidacion has
        ' returned.
        OP.confirmado = C

    End Sub


    ''' <summary>
    ''' Genero la Factura de Venta a Clientes Genéricos por el importe sobrante en caja
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RegistrarDiferenciaSobrante(cajaOp As caja_operacion)
        Dim LstMonedas = New List(Of moneda)
        LstMonedas.Add(New moneda(1))

        ' At least one point of sale must be linked to the caja. A non-conciliado one is
        ' preferred, else the first in the list.
        If cajaOp.Caja.lstCajaPtoVta.Count = 0 Then
            Throw New Exception("No se encontraron Puntos de Venta para SOBRANE DE CAJA.")
        End If

        Dim ptoCaja = cajaOp.Caja.lstCajaPtoVta.Find(Function(x) Not x.Pto_vta.conciliado)
        If ptoCaja Is Nothing Then ptoCaja = cajaOp.Caja.lstCajaPtoVta.First()


        Dim ptoVta As pto_vta = ptoCaja.Pto_vta
        Dim conf As npJsonCierreCaja = ConfiguracionCierreCaja

        Dim Fact As New factura
        ' C for a conciliado point of sale, X otherwise.
        If ptoVta.conciliado Then
            Fact.tipo = "C"
        Else
            Fact.tipo = "X"
        End If
        Fact.fecha = FechaHoy
        Fact.tipo_factura = "VENTA"
        Fact.observacion = "Cargada automáticamente por Diferencia de Caja."
        Fact.conciliado = ptoVta.conciliado
        Fact.sucursal_id = cajaOp.Caja.sucursal_id

        'del Json, obtengo el cliente genérico.
        Fact.entidad_id = conf.DiferenciaSobrante.cliente_id

        Fact.pto_vta_id = ptoVta.id
        Fact.usuario_id = ClsVariablesSesion.Instancia.Usuario.id

        ' The point's nro gets width 4 and the next invoice number width 8 through CerosAIzq,
        ' joined by a dash.
        Fact.nro_factura = FuncUtiles.CerosAIzq(ptoVta.nro, 4, "0", True) & "-" & FuncUtiles.CerosAIzq(Fact.ReturnLastNro(Fact.sucursal_id, Fact.tipo, Fact.conciliado, Fact.pto_vta_id, Fact.tipo_factura), 8, "0", True)

        'Debo crear la comunicación y su línea
        Dim com As comunicacion
        If parametro.GetValor("USA COMUNICACIONES", "0", "Si el sistema utiliza o no comunicaciones en los procesos.", , "INTERNO") Then
            com = CrearComunicacion(Fact.Entidad, "CLIENTE", "DIFERENCIA DE CAJA")
            Fact.Comunicacion_linea = CrearComunicacionLinea(Fact.Entidad, com, "SOBRANTE DE CAJA", Fact.observacion)
            Fact.comunicacion_linea_id = Fact.Comunicacion_linea.id
        End If

        'Creo un proceso para la FacturaVenta
        Fact.Proceso = New proceso("FACTURA VENTA", Fact.nro_factura, Fact.fecha, Fact.observacion)
        Fact.proceso_id = Fact.Proceso.Insert(getConn, gettrn)
        Fact.Insert(getConn, gettrn)

        For Each fp In lstCFPDiferencias

            'Hago linea y pago para cada una.
            Dim Linea As New factura_linea
            Linea.factura_id = Fact.id
            Linea.moneda_id = fp.FormaPago.moneda_id
            ' Surplus differences are negative, so both the price and the payment are negated. A
            ' difference of −30 gives a line and payment of 30, and a positive difference in
            ' another cuenta gives a negative line.
            Linea.precio = fp.importe * -1
            Linea.cantidad = 1

            'Del Json, obtengo el concepto
            If conf.DiferenciaSobrante.servicio_id = 0 Then
                Throw New Exception("No está configurado el Concepto para SOBRANTE DE CAJA.")
            End If

            Linea.servicio_id = conf.DiferenciaSobrante.servicio_id
            Linea.descripcion = fp.FormaPago.cuentaNombre

            Fact.lst_FacturaLinea.Add(Linea)
            Linea.Insert(getConn, gettrn)

            Dim Pago = New pago
            Pago.factura_id = Fact.id
            Pago.forma_pago_id = fp.forma_pago_id
            Pago.proceso_id = Fact.proceso_id
            Pago.importe = fp.importe * -1
            Pago.Insert(getConn, gettrn)
            LstMonedas.Add(Pago.Forma_pago.Moneda)

        Next

        'Debo efectuar la contabilidad como cuando se factura.
        For Each Mon In LstMonedas.GroupBy(Function(m) m.id).Select(Function(grmon) grmon.First()).ToList()
            ' Sales accounting runs once per distinct moneda id, always including moneda(1).
            ClsVentaContable.VentaContable(Fact, Mon, ClsVariablesSesion.Instancia, Nothing)
        Next

    End Sub

#End Region

    Private Function CrearComunicacion(ByVal ent As entidad, ByVal pertenece As String, ByVal strCateg As String) As comunicacion

        Dim c As New comunicacion
        c.comunicacion_cat_id = comunicacion_cat.getComunicacionCatId(strCateg, pertenece)
        ' A comunicacion_estado named FINALIZADA must exist, or Find returns Nothing and reading
        ' .id throws.
        c.comunicacion_estado_id = ClsEnumerados.Instancia.lst_ComunicacionEstado.Find(Function(x) x.nombre.ToUpper = "FINALIZADA").id
        c.entidad_id = ent.id
        c.fecha_hora = FechaHora
        c.Insert(getConn, gettrn)

        Return c

    End Function

    Private Function CrearComunicacionLinea(ByVal ent As entidad, ByVal com As comunicacion, ByVal strMot As String, ByVal strObserv As String) As comunicacion_linea
        Dim cl As New comunicacion_linea
        cl.observaciones = strObserv
        cl.entidad_id = ent.id
        cl.motivo_id = motivo.getMotivoId(strMot, 0, "")
        cl.Comunicacion = com
        cl.comunicacion_id = com.id
        ' The sucursal comes from this instance's CajaOperacion property, which
        ' RegistrarDiferencias sets to the caja operación being closed.
        cl.sucursal_id = CajaOperacion.Caja.sucursal_id
        cl.usuario_id = ClsVariablesSesion.Instancia.Usuario.id
        cl.Insert(getConn, gettrn)

        Return cl
    End Function


End Class
