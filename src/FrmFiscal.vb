' Lists, adds and edits fiscal printer records. The grid shows a filtered list from Cls through
' bgsFiscal, and moving the grid row loads that record into Cls.Fiscal and the edit controls.
' Habilitar switches between browse mode and edit mode, and Guardar writes the controls back and
' persists them in a transaction. Cls.Fiscal is the state every handler shares, so it must hold
' the right record before Habilitar(True) fills the port and speed lists from it. Option Compare
' Text makes string comparisons with = in this file case-insensitive.
Option Compare Text
Option Explicit On

Imports MySql.Data.MySqlClient
Imports modEntities
Imports modFunciones
Imports Telerik.WinControls.Data
Imports System.IO.Ports
Imports System.ComponentModel

Public Class FrmFiscal

    ''' <summary>
    ''' Holds the loaded list and the current record, Fiscal, which the selection, add, cancel and
    ''' save handlers all read or replace.
    ''' </summary>
    Private Cls As New ClsFiscal
    ''' <summary>
    ''' Sits between the list and the grid. Its Position is what the selection handler reads to find
    ''' the current record.
    ''' </summary>
    Private bgsFiscal As New BindingSource
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Publishes the caller's session as the shared instance, which Load then reads for styling and
    ''' the company filter.
    ''' </summary>
    Public Sub New(ByVal ClsVarS As ClsVariablesSesion)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ClsVariablesSesion.Instancia = ClsVarS

    End Sub

    Private Sub FrmFiscal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)

        Me.dgvFiscal.AutoGenerateColumns = False

        With cbxPtoVta
            .ValueMember = "id"
            .DisplayMember = "vDescripcionNro"
            ' Offers only points of sale whose branch belongs to the session's company.
            .DataSource = ClsEnumerados.Instancia.lstPtoVta.Where(Function(s) s.Sucursal.empresa_id = ClsVariablesSesion.Instancia.Empresa.id).ToList()
        End With

        ' Each brand appears once, in order of model id. Assigning the DataSource raises
        ' SelectedIndexChanged, which fills the model combo.
        Me.cbxMarca.DataSource = ClsEnumerados.Instancia.lstModelosImpresorasFiscales.OrderBy(Function(m) m.id).Select(Function(m) m.marca).Distinct.ToList

        ' The list is loaded before the grid is bound, and the form starts in browse mode.
        Me.BuscarFiscales(Nothing, Nothing)
        Me.dgvFiscal.DataSource = Me.bgsFiscal
        Me.Habilitar(False)
    End Sub

#Region "ABM Fiscal"

    ''' <summary>
    ''' Reloads every record from Cls and then keeps those whose name contains the search text. An
    ''' empty search box keeps all of them.
    ''' </summary>
    Private Sub BuscarFiscales(sender As Object, e As EventArgs) Handles btnBuscar.Click

        Me.Cls.CargarFiscal()

        Me.bgsFiscal.Position = 0
        ' Both sides are lowered, so "caja" matches "Caja 1".
        Me.bgsFiscal.DataSource = (From f As fiscal In Me.Cls.lstFiscal Where f.nombre.ToLower.Contains(Me.txtNombreBus.Text.ToLower)).ToList
        Me.bgsFiscal.ResetBindings(False)

    End Sub

    ''' <summary>
    ''' A new record is marked "N". Only the text fields and the check box are cleared, so the
    ''' combos keep their previous values until edit mode refills them.
    ''' </summary>
    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Cls.Fiscal = Nothing
        Me.Cls.Fiscal.EstadoFila = "N"c
        Me.LimpiarDatos()
        Me.Habilitar(True)
    End Sub

    ''' <summary>
    ''' Only works with a current row. The record already in Cls.Fiscal is marked "U" and edited in
    ''' place.
    ''' </summary>
    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click

        If Me.bgsFiscal.Position > -1 Then
            Me.Cls.Fiscal.EstadoFila = "U"c
            Me.Habilitar(True)
        End If

    End Sub

    Private Sub txt_Validating(sender As Object, e As CancelEventArgs) Handles txtNombre.Validating, txtNumero.Validating
        With CType(sender, TextBox)
            ' Disabled boxes pass, so browse mode never blocks. Cancel keeps the focus on the
            ' empty box.
            If .Enabled AndAlso .TextLength = 0 Then
                Me.erpError.SetError(sender, "Indique el dato")
                e.Cancel = True
            Else
                Me.erpError.SetError(sender, Nothing)
            End If
        End With
    End Sub

    Private Sub txtNumero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumero.KeyPress
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, True, 2)
    End Sub

    Private Sub cbxSucursal_Validating(sender As Object, e As CancelEventArgs) Handles cbxPtoVta.Validating
        ' With no selection, SelectedValue is Nothing, which compares as 0 and counts as not
        ' chosen.
        If Me.cbxPtoVta.Enabled AndAlso Me.cbxPtoVta.SelectedValue <= 0 Then
            Me.erpError.SetError(Me.cbxPtoVta, "Indique la sucursal")
            e.Cancel = True
        Else
            Me.erpError.SetError(Me.cbxPtoVta, Nothing)
        End If
    End Sub

    Private Sub dgvFiscal_SelectionChanged(sender As Object, e As EventArgs) Handles dgvFiscal.SelectionChanged
        ' Mono raises this while it clears the rows of a shorter list, before Position follows it.
        If Me.bgsFiscal.Position > -1 AndAlso Me.bgsFiscal.Position < Me.bgsFiscal.Count Then
            ' Outside edit mode the grid row decides which record the controls show.
            Me.Cls.Fiscal = Me.bgsFiscal.Item(bgsFiscal.Position)
            Me.CargarDatos()
        Else
            Me.Cls.Fiscal = Nothing
        End If
    End Sub

    Private Sub btnPredeterminada_Click(sender As Object, e As EventArgs) Handles btnPredeterminada.Click
        ' Only a saved record (id above 0) can become the default. Its id is stored in user
        ' settings and the grid is repainted to mark it.
        If Me.Cls.Fiscal.id > 0 Then
            My.Settings.idFiscal = Me.Cls.Fiscal.id
            My.Settings.Save()
            Me.PintarGrilla()
        End If
    End Sub

    Private Sub dgvFiscal_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvFiscal.DataBindingComplete
        ' Rebinding resets the row styles, so the default row is marked again after every bind.
        Me.PintarGrilla()
    End Sub

    ''' <summary>
    ''' In edit mode the grid is disabled, so Cls.Fiscal cannot change partway through an edit. The
    ''' full port and speed lists are built only when entering edit mode.
    ''' </summary>
    Private Sub Habilitar(valor As Boolean)
        Me.gbxFiscal.Enabled = valor
        Me.dgvFiscal.Enabled = Not valor

        Me.btnAgregar.Enabled = Not valor
        Me.btnModificar.Enabled = Not valor
        Me.btnGuardar.Enabled = valor
        Me.btnCancelar.Enabled = valor

        If valor Then
            Me.CargarCbxPuertoSerie()
            Me.CargarCbxVelocidad()
        End If
    End Sub

    Private Sub LimpiarDatos()

        Me.txtNombre.Text = ""
        Me.txtNumero.Text = ""
        Me.chkBaja.Checked = False

    End Sub

    ''' <summary>
    ''' In browse mode the port and speed combos each get a single item showing the stored value.
    ''' For example, puerto 3 shows "COM3" and baudios 0 shows "EMPTY". ValidateChildren then
    ''' refreshes the error and warning icons.
    ''' </summary>
    Private Sub CargarDatos()
        With Me.Cls.Fiscal
            Me.txtNombre.Text = .nombre
            Me.txtNumero.Text = .numero
            Me.cbxPtoVta.SelectedValue = .pto_vta_id
            Me.chkBaja.Checked = .baja
            ' The brand is set before the model so that the brand's SelectedIndexChanged can load
            ' its models before the model id is selected.
            Me.cbxMarca.Text = .marca
            Me.cbxModelo.SelectedValue = .modelo

            Me.cbxPuertoSerie.Items.Clear()
            Me.cbxPuertoSerie.Items.Add(IIf(.puerto = 0, "EMPTY", "COM" & .puerto))
            Me.cbxPuertoSerie.SelectedIndex = 0

            Me.cbxVelocidad.Items.Clear()
            Me.cbxVelocidad.Items.Add(IIf(.baudios = 0, "EMPTY", .baudios))
            Me.cbxVelocidad.SelectedIndex = 0

            Me.ValidateChildren()
        End With
    End Sub

    Private Sub PintarGrilla()
        For Each fila As DataGridViewRow In Me.dgvFiscal.Rows
            With fila.DefaultCellStyle
                If (DirectCast(fila.DataBoundItem, fiscal)).id = My.Settings.idFiscal Then
                    .BackColor = Color.DarkSlateGray
                    .SelectionBackColor = Color.DarkSlateGray
                    fila.Cells(Me.colNombre.Name).ToolTipText = "Controladora Fiscal Predeterminada"
                Else
                    ' Other rows get dark gray (64,64,64), and (84,84,84) when selected.
                    .BackColor = ColorTranslator.FromOle(RGB(64, 64, 64))
                    .SelectionBackColor = ColorTranslator.FromOle(RGB(84, 84, 84))
                    fila.Cells(Me.colNombre.Name).ToolTipText = ""
                End If
            End With
        Next
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        ' Runs every Validating handler. Only the error handlers cancel, so missing name, number
        ' or point of sale blocks the save, while combo warnings do not.
        If ValidateChildren() Then
            'Guardar la Controladora Fiscal

            With Me.Cls.Fiscal
                .nombre = Me.txtNombre.Text
                .numero = Me.txtNumero.Text
                .pto_vta_id = Me.cbxPtoVta.SelectedValue
                .baja = Me.chkBaja.Checked
                .modelo = Me.cbxModelo.SelectedValue
                .marca = Me.cbxMarca.Text
                ' A speed left on "EMPTY" is saved as 9600.
                .baudios = IIf(Me.cbxVelocidad.SelectedItem = "EMPTY", 9600, Me.cbxVelocidad.SelectedItem)
                .puerto = Me.getPuertoSerieSeleccionado()
            End With

            Dim Resultado As Boolean = False
            ' The transaction opens before persisting, so a failure rolls back and leaves the form
            ' in edit mode.
            Me.Cls.IniciarTrn()
            Try
                Me.Cls.PersistirFiscal()
                Me.Cls.gettrn.Commit()
                Resultado = True
            Catch ex As Exception
                Me.Cls.gettrn.Rollback()
                MessageBox.Show("Ha ocurrido un error." + vbNewLine + vbNewLine + ex.Message)
            End Try

            If Resultado Then
                MessageBox.Show("Los datos se han guardado correctamente.", "Éxito")
                ClsEnumerados.Instancia.lst_Fiscal = Nothing
                ' After a successful save, Cancel returns to browse mode and the search reloads
                ' the list from Cls.
                Me.btnCancelar_Click(Nothing, Nothing)
                BuscarFiscales(Nothing, Nothing)
            End If


        End If

    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Clearing and then rerunning the selection logic puts the grid's current record back in
        ' Cls.Fiscal. Edits lived only in the controls, so CargarDatos discards them.
        Me.Cls.Fiscal = Nothing
        Me.dgvFiscal_SelectionChanged(Nothing, Nothing)
        Me.Habilitar(False)
    End Sub

    Private Sub cbxMarca_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxMarca.SelectedIndexChanged
        With Me.cbxModelo
            .ValueMember = "id"
            .DisplayMember = "modelo"
            ' Models are those of the chosen brand, matched case-insensitively, in id order.
            .DataSource = (From m As modelo_imp_fiscal In ClsEnumerados.Instancia.lstModelosImpresorasFiscales
                           Where m.marca = cbxMarca.Text
                       Order By m.id).ToList
        End With
    End Sub
    Private Sub cbxVerSoloPuertosDisponibles_CheckedChanged(sender As Object, e As EventArgs) Handles chkVerSoloPuertosDisponibles.CheckedChanged
        CargarCbxPuertoSerie()
    End Sub

    ''' <summary>
    ''' Stored rates are matched against the list. For example, baudios 19200 selects index 1, and
    ''' any unmatched rate selects index 0 (9600).
    ''' </summary>
    Private Sub CargarCbxVelocidad()
        Dim listaBaudios As New List(Of String)

        listaBaudios.Add(9600)
        listaBaudios.Add(19200)
        listaBaudios.Add(38400)
        listaBaudios.Add(57600)
        listaBaudios.Add(115200)

        cbxVelocidad.Items.Clear()
        cbxVelocidad.Items.AddRange(listaBaudios.ToArray())


        If (listaBaudios.Find(Function(x) x = Cls.Fiscal.baudios) IsNot Nothing) Then
            Me.cbxVelocidad.SelectedIndex = listaBaudios.FindIndex(Function(x) x = Cls.Fiscal.baudios)
        Else
            listaBaudios.Insert(0, "EMPTY")
            Me.cbxVelocidad.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' When checked, the list holds the port names the system reports. Otherwise it holds COM0 to
    ''' COM9. "EMPTY" always comes first. For example, puerto 3 in the fixed list selects index 4
    ''' (EMPTY, COM0, COM1, COM2, COM3), and a port missing from the list selects EMPTY.
    ''' </summary>
    Private Function CargarCbxPuertoSerie() As List(Of String)
        Dim listaPuertos As New List(Of String)
        If chkVerSoloPuertosDisponibles.CheckState = CheckState.Checked Then
            listaPuertos.AddRange(SerialPort.GetPortNames())
        Else
            Dim puerto As String = ""
            For numero As Integer = 0 To 9
                puerto = "COM"
                puerto += numero.ToString()
                listaPuertos.Add(puerto)
            Next
        End If

        listaPuertos.Insert(0, "EMPTY")

        cbxPuertoSerie.Items.Clear()
        cbxPuertoSerie.Items.AddRange(listaPuertos.ToArray())

        'Esto está chequeado para modelos que tienen salida a través de COMUNICACIÓN USB,
        'y que normalmente no tiene asociado un puerto
        If Cls.Fiscal.puerto > 0 AndAlso listaPuertos.Contains("COM" & Cls.Fiscal.puerto) Then
            cbxPuertoSerie.SelectedIndex = listaPuertos.IndexOf("COM" & Cls.Fiscal.puerto)

        Else
            cbxPuertoSerie.SelectedIndex = 0
        End If

        Return listaPuertos
    End Function


    ''' <summary>
    ''' Reverses the "COM" &amp; puerto format used by the port combo.
    ''' </summary>
    Private Function getPuertoSerieSeleccionado() As Integer
        Dim PuertoSerie As String = ""

        PuertoSerie = cbxPuertoSerie.SelectedItem

        Dim PuertoSerieNumerico As Integer = 0

        ' Reads what follows "COM": "COM12" gives 12, and "EMPTY" gives 0 because "TY" is not
        ' numeric.
        If PuertoSerie.Length > 3 AndAlso IsNumeric(PuertoSerie.Substring(3)) Then
            PuertoSerieNumerico = PuertoSerie.Substring(3)
        End If

        Return PuertoSerieNumerico
    End Function

    ''' <summary>
    ''' Only sets warnings and never cancels, so these fields can be saved empty.
    ''' </summary>
    Private Sub cbx_Validating(sender As Object, e As CancelEventArgs) Handles cbxModelo.Validating, cbxMarca.Validating, cbxVelocidad.Validating, cbxPuertoSerie.Validating
        Me.erpWarning.SetError(sender, Nothing)
        With CType(sender, ComboBox)
            If {"", "EMPTY", "NINGUNA", "NINGUNO"}.Contains(.Text) Then
                Me.erpWarning.SetError(sender, "Es necesario configurar este dato para que funcione la impresora fiscal.")
            End If
        End With

    End Sub

#End Region

End Class
