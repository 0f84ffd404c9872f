' Turns an existing receipt into a reconciled one under a new point of sale, type and number. The
' constructor stores the session and receipt, keeps the old number and marks the receipt
' reconciled. Load then fills the point-of-sale and type lists. Each change of point or type goes
' through BuscarNumeroFc, which writes the choice into the receipt and shows the next number.
' Accept builds the final number, rejects one that already exists, and reconciles and fiscally
' prints inside one transaction. Option Compare Text makes string comparisons such as cbxTipo.Text
' = "T" case-insensitive.
Option Compare Text
Imports modEntities
Imports modComunicacion
Imports modFunciones
Public Class FrmConciliarReciboPrueba
    Private Cls As New ClsCobranzas
    Private nroReciboOriginal As String
    Private bCambiandoPtoVta As Boolean

    Sub New(ByVal variableSesion As ClsVariablesSesion, ByVal recibo As recibo)
        InitializeComponent()
        ' Replaces the shared session instance, so everything in this form that reads
        ' ClsVariablesSesion.Instancia uses the caller's session.
        ClsVariablesSesion.Instancia = variableSesion
        Cls.Recibo = recibo
        nroReciboOriginal = recibo.nro_recibo
        ' This must be set before Load, which uses the flag to keep only reconciled points of sale
        ' and to enable cbxTipo.
        Cls.Recibo.conciliado = True
    End Sub

    Private Sub FrmConciliarPrueba_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim estilo As New modEstilos.ClsEstilo(Nothing)
        estilo.AplicarEstilo(Me, False)

        dtpFechaRecibo.Value = Cls.Recibo.fechahora
        dtpFechaRecibo.Enabled = False

        ' A numeric value goes through CBool, so "0" gives False and "1" gives True. Anything
        ' non-numeric, including empty, gives Nothing.
        Dim imprimeFiscal As String = parametro.GetValor("RECIBO IMP FISCAL", 0, "Indica si los recibos se imprimen por la impresora Fiscal. 1 (SI), 0 (NO), Vacio (AMBOS)")
        Dim bImprimeFiscal As Boolean?
        If IsNumeric(imprimeFiscal) Then
            bImprimeFiscal = CBool(imprimeFiscal)
        Else
            bImprimeFiscal = Nothing
        End If

        With cbxPtoVta
            .ValueMember = "id"
            .DisplayMember = "vNro"

            Dim lstPtovta As New List(Of pto_vta)

            ' A valid cash register with id > 0 supplies its own points of sale. Otherwise the
            ' branch's points are used, and web-service points are also dropped.
            If ClsVariablesSesion.Instancia.Usuario.CajaValida(False) AndAlso ClsVariablesSesion.Instancia.CajaOperacion.id > 0 Then
                lstPtovta = (From cpv In ClsVariablesSesion.Instancia.CajaOperacion.Caja.lstCajaPtoVta
                             Where cpv.Pto_vta.conciliado = Cls.Recibo.conciliado AndAlso
                                   (bImprimeFiscal.GetValueOrDefault(True) OrElse Not cpv.Pto_vta.vEsFiscal)
                             Select cpv.Pto_vta).ToList
            Else
                lstPtovta = (From pt In ClsEnumerados.Instancia.lstPtoVtaSucursal
                             Where pt.conciliado = Cls.Recibo.conciliado AndAlso
                                   (bImprimeFiscal.GetValueOrDefault(True) OrElse Not pt.vEsFiscal) AndAlso
                                   Not pt.v_FEWebService).ToList
            End If
            .DataSource = lstPtovta
            If lstPtovta.Count = 0 Then
                MessageBox.Show("No hay puntos de venta disponibles para registrar el recibo. Consulte para que se le asignen los puntos de venta.", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Close does not end this method, so the rest of the setup below still runs.
                Me.Close()
            End If

            ' With exactly one point there is nothing to choose, so the combo is locked.
            If .DataSource.Count = 1 Then
                .Enabled = False
            End If

        End With

        With cbxTipo
            ' Binding the list and setting Text can raise SelectedIndexChanged, which fills
            ' txtNroRecibo through BuscarNumeroFc.
            .DataSource = ClsEnumerados.Instancia.lst_Recibo_Tipo
            .Text = "X"
            .Enabled = Cls.Recibo.conciliado
        End With

    End Sub

    Private Sub cbxTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxTipo.SelectedIndexChanged
        BuscarNumeroFc()
    End Sub

    Private Sub cbxPtoVta_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxPtoVta.SelectedValueChanged
        If cbxPtoVta.SelectedItem IsNot Nothing Then
            Dim pto_vta As pto_vta = CType(cbxPtoVta.SelectedItem, pto_vta)
            ' Changing SelectedIndex re-raises this event, so the neighbouring point is checked
            ' and numbered in turn. Exit Sub skips a second lookup. A single point, or a neighbour
            ' that fails too, stays selected and unnumbered.
            If pto_vta.vEsFiscal AndAlso pto_vta.PtoVtaFiscal.pto_vta_id > 0 Then
                If Not Cls.iFiscal.ControlarSiTieneFiscal(pto_vta.PtoVtaFiscal) Then
                    MessageBox.Show("No puedo establecer la comunicacion con la impresora Fiscal", "Error Comunicacion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If cbxPtoVta.Items.Count > 1 AndAlso Not bCambiandoPtoVta Then
                        bCambiandoPtoVta = True
                        If cbxPtoVta.SelectedIndex = 0 Then
                            cbxPtoVta.SelectedIndex += 1
                        Else
                            cbxPtoVta.SelectedIndex -= 1
                        End If
                        bCambiandoPtoVta = False
                    End If
                    Exit Sub
                Else
                    ' When the fiscal printer answers and type T is selected, selection moves to
                    ' the neighbouring type. That change re-raises cbxTipo's event and renumbers.
                    If cbxTipo.Text = "T" And cbxTipo.Items.Count > 1 Then
                        If cbxTipo.SelectedIndex = 0 Then
                            cbxTipo.SelectedIndex += 1
                        Else
                            cbxTipo.SelectedIndex -= 1
                        End If
                    End If
                End If
            End If
        End If
        BuscarNumeroFc()
    End Sub

    ''' <summary>
    ''' The type and point are written into the receipt first because ReturnLastNro works from
    ''' Cls.Recibo. The result is formatted by CerosAIzq with width 8.
    ''' </summary>
    Private Sub BuscarNumeroFc()
        Cls.Recibo.tipo = cbxTipo.Text
        Cls.Recibo.pto_vta_id = cbxPtoVta.SelectedValue
        txtNroRecibo.Text = CerosAIzq(Cls.ReturnLastNro, 8, CStr(0), True)
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' The provisional number is taken from the copy made at construction because nro_recibo
        ' is overwritten below and ConciliarRecibo needs the old one.
        Dim newReciboConciliado As String = nroReciboOriginal

        If MessageBox.Show(ClsVariablesSesion.Instancia.Usuario.Entidad.nombre & " estas seguro que deseas conciliar el Recibo Nro: " & newReciboConciliado & " al Recibo Nro.: " & cbxPtoVta.Text & "-" & txtNroRecibo.Text & "?",
               "Conciliación",
               MessageBoxButtons.YesNo,
               MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            With Cls.Recibo
                ' The number is rebuilt from the point's display text, a hyphen and the typed
                ' number, so a user edit to txtNroRecibo is kept.
                .nro_recibo = cbxPtoVta.Text & "-" & CerosAIzq(CInt(txtNroRecibo.Text), 8, CInt(0), True)
                .tipo = cbxTipo.Text
                .pto_vta_id = cbxPtoVta.SelectedValue

                ' If the number is taken, the type handler recomputes the next free number and the
                ' user must press Accept again.
                If .isExist Then
                    MessageBox.Show("Atención, el numero de recibo " & .nro_recibo & " ya existe, se actualizara el numero al siguiente disponible", "Atencion", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cbxTipo_SelectedIndexChanged(Nothing, Nothing)
                    Exit Sub
                End If

                ' The transaction opens before reconciling. It commits only after fiscal printing,
                ' so an exception in either step rolls back both and leaves the form open.
                Cls.IniciarTrn()
                Try
                    Cls.ConciliarRecibo(newReciboConciliado)

                    'Grabo la impresora Fiscal
                    If Cls.Recibo.PtoVta.vEsFiscal Then
                        ' The printer is checked again here. If it does not answer, the
                        ' reconciliation still commits without a fiscal print.
                        If Cls.iFiscal.ControlarSiTieneFiscal(Cls.Recibo.PtoVta.PtoVtaFiscal) Then
                            Cls.iFiscal.ReciboOficial(Cls.Recibo)
                        End If
                    End If
                    Cls.gettrn.Commit()
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Catch ex As Exception
                    Cls.gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error al intentar guardar los datos." & vbNewLine & ex.Message, "Error al Guardar", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End With
        End If
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Setting DialogResult lets the caller tell a cancel apart from the OK set after a
        ' successful commit.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
