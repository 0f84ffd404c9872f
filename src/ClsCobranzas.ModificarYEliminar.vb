' Deletes, recolors, renumbers and edits the receipt held in Recibo, and saves or loads a PDF
' rendering of it. Each change first writes a log row, then calls the entities' Insert, Update or
' Delete on the connection and transaction from getConn and gettrn. EliminarRecibo, CambioColor
' and ReAsiento never open, commit or roll back a transaction, so the caller must do that. The
' dialog-driven editors and SubirPDFRecibo open one with IniciarTrn and commit or roll it back
' themselves. Header edits go through PersistirEncabezadoRecibo, and CambioColor rebuilds the
' journal through ReAsiento.
Imports MySql.Data.MySqlClient
Imports modEntities
Imports modFunciones
Imports modFunciones.FuncUtiles
Imports modPermisos
Imports modImagenes
Partial Public Class ClsCobranzas
    Inherits modEntities.ClsMain

    Public Sub EliminarRecibo()

        Dim reciboAEliminar = Recibo

        ' The description is built before any row is removed, so the log keeps the receipt's
        ' number, date, client and total.
        descripcionLog = "ELIMINACION RECIBO " & reciboAEliminar.nro_recibo & ". Fecha: " & reciboAEliminar.fechahora & ". Cliente: " & reciboAEliminar.Cliente.AyN & ". Importe: $" & reciboAEliminar.v_total

        Dim l = New log("ELIMINACION RECIBO", "recibo", reciboAEliminar.id, descripcionLog)
        l.Insert(getConn, gettrn)
        ' For each payment, every kind of child record is removed before the payment row itself at
        ' the end of the loop.
        For Each _pago In reciboAEliminar.lst_Pago

            For Each pt In _pago.PagoTarjeta.lst_MovimientoComprobante
                pt.Delete(getConn, gettrn)
            Next
            _pago.PagoTarjeta.Delete(getConn, gettrn)
            _pago.PagoCtaCte.Delete(getConn, gettrn)

            _pago.ChequeMovimiento.Delete(getConn, gettrn)
            ' The cheque goes only when, after this movement's delete, it has no movements left,
            ' so a cheque still used elsewhere is kept.
            If _pago.ChequeMovimiento.Cheque.lstChequeMovimiento.Count = 0 Then
                _pago.ChequeMovimiento.Cheque.Delete(getConn, gettrn)
            End If

            For Each pv As pago_vale_linea In _pago.PagoVale.lstPagoValeLinea
                pv.Delete(getConn, gettrn)
            Next

            ' An account payment is touched only when it was stored (id > 0). If it also points to
            ' a supplier payment order, that order is removed through ClsLiquidacionProv.
            If _pago.PagoCuenta.id > 0 Then
                _pago.PagoCuenta.Delete(getConn, gettrn)
                If _pago.PagoCuenta.orden_pago_id > 0 Then
                    Dim liquidacionProv As New ClsLiquidacionProv()
                    liquidacionProv.EliminarOrdenPagoProv(_pago.PagoCuenta.OrdenPago)
                End If
            End If
            _pago.PagoVale.Delete(getConn, gettrn)

            _pago.PagoRetencion.Delete(getConn, gettrn)

            _pago.Delete(getConn, gettrn)

        Next

        ' Journal entries of both the normal and the annulment process are deleted here. The
        ' annulment process row itself is deleted below only when the receipt is annulled.
        For Each libroDiario In reciboAEliminar.Proceso.lst_libro_diario
            libroDiario.Delete(getConn, gettrn)
        Next

        For Each libroDiario In reciboAEliminar.ProcesoAnulado.lst_libro_diario
            libroDiario.Delete(getConn, gettrn)
        Next

        'SI ES DESDE UNA ORDEN
        Dim vOrden As modEntities.orden = modEntities.orden.FillListByRecibo(reciboAEliminar.id, getConn).FirstOrDefault()
        If vOrden IsNot Nothing Then
            vOrden.recibo_id = 0
            vOrden.Update(getConn, gettrn)
        End If

        For Each _ReciboLinea In reciboAEliminar.lst_ReciboLinea
            _ReciboLinea.Delete(getConn, gettrn)
        Next


        'Desasocia el proceso de devengamiento
        If reciboAEliminar.DevengamientoProceso IsNot Nothing AndAlso reciboAEliminar.DevengamientoProceso.proceso_id > 0 Then
            Dim lstComDev = New List(Of comision_devengada)
            lstComDev = comision_devengada.FillListByProceso(reciboAEliminar.proceso_id, getConn)

            If lstComDev IsNot Nothing AndAlso lstComDev.Any() Then
                Dim pcd = lstComDev.First
                Dim opEliminar As New orden_pago
                opEliminar.FillByProceso(pcd.devengado_proceso_id, getConn)

                Dim nop As String = opEliminar.nro_orden & " - Fecha: " & Format(opEliminar.fechahora, "dd-MM-yyyy")
                Dim prov As String = ""
                If opEliminar IsNot Nothing AndAlso opEliminar.id <> 0 Then
                    Dim elProveedor As New proveedor
                    elProveedor.FillByproveedor(opEliminar.proveedor_id, getConn)
                    If elProveedor IsNot Nothing Then
                        prov = elProveedor.razon_social
                    End If
                    Dim msg = String.Format("Este proceso está asociado a la Orden de Pago Nro. {0}, por comisiones del proveedor '{1}'. Debe eliminar primero dicha Orden de Pago para continuar.", nop, prov)
                    Throw New Exception(msg)
                End If
            End If

            reciboAEliminar.DevengamientoProceso.Delete(getConn, gettrn)
            ' The parent accrual is deleted only when none of its accrual processes remain.
            If Not reciboAEliminar.DevengamientoProceso.Devengamiento.lst_DevengamientoProceso.Any() Then
                reciboAEliminar.DevengamientoProceso.Devengamiento.Delete(getConn, gettrn)
            End If
        End If


        reciboAEliminar.Delete(getConn, gettrn)


        reciboAEliminar.Comunicacion_linea.Delete(getConn, gettrn)
        reciboAEliminar.Comunicacion_linea.Comunicacion.lst_ComunicacionLinea = Nothing 'para que debuelva todas las comunicaciones_linea
        ' The communication header is deleted only when it has no lines left.
        If reciboAEliminar.Comunicacion_linea.Comunicacion.lst_ComunicacionLinea.Count = 0 Then
            reciboAEliminar.Comunicacion_linea.Comunicacion.Delete(getConn, gettrn)
        End If


        reciboAEliminar.Proceso.Delete(getConn, gettrn)
        If reciboAEliminar.anulado > 0 Then
            reciboAEliminar.ProcesoAnulado.Delete(getConn, gettrn)
        End If

    End Sub

    Public Sub CambioColor(Color As Boolean)

        Dim reciboACambiar = Recibo

        descripcionLog = "CAMBIO COLOR RECIBO " & reciboACambiar.nro_recibo & ". Fecha: " & reciboACambiar.fechahora & ". Cliente: " & reciboACambiar.Cliente.AyN _
            & ". Importe: $" & reciboACambiar.v_total

        Dim l = New log("CAMBIO COLOR RECIBO", "recibo", reciboACambiar.id, descripcionLog)
        l.Insert(getConn, gettrn)

        reciboACambiar.conciliado = Color
        ' The branch must have a point of sale whose mIdColor equals the chosen value; that sale
        ' point's id is taken.
        reciboACambiar.pto_vta_id = reciboACambiar.Sucursal.lst_pto_vta.Find(Function(pv) pv.mIdColor = Color).id

        'SI CAMBIA COLOR LE DA EL NUEVO NUMERO
        reciboACambiar.nro_recibo = reciboACambiar.PtoVta.vNro & "-" & (CerosAIzq(ReturnLastNro(), 8, "0", True))

        reciboACambiar.Update(getConn, gettrn)


        ' With the number and sale point changed, the journal entries are rebuilt.
        ReAsiento()
    End Sub

    Public Sub ReAsiento()

        Dim reciboAReasentar = Recibo

        ' Each cheque movement's link to its journal entry is cleared and saved before that entry
        ' is deleted, so the movement keeps no reference to a removed row.
        For Each _libroDiario In reciboAReasentar.Proceso.lst_libro_diario
            _libroDiario.ChequeMovimiento.libro_diario_id = 0
            _libroDiario.ChequeMovimiento.Update(getConn, gettrn)
            _libroDiario.Delete(getConn, gettrn)
        Next

        Dim lstMoneda As List(Of moneda)
        lstMoneda = New List(Of moneda)

        ' Currency 1 is always included, plus each payment's and each line's currency. Example:
        ' payments in 1 and 2 and a line in 1 give [1,1,2,1].
        lstMoneda.Add(New moneda(1))
        lstMoneda.AddRange(reciboAReasentar.lst_Pago.Select(Function(p) p.Forma_pago.Moneda).ToList)

        lstMoneda.AddRange(reciboAReasentar.lst_ReciboLinea.Select(Function(l) l.Moneda).ToList)


        'cargo los libros diarios temporales
        For Each rl In reciboAReasentar.lst_ReciboLinea
            ' Each line gets the invoice journal entry whose id equals the line's
            ' tipo_comprobante_id. This is set before the currency loop, so it is in place when
            ' PagoContable runs.
            rl.libro_diario_tmp = rl.Factura.Proceso.lst_libro_diario.Find(Function(x) x.id = rl.tipo_comprobante_id)
        Next

        ' Grouping by id keeps the first currency of each group, so [1,1,2,1] makes two
        ' PagoContable calls, for 1 and 2.
        For Each _Moneda In (From mo In lstMoneda Group By mo.id Into Group Select Group.First).ToList()


            PagoContable(_Moneda)

        Next
    End Sub

    ''' <summary>
    ''' Modifica el nro de Recibo (POr ahora solamente el nro_recibo
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ModificarNroRecibo() As Boolean
        ' The entered number comes back in the form's Tag and is accepted only if ReciboNroValido
        ' passes.
        Dim frm = ClsPermisos.loadForm(New FrmIngresar("Indique el Nro de Recibo:", "Nro de Recibo", Recibo.nro_recibo, "S"c, 0D, True, True), True)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            If ReciboNroValido(frm.Tag) Then

                Dim reciboAModificar = Recibo

                Dim XRecNro As String = reciboAModificar.nro_recibo
                Dim XReciboNro As String = frm.Tag


                ' The first four characters are the sale point code. Old 0001-00054687 and new
                ' 0003-00000010 give 0001 and 0003; both must exist in lstPtoVtaSucursal.
                Dim Dpto_codArchi As String = Left(reciboAModificar.nro_recibo, 4)
                Dim Dpto_codIngre As String = Left(XReciboNro, 4)

                Dim pdActual = modEntities.ClsEnumerados.Instancia.lstPtoVtaSucursal.Find(Function(Pdv) Pdv.vNro = Dpto_codArchi)
                Dim pdModif = modEntities.ClsEnumerados.Instancia.lstPtoVtaSucursal.Find(Function(Pdv) Pdv.vNro = Dpto_codIngre)

                If (pdModif IsNot Nothing And pdActual IsNot Nothing) Then
                    ' A clone with the new number and sale point is checked with isExist, so
                    ' Recibo is changed only when no other receipt uses that number.
                    Dim ReciboComprobar = Recibo.Clone
                    ReciboComprobar.nro_recibo = frm.Tag
                    ReciboComprobar.pto_vta_id = pdModif.id
                    If ReciboComprobar.isExist() Then
                        MessageBox.Show("No puede utilizar el numero " & ReciboComprobar.nro_recibo & " porque ya existe un recibo con ese número", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False

                    Else

                        reciboAModificar.nro_recibo = XReciboNro

                        reciboAModificar.pto_vta_id = pdModif.id


                        Dim okTransaccion As Boolean = False
                        IniciarTrn()

                        Try
                            ' The header is saved first, then journal entries carrying the old
                            ' number XRecNro are renamed, both in one transaction.
                            PersistirEncabezadoRecibo()
                            ModificaComprobanteAsientoRecibo(XRecNro)
                            gettrn.Commit()
                            okTransaccion = True
                        Catch ex As Exception
                            gettrn.Rollback()
                            MessageBox.Show("Ha ocurrido un error. " & vbNewLine & ex.Message)
                            Return False
                        End Try

                        If okTransaccion Then
                            MessageBox.Show("Los datos se han guardado correctamente.", "Éxito")
                            Return True
                        End If

                    End If


                Else
                    If modEntities.ClsEnumerados.Instancia.lstPtoVtaSucursal.Find(Function(Pdv) Pdv.vNro = Dpto_codIngre) IsNot Nothing Then
                        MessageBox.Show("El punto de venta: " & Dpto_codIngre.Trim & " no es compatible.", "Atención")
                    Else
                        MessageBox.Show("No se encontro el punto de venta " & Dpto_codIngre & " o el " & Dpto_codArchi & " en la sucursal actual.", "Atención")
                    End If
                End If

            Else
                MessageBox.Show("Ingrese un numero de recibo válido. " & vbNewLine & "Ej: 0001-00054687", "Atención")
            End If
        End If
        Return False
    End Function

    Public Function ModificarObvervacionRecibo()
        Dim frm = New FrmIngresar("Ingrese una observación:", "Observación", Recibo.observaciones, "V"c, 0D, True, True)
        modEstilos.ClsEstilo.AplicarEstilo(frm, modEntities.ClsVariablesSesion.Instancia)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            With Recibo
                Dim observAnterior = .observaciones
                ' The previous text is kept so the in-memory receipt can be restored if the save
                ' fails.
                .observaciones = frm.Tag

                Dim okTransaccion As Boolean = False
                IniciarTrn()

                Try
                    PersistirEncabezadoRecibo()
                    gettrn.Commit()
                    okTransaccion = True
                Catch ex As Exception
                    gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error. " & vbNewLine & ex.Message)
                    .observaciones = observAnterior
                    Return False
                End Try

                If okTransaccion Then
                    MessageBox.Show("Los datos se han guardado correctamente", "Éxito")
                    Return True
                End If

            End With

        End If
        Return False
    End Function

    Public Function ModificarFechaRecibo() As Boolean
        Dim frm = New DlgSeleccionarFecha(Recibo.fechahora)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

            With Recibo
                ' The dialog returns the chosen date in its Tag.
                .fechahora = frm.Tag

                Dim okTransaccion As Boolean = False
                IniciarTrn()

                Try
                    PersistirEncabezadoRecibo()
                    gettrn.Commit()
                    okTransaccion = True
                Catch ex As Exception
                    gettrn.Rollback()
                    MessageBox.Show("Ha ocurrido un error. " & vbNewLine & ex.Message)
                    Return False
                End Try

                If okTransaccion Then
                    MessageBox.Show("Los datos se han guardado correctamente", "Éxito")
                    Return True
                End If

            End With
        End If
        Return False
    End Function

    Public Sub PersistirEncabezadoRecibo()

        ' The stored row is reloaded before Update so ClsDiffObject can compare it with the
        ' in-memory receipt. Calling it after Update would log no differences.
        Dim reciboAnterior As New recibo

        reciboAnterior.FillByrecibo(Recibo.id, getConn)

        Dim d As New ClsDiffObject(reciboAnterior, Recibo)

        Dim l = New log("MODIFICACION RECIBO", "recibo", d.vDiferenciasEnLinea)

        l.setAdicional("id", Recibo.id)

        l.Insert(getConn, gettrn)

        Recibo.Update(getConn, gettrn)


    End Sub

    ''' <summary>
    ''' Call this after Recibo.nro_recibo has been changed. Only entries whose comprobante equals
    ''' the old number are rewritten; ToList takes the matches before any update.
    ''' </summary>
    Public Sub ModificaComprobanteAsientoRecibo(ComprobanteAnterior As String)

        For Each ld In Recibo.Proceso.lst_libro_diario.Where(Function(p) p.comprobante = ComprobanteAnterior).ToList
            ld.comprobante = Recibo.nro_recibo
            ld.Update(getConn, gettrn)
        Next
    End Sub
    ''' <summary>
    ''' Renders the detailed receipt report as PDF bytes named like "Rec 0001-00054687.pdf", saves
    ''' them as a new foto row, and stores its id as the receipt's foto_id extra.
    ''' </summary>
    Private Function SubirPDFRecibo() As foto
        Dim nReporte = New modReportes.rptReciboDetallado(modEntities.ClsVariablesSesion.Instancia)
        Dim nroComprobante As String = Recibo.nro_recibo

        nReporte.CargarDatos(Recibo, cfg_Configuracion.Param_RECIBO_FORMATO_AGRUPADO)

        Dim nombreArchivo As String = String.Format("Rec {0}.pdf", nroComprobante)
        Dim elFoto As New foto
        elFoto.EstadoFila = "N"c

        elFoto.setAdicional("NOMBRE", nombreArchivo)
        elFoto.setAdicional("PATH", ClsImagenFoto.PathAUtilizar)


        elFoto.vArchivoAGuardar = modReportes.ClsReportes.ReporteToPDFBytes(nReporte, nombreArchivo, False)
        elFoto.foto = elFoto.vArchivoAGuardar

        elFoto.recibo_id = Recibo.id


        Dim clsFoto As New ClsImagenFoto()
        IniciarTrn()

        Try
            Dim fotoBytes As Byte() = elFoto.foto
            ' With the photo web service in use, the row is inserted without bytes. The bytes are
            ' restored afterwards so SetWsFoto can send them.
            If clsFoto.usaWSFotos Then
                elFoto.foto = Nothing
            End If
            elFoto.Insert(getConn, gettrn)
            elFoto.foto = fotoBytes

            If clsFoto.usaWSFotos Then
                modWebServices.ClsFoto.SetWsFoto(elFoto, Nothing)
            End If

            Recibo.setAdicional("foto_id", elFoto.id.ToString)
            Recibo.Update(getConn, gettrn)

            gettrn.Commit()

        Catch ex As Exception
            gettrn.Rollback()
            MessageBox.Show(My.Resources.Resources.ERROR_GUARDAR & vbCrLf & vbCrLf & ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' The foto is returned even after a rollback.
        Return elFoto


    End Function

    Private Function ObtenerPDFRecibo() As foto

        Dim idStr As String = Recibo.getAdicional("foto_id")

        ' A missing, non-numeric or non-positive foto_id yields Nothing. A row id of 0 after
        ' loading also yields Nothing.
        If IsNumeric(idStr) AndAlso CDbl(idStr) > 0 Then
            Dim eFoto As New foto
            eFoto.FillByfoto(CType(idStr, Integer), getConn)
            If eFoto.id > 0 Then
                modWebServices.ClsFoto.GetWsFotoReal(eFoto)
                Return eFoto
            End If
        End If
        Return Nothing

    End Function

    Private Sub MostrarPDFRecibo(fot As foto)
        ' The single PDF is wrapped in a list and shown modally in the image viewer.
        Dim lstFotoParaMostrar = New List(Of foto) From {fot}
        Dim frm = New modImagenes.FrmImagen(lstFotoParaMostrar, fot, True, True)
        frm.ShowDialog()
    End Sub

 End Class
