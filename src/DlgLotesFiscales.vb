' Lists fiscal lots in a date range, filters them by fiscal device and open status, and shows the
' lines of the selected lot. Cls is the state every handler shares: CargarLotes fills
' Cls.lstFiscalLote, FiltrarLotes binds a filtered copy to bgsLotes, and the grid selection writes
' the current row to Cls.FiscalLote, which every menu action then reads. Opening and closing go
' through Cls's transaction (IniciarTrn, PersistirLote, then Commit or Rollback). Printer calls go
' to ClsFiscalEPSONTICKET when the brand is EPSON_TICKET and to Cls.iFiscal otherwise. A closing
' date of 1900-01-01 00:00:00 marks a lot as open, and Option Compare Text makes the brand
' comparisons case-insensitive.
Option Compare Text

Imports modEntities
Imports modFiscal
Imports modFunciones

Public Class DlgLotesFiscales
    ''' <summary>
    ''' Holds the loaded lots, the current lot, the open transaction and the fiscal interface used
    ''' by every handler below.
    ''' </summary>
    Private Cls As New ClsFiscal
    Private bgsLotes As New BindingSource
    Private bgsLineas As New BindingSource

    ''' <summary>
    ''' When True, Load hides the lot total and line amount columns.
    ''' </summary>
    Private bloqTotales As Boolean = False

    Public Sub New()
        InitializeComponent()
        chkSoloAbiertos.Checked = False
    End Sub

    Public Sub New(ByVal checkSoloAbiertos As Boolean, Optional ByVal bloquearTotales As Boolean = False)
        InitializeComponent()
        chkSoloAbiertos.Checked = checkSoloAbiertos
        bloqTotales = bloquearTotales
    End Sub

    ''' <summary>
    ''' Replaces the session singleton before Load reads it for the style and the icon.
    ''' </summary>
    Public Sub New(ByVal ClsVarSes As ClsVariablesSesion)
        InitializeComponent()
        ClsVariablesSesion.Instancia = ClsVarSes
        chkSoloAbiertos.Checked = False
    End Sub

    Public Sub New(ByVal ClsVarSes As ClsVariablesSesion, checkSoloAbiertos As Boolean)
        InitializeComponent()
        ClsVariablesSesion.Instancia = ClsVarSes
        chkSoloAbiertos.Checked = checkSoloAbiertos
    End Sub


    Private Sub DlgLotesFiscales_Load(sender As Object, e As EventArgs) Handles Me.Load
        modEstilos.ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        Me.Icon = FuncUtiles.Bytes2Icon(ClsVariablesSesion.Instancia.Sucursal.pic_icon)

        ' Only the columns defined in the designer are shown.
        dgvLotes.AutoGenerateColumns = False
        dgvLineas.AutoGenerateColumns = False

        ' The first binding is to the full list, and FiltrarLotes replaces it with a filtered
        ' copy.
        bgsLotes.DataSource = Cls.lstFiscalLote
        dgvLotes.DataSource = bgsLotes
        dgvLineas.DataSource = bgsLineas

        dtpDesde.Value = Cls.get_FirstDay(Date.MinValue)
        dtpHasta.Value = ClsMain.FechaHoy

        If bloqTotales Then
            colTotal.Visible = False
            colLinImporte.Visible = False
        Else
            colTotal.Visible = True
            colLinImporte.Visible = True
        End If

        ' FiltrarLotes compares SelectedValue against fiscal_id and treats a value of 0 as no
        ' device filter.
        With cbxFiscales
            .ValueMember = "id"
            .DisplayMember = "nombre"
            .DataSource = Cls.getFiscales
        End With

        ' Loads and filters the lots once, so the grid is filled when the dialog opens.
        btnBuscar_Click(Nothing, Nothing)
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        ' Reloads the lots for the chosen dates, then applies the open-only and device filters
        ' again.
        Cls.CargarLotes(dtpDesde.Value, dtpHasta.Value)
        FiltrarLotes()
    End Sub

    Private Sub dgvLotes_SelectionChanged(sender As Object, e As EventArgs) Handles dgvLotes.SelectionChanged
        ' Position is -1 when the filtered list is empty, so the range check keeps Item from being
        ' read out of bounds.
        If bgsLotes.Position > -1 AndAlso bgsLotes.Position < bgsLotes.Count Then
            Cls.FiscalLote = bgsLotes.Item(bgsLotes.Position)

            bgsLineas.DataSource = Cls.FiscalLote.lst_FiscalLoteLinea
            bgsLineas.ResetBindings(False)
            dgvLineas.DataSource = bgsLineas
        Else
            ' With no current lot, the context menu leaves every action disabled.
            Cls.FiscalLote = Nothing
            bgsLineas.DataSource = Nothing
            dgvLineas.DataSource = bgsLineas
        End If
    End Sub

    ''' <summary>
    ''' Every item starts disabled and is switched on only for the current lot's state and printer
    ''' availability, so nothing stays enabled from a lot selected earlier.
    ''' </summary>
    Private Sub cmsLote_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsLote.Opening
        For Each m In cmsLote.Items
            m.Enabled = False
        Next

        btnOpcionesAvanzadas.Enabled = True
        For Each m In btnOpcionesAvanzadas.DropDownItems
            m.Enabled = False
        Next

        If Cls.FiscalLote Is Nothing Then Exit Sub

        ' Closing only in the system needs no printer, just an open lot.
        If Cls.FiscalLote.fecha_cierre = "1900-01-01 00:00:00" Then
            btnCerrarLoteSoloSistema.Enabled = True
        End If

        ' TieneFiscal queries the device each time the menu opens.
        If TieneFiscal() Then
            'acciones del lote
            If Cls.FiscalLote.fecha_cierre = "1900-01-01 00:00:00" Then ' Sólo si está abierto
                btnCerrarLote.Enabled = True
            End If

            'acciones de fiscal
            ReporteZToolStripMenuItem.Enabled = True
            btnCierreX.Enabled = True
            btnCerrarLoteSoloFiscal.Enabled = True
            CancelaDocumentoToolStripMenuItem.Enabled = True

            CancelaDocumentoToolStripMenuItem.Visible = True
        Else
            ' The cancel option is hidden rather than just disabled when no printer answers.
            CancelaDocumentoToolStripMenuItem.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the lot's fiscal is flagged vEsFiscal and the printer answers.
    ''' EPSON_TICKET is probed through its own class, and every other brand through Cls.iFiscal.
    ''' </summary>
    Private Function TieneFiscal() As Boolean

        If Cls.FiscalLote.Fiscal.vEsFiscal Then
            If Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal.marca = "EPSON_TICKET" Then
                Dim ClsFiscalTK As New ClsFiscalEPSONTICKET(Cls.FiscalLote.Fiscal.Pto_vta)
                If ClsFiscalTK.ControlarSiTieneFiscal Then Return True
            ElseIf Cls.iFiscal.ControlarSiTieneFiscal(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal) Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' A full close checks that the lot number matches the printer, asks for confirmation, then
    ''' saves the closing date and sends the Z close inside one transaction.
    ''' </summary>
    Private Sub btnCerrarLote_Click(sender As Object, e As EventArgs) Handles btnCerrarLote.Click
        With Cls.FiscalLote
            If Cls.FiscalLote.Fiscal.vEsFiscal Then
                If Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal.marca = "EPSON_TICKET" Then
                    Dim ClsFiscalTK As New ClsFiscalEPSONTICKET(Cls.FiscalLote.Fiscal.Pto_vta)
                    If ClsFiscalTK.ControlarSiTieneFiscal() Then
                        ' Example: if the printer's last lot is 41, only lot 42 can be closed. Any
                        ' other number shows both values and stops before anything is written.
                        If Not ClsFiscalTK.BuscarUltimoNroGenerado("", "LOTE") + 1 = .nro_lote Then
                            MessageBox.Show("El ultimo numero de lote en la Fiscal es el " & ClsFiscalTK.BuscarUltimoNroGenerado("", "LOTE") + 1 _
                            & " el que esta intentado cerrar es el " & .nro_lote, "No Coincide el Nro del sistema con la impresora", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                ElseIf Cls.iFiscal.ControlarSiTieneFiscal(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal) Then
                    ' Same check as above, against the last Z close reported by Cls.iFiscal.
                    If Not Cls.iFiscal.getUltimoCierreZ + 1 = .nro_lote Then

                        MessageBox.Show("El ultimo numero de lote en la Fiscal es el " & Cls.iFiscal.getUltimoCierreZ + 1 _
                            & " el que esta intentado cerrar es el " & .nro_lote, "No Coincide el Nro del sistema con la impresora", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If
            'Continua...
            If MessageBox.Show("¿Está seguro de que quiere cerrar el lote Nro " & .nro_lote & "?", "Cerrar Lote", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                ' The closing date is set on the object before PersistirLote so that it is the
                ' value saved.
                .fecha_cierre = ClsMain.FechaHora

                Dim bCheck As Boolean = False
                Cls.IniciarTrn()
                Try
                    ' Saving comes before the printer's CierreZ, and both run inside the
                    ' transaction. If CierreZ throws, the write is rolled back and fecha_cierre
                    ' goes back to the open marker.
                    Cls.PersistirLote(Nothing, Nothing)

                    If Cls.FiscalLote.Fiscal.vEsFiscal Then
                        If Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal.marca = "EPSON_TICKET" Then
                            Dim ClsFiscalTK As New ClsFiscalEPSONTICKET(Cls.FiscalLote.Fiscal.Pto_vta)
                            ClsFiscalTK.CierreZ()
                        Else
                            Cls.iFiscal.CierreZ(Cls.FiscalLote.Fiscal)
                        End If

                    End If

                    Cls.gettrn.Commit()
                    bCheck = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()

                    .fecha_cierre = CDate("1900-01-01 00:00:00")
                    MessageBox.Show("Ha ocurrido un error al intentar cerrar el lote." & vbCrLf & vbCrLf & ex.Message)
                End Try

                ' Clearing LotesAbiertos and lst_Fiscal makes them load again on next use.
                ' FiltrarLotes then runs on the in-memory list, where this lot now has a closing
                ' date.
                If bCheck Then
                    MessageBox.Show("Se ha cerrado el lote.")
                    Cls.FiscalLote.Fiscal.LotesAbiertos = Nothing
                    ClsEnumerados.Instancia.lst_Fiscal = Nothing
                    FiltrarLotes()
                End If
            End If

        End With
    End Sub

    Private Sub CerrarLoteSoloSistemaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrarLoteSoloSistema.Click

        ' The close runs only if the permission check passes for the session user.
        If modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "CERRAR LOTE FISCAL SOLO SISTEMA", True, "", "Creado dinamicamente, agregar descripcion") Then
            With Cls.FiscalLote
                ' Lots that are already closed are ignored without a message.
                If .fecha_cierre = "1900-01-01 00:00:00" Then
                    If MessageBox.Show("¿Está seguro de que quiere cerrar el lote Nro " & .nro_lote & ", solo en el sistema?" & vbCrLf & "No se enviara la señal a la impresora fiscal ", "Cerrar Lote", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        .fecha_cierre = ClsMain.FechaHora

                        Dim bCheck As Boolean = False
                        Cls.IniciarTrn()
                        Try
                            ' Only the database changes here, and no printer command is sent.
                            Cls.PersistirLote(Nothing, Nothing)

                            Cls.gettrn.Commit()
                            bCheck = True
                        Catch ex As Exception
                            Cls.gettrn.Rollback()

                            .fecha_cierre = CDate("1900-01-01 00:00:00")
                            MessageBox.Show("Ha ocurrido un error al intentar cerrar el lote." & vbCrLf & vbCrLf & ex.Message)
                        End Try

                        If bCheck Then
                            MessageBox.Show("Se ha cerrado el lote solo del sistema.")
                            Cls.FiscalLote.Fiscal.LotesAbiertos = Nothing
                            ClsEnumerados.Instancia.lst_Fiscal = Nothing
                            FiltrarLotes()
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sends a Z close to the printer with no transaction and no database write, so the lot stays
    ''' open in the system. The number shown to the user is the printer's last Z plus one, not the
    ''' lot's nro_lote.
    ''' </summary>
    Private Sub CerrarLoteSoloFiscalToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrarLoteSoloFiscal.Click
        If modPermisos.ClsPermisos.EstaAutorizadoPara(ClsVariablesSesion.Instancia.Usuario, "CERRAR LOTE FISCAL SOLO IMPRESORA", True, "", "Creado dinamicamente, agregar descripcion") Then
            With Cls.FiscalLote
                If Cls.FiscalLote.Fiscal.vEsFiscal AndAlso Cls.iFiscal.ControlarSiTieneFiscal(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal) Then
                    If MessageBox.Show("¿Está seguro de que quiere cerrar el lote Nro " & Cls.iFiscal.getUltimoCierreZ + 1 & ", solo en la impresora?" & vbCrLf & "No se guardaran los datos en el sistema", "Cerrar Lote", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                        Dim bCheck As Boolean = False

                        Try
                            ' A failure here only shows the error, and there is nothing to roll
                            ' back.
                            Cls.iFiscal.CierreZ(Cls.FiscalLote.Fiscal)
                            bCheck = True
                        Catch ex As Exception
                            MessageBox.Show("Ha ocurrido un error al intentar cerrar el lote." & vbCrLf & vbCrLf & ex.Message)
                        End Try

                        If bCheck Then
                            MessageBox.Show("Se ha cerrado el lote solo impresora fiscal.")
                            Cls.FiscalLote.Fiscal.LotesAbiertos = Nothing
                            ClsEnumerados.Instancia.lst_Fiscal = Nothing
                            FiltrarLotes()
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub cbxFiscales_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxFiscales.SelectedIndexChanged
        ' SelectedItem is Nothing while the combo is empty or being bound, so no filtering happens
        ' then.
        If cbxFiscales.SelectedItem IsNot Nothing Then FiltrarLotes()
    End Sub

    Private Sub chkSoloAbiertos_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoloAbiertos.CheckedChanged
        FiltrarLotes()
    End Sub

    ''' <summary>
    ''' Filters the in-memory list only and does not query again; btnBuscar_Click handles reloading.
    ''' </summary>
    Private Sub FiltrarLotes()

        ' A lot is kept when (the open-only box is off or the lot is open) and (device 0 is
        ' selected or the fiscal_id matches). Example: with the box checked and device 3 selected,
        ' a closed lot of device 3 fails the first test and is left out. ToList binds a snapshot,
        ' so changes to lstFiscalLote show only after this runs again.
        bgsLotes.DataSource = (From l As fiscal_lote In Cls.lstFiscalLote Where (Not chkSoloAbiertos.Checked Or l.fecha_cierre = CDate("1900-01-01 00:00:00")) And (cbxFiscales.SelectedValue = 0 Or l.fiscal_id = cbxFiscales.SelectedValue) Select l).ToList

        bgsLotes.ResetBindings(False)
    End Sub

    Private Sub btnAbrirLote_Click(sender As Object, e As EventArgs) Handles btnAbrirLote.Click
        ' Passing Nothing opens the form for a new lot, and the result comes back in its Tag.
        Dim DlgLote As New FrmLoteFiscal(CType(Nothing, fiscal_lote))

        If DlgLote.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' This overwrites the current lot. The early exit and the error path call
            ' dgvLotes_SelectionChanged to set it back to the selected grid row.
            Cls.FiscalLote = DlgLote.Tag

            With Cls.FiscalLote
                ' Only one open lot is allowed per fiscal device.
                If .Fiscal.LotesAbiertos.Count > 0 Then
                    MessageBox.Show("Ya existe un lote abierto para la controladora fiscal indicada.")
                    dgvLotes_SelectionChanged(Nothing, Nothing)
                    Exit Sub
                End If

                ' The opening date, row state and user are filled in here before saving.
                .fecha_apertura = ClsMain.FechaHora
                .EstadoFila = "N"c
                .usuario_id = ClsVariablesSesion.Instancia.Usuario.id

                Dim bCheck As Boolean = False

                Cls.IniciarTrn()
                Try
                    Cls.PersistirLote(Nothing, Nothing)

                    Cls.gettrn.Commit()
                    bCheck = True
                Catch ex As Exception
                    Cls.gettrn.Rollback()

                    MessageBox.Show("Ha ocurrido un error." & vbCrLf & ex.Message)
                    dgvLotes_SelectionChanged(Nothing, Nothing)
                End Try

                If bCheck Then
                    ' On success, the lots are loaded again from the chosen dates so the new lot
                    ' appears.
                    btnBuscar_Click(Nothing, Nothing)
                End If
            End With
        End If
    End Sub

    Private Sub ReporteZToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteZToolStripMenuItem.Click
        If Cls.FiscalLote.Fiscal.vEsFiscal AndAlso Cls.iFiscal.ControlarSiTieneFiscal(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal) Then
            ' Passes the lot's own number as both ends of the range, so the report covers just
            ' this lot.
            Cls.iFiscal.ReporteZCierreZ(Cls.FiscalLote.Fiscal, Cls.FiscalLote.nro_lote, Cls.FiscalLote.nro_lote, "F")
        End If
    End Sub

    Private Sub CancelaDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelaDocumentoToolStripMenuItem.Click

        ' The EPSON_TICKET branch calls Cancela directly. Other brands require vEsFiscal and a
        ' responding printer first.
        If Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal.marca = "EPSON_TICKET" Then
            Dim ClsFiscalTK As New ClsFiscalEPSONTICKET(Cls.FiscalLote.Fiscal.Pto_vta)
            ClsFiscalTK.Cancela()
        Else

            If Cls.FiscalLote.Fiscal.vEsFiscal AndAlso Cls.iFiscal.ControlarSiTieneFiscal(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal) Then
                Cls.iFiscal.Cancela(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal)
            End If
        End If

    End Sub

    Private Sub CierreXToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles btnCierreX.Click
        ' Sends an X close through Cls.iFiscal only when the lot's fiscal is flagged and the
        ' printer answers, and it changes no lot data.
        If Cls.FiscalLote.Fiscal.vEsFiscal AndAlso Cls.iFiscal.ControlarSiTieneFiscal(Cls.FiscalLote.Fiscal.Pto_vta.PtoVtaFiscal) Then
            Cls.iFiscal.CierreX(Cls.FiscalLote.Fiscal)
        End If
    End Sub

End Class
