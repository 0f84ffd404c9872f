' Builds a screen for editing exchange rates of every currency except id 1, creating one label and
' one text box per currency at load time. Each text box keeps its currency object in Tag, and
' saving walks the panel's text boxes, writing each editable rate inside one transaction started
' on ClsCotiz. Only after a successful commit are the changed currencies and their dependents
' passed to ClsCuenta.ActualizarProductosSimpleCommerce, and then the form closes. Option Compare
' Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports modEntities
Imports modFunciones
Imports modEstilos

Public Class FrmMonedaHistorico

    Dim lista As List(Of moneda)
    Private clsM As New modEntities.ClsMain
    Private ClsCotiz As New ClsCotizacion

    Private ClsCuenta As New modCuentas.ClsCuenta

    Private cls As New moneda_historico
    Private DesHabilitarCtroles As Boolean

    Public Sub New(ClsVarSes As modEntities.ClsVariablesSesion)
        InitializeComponent()
        ' Both constructors store the given session in the shared instance, which Load then reads
        ' for styling and the icon.
        modEntities.ClsVariablesSesion.Instancia = ClsVarSes
    End Sub

    Public Sub New(DesHabilitar As Boolean, ClsVarSes As modEntities.ClsVariablesSesion)
        InitializeComponent()
        Me.DesHabilitarCtroles = DesHabilitar
        modEntities.ClsVariablesSesion.Instancia = ClsVarSes
    End Sub

    Private Sub FrmMonedaHistorico_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, modEntities.ClsVariablesSesion.Instancia)
        Me.Icon = FuncUtiles.Bytes2Icon(modEntities.ClsVariablesSesion.Instancia.Sucursal.pic_icon)
        CargarMonedas()

        ' Only the form's direct controls are disabled, but a disabled container also makes every
        ' control inside it unusable.
        If DesHabilitarCtroles = True Then
            Dim ctrl As Control
            For Each ctrl In Me.Controls
                ctrl.Enabled = False
            Next
        End If

    End Sub

    Friend WithEvents lblMoneda As Label
    Friend WithEvents txtCotizacion As TextBox
    Private Sub CargarMonedas()

        ' The list comes from the shared enumerations cache, with currency id 1 left out.
        lista = ClsEnumerados.Instancia.lst_Moneda.FindAll(Function(x) x.id <> 1).ToList

        Dim top As Integer = 25
        Dim cant As Integer = 60
        ' The parameter "CANTIDAD MONEDAS" caps the number of rows and defaults to 5. With 7
        ' currencies and a cap of 5, rows are built for indexes 1 to 5, and the loop exits at the
        ' sixth.
        Dim celda As Integer = CInt(modEntities.parametro.GetValor("CANTIDAD MONEDAS", 5, "Cantidad máxima de monedas a mostrar en la pantalla de cotizaciones"))
        For Each lstm In lista
            Dim index As Integer = lista.IndexOf(lstm) + 1
            If index > celda Then
                Exit For
            End If
            lblMoneda = New Label
            Dim controlLabel As Label = lblMoneda
            With controlLabel
                .AutoEllipsis = True
                .AutoSize = False
                .Parent = Me.pnlCotizaciones
                .Name = "lblMoneda" + lista.IndexOf(lstm).ToString.Trim
                .Text = lstm.nombre.Trim & "(" & lstm.simbolo.Trim & "):"
                ' The label fills the left half less 10 pixels, and the text box starts 10 pixels
                ' past the middle, leaving a 20-pixel gap.
                .Width = Me.gbxCotizaciones.Width / 2 - 10
                .Height = 27
                .TextAlign = ContentAlignment.MiddleRight
                .Top = top - 3
                .Left = 0
                .ForeColor = Me.ForeColor
                .Font = Me.Font
                pnlCotizaciones.Controls.Add(lblMoneda)
            End With

            txtCotizacion = New TextBox
            Dim controlTextBox As TextBox = txtCotizacion
            With controlTextBox
                .Parent = Me.pnlCotizaciones
                .Name = "txtCotizacion" + lista.IndexOf(lstm).ToString.Trim
                .Text = lstm.v_cotizacion.ToString
                .Tag = lstm
                .Width = 100
                .Height = 21
                .Top = top
                .Left = Me.gbxCotizaciones.Width / 2 + 10
                .ForeColor = Color.Black
                .Font = Me.Font
                ' A currency that depends on another is shown read-only, borderless and in white,
                ' and the save loop skips it.
                If lstm.moneda_depende_id > 0 Then
                    .ReadOnly = True
                    .BorderStyle = BorderStyle.None
                    .BackColor = Me.pnlCotizaciones.BackColor
                    .ForeColor = Color.White
                End If
                AddHandler .KeyPress, AddressOf txtCotizacion_KeyPress
                pnlCotizaciones.Controls.Add(txtCotizacion)
            End With
            ' Rows start at 25 and sit 35 pixels apart, so after three rows top is 130.
            top = top + 35
        Next
        ' The form grows by the final top value, for example 130 after three rows.
        Me.Height = Me.Height + top
        Me.CenterToScreen()
    End Sub

    Private Sub txtCotizacion_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' contDecimal returns a character that replaces the typed one, which filters what can be
        ' entered.
        e.KeyChar = FuncUtiles.contDecimal(sender, e.KeyChar, False, 2)
    End Sub

    Private Sub FrmMonedaHistorico_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click
        ' Nothing is saved unless validation of all child controls succeeds.
        If Me.ValidateChildren = True Then
            'Guardar
            Dim monedasCambiadao As New List(Of moneda)
            Dim guardado As Boolean = False
            ClsCotiz.IniciarTrn()
            Try
                For Each ctl In pnlCotizaciones.Controls
                    If ctl.GetType Is GetType(TextBox) Then
                        If CType(ctl, TextBox).ReadOnly = True Then
                            Continue For
                        End If
                        With ClsCotiz
                            .Moneda = ctl.Tag
                            ' A currency counts as changed when its text differs from its stored
                            ' rate, and its dependents are added with it. Every editable currency
                            ' is still persisted, changed or not.
                            If ctl.text <> .Moneda.cotizacion Then

                                monedasCambiadao.Add(ClsCotiz.Moneda)
                                monedasCambiadao.AddRange(ClsCotiz.Moneda.lstMonedaDepende)
                            End If
                            .Moneda.cotizacion = ctl.Text
                            .PersistirMoneda()
                        End With
                    End If
                Next
                ' The commit is reached only if every PersistirMoneda call succeeded. Any
                ' exception rolls back all writes, shows its message and leaves the form open.
                ClsCotiz.gettrn.Commit()
                guardado = True
            Catch ex As Exception
                ClsCotiz.gettrn.Rollback()
                MessageBox.Show(ex.Message)
            End Try

            If guardado Then

                ' The product update runs after the commit, outside the transaction.
                ClsCuenta.ActualizarProductosSimpleCommerce(monedasCambiadao)

                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnCerrar_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

End Class
