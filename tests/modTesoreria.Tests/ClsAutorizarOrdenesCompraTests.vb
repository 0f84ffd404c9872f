Imports modEntities
Imports Xunit

''' <summary>
''' Tests of ClsAutorizarOrdenesCompra on the test database, run under the session that Base opens;
''' each change is saved with IniciarTrn, then PersistirOrdenCompra, then a commit through gettrn.
''' </summary>
Public Class ClsAutorizarOrdenesCompraTests
    Inherits Base

    <Fact>
    Public Sub GuardaCargaYEliminaLasOrdenesDeLaSucursal()
        Dim cls As New ClsAutorizarOrdenesCompra
        ' EstadoFila "N" makes PersistirOrdenCompra insert the order and its lines; the count
        ' below shows that both empty lines were saved under the new id.
        cls.Ordencompra = New ordencompra With {.sucursal_id = 1, .fecha = #7/14/2018#, .estado = "PENDIENTE", .EstadoFila = "N"c}
        cls.Ordencompra.lst_OrdencompraLinea.Add(New ordencompra_linea)
        cls.Ordencompra.lst_OrdencompraLinea.Add(New ordencompra_linea)
        cls.IniciarTrn()
        cls.PersistirOrdenCompra()
        cls.gettrn.Commit()
        Dim id = cls.Ordencompra.id
        Assert.Equal(2, CInt(Valor("SELECT COUNT(*) FROM ordencompra_linea WHERE ordencompra_id = @p0", id)))
        ' An order of the other branch in the same days is not the session's.
        Call New ordencompra With {.sucursal_id = 2, .fecha = #7/15/2018#}.Insert(Sesion.getConn, Nothing)

        ' The July range holds both orders, but only the branch-1 order comes back, so the list is
        ' limited to the session's branch.
        cls.CargarOrdenes(#7/1/2018#, #7/31/2018#)
        Assert.Equal(id, cls.lst_ordenCompra.Single().id)

        cls.Ordencompra = cls.lst_ordenCompra.Single()
        ' Setting EstadoFila to "D" on the loaded order makes the same persist call delete it.
        cls.Ordencompra.EstadoFila = "D"c
        cls.IniciarTrn()
        cls.PersistirOrdenCompra()
        cls.gettrn.Commit()
        Assert.Null(Valor("SELECT id FROM ordencompra WHERE id = @p0", id))
        ' Deleting the order also removes its lines, because none remain for the id.
        Assert.Equal(0, CInt(Valor("SELECT COUNT(*) FROM ordencompra_linea WHERE ordencompra_id = @p0", id)))
    End Sub

    <Fact>
    Public Sub SeccionRestringidaPorElRolDelUsuario()
        Dim frm As New formulario With {.nombre_form = "FrmAutorizarOrdenesCompra"}
        frm.Insert(Sesion.getConn, Nothing)
        ' The start's user has rol 1.
        Valor("INSERT INTO rol_restriccion (rol_id, formulario_id, seccion) VALUES (1, @p0, 'IMPORTES')", frm.id)
        ' Clearing the cached forms makes SeccionRestringida see the formulario row inserted
        ' above.
        ClsEnumerados.Instancia.Formularios = Nothing
        Dim cls As New ClsAutorizarOrdenesCompra
        ' The lookup ignores letter case and the trailing space in the form name.
        Assert.True(cls.SeccionRestringida("frmautorizarordenescompra ", "IMPORTES"))
        Assert.False(cls.SeccionRestringida("FrmAutorizarOrdenesCompra", "PROVEEDOR"))
        ' A form with no formulario row is never restricted.
        Assert.False(cls.SeccionRestringida("FrmNoRegistrado", "IMPORTES"))
    End Sub
End Class
