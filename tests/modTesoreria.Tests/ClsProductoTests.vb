Imports modTesoreria.ArchivosBanco
Imports Xunit

''' <summary>
''' The expected descriptions and ids come from the base rows of the test database.
''' </summary>
Public Class ClsProductoTests
    Inherits Base

    <Fact>
    Public Sub BuscaPorDescripcionCodigoYRubro()
        Dim cls As New ClsProducto
        ' The description filter ignores case, and both filters come back in this order.
        cls.FindProductos("filtro", "", "")
        Assert.Equal({"FILTRO DE ACEITE", "FILTRO DE AIRE"}, cls.lstProducto.Select(Function(p) p.descripcion).ToArray())
        ' The code prefix together with the second code narrows the result to one product.
        cls.FindProductos("", "FA-", "PRV-55")
        Assert.Equal("FILTRO DE ACEITE", cls.lstProducto.Single().descripcion)
        ' The integer overload filters by rubro, and its text argument narrows further (rubro 3
        ' with "aire").
        cls.FindProductos(7, "")
        Assert.Equal("LAMPARA H4", cls.lstProducto.Single().descripcion)
        cls.FindProductos(3, "aire")
        Assert.Equal("FILTRO DE AIRE", cls.lstProducto.Single().descripcion)
        cls.FindProductos("NO EXISTE")
        Assert.Empty(cls.lstProducto)
    End Sub
End Class

Public Class ArchivoBancoBaseTests
    <Fact>
    Public Sub DescribeElCodigoDeRechazo()
        ' Rejection codes are matched without regard to case; an unknown code gets the fallback
        ' text.
        Assert.Equal("FONDOS INSUFICIENTES", ArchivoBancoBase.GetDescripcionRechazo("R10"))
        Assert.Equal("FONDOS INSUFICIENTES", ArchivoBancoBase.GetDescripcionRechazo("r10"))
        Assert.Equal("NO SE ENCONTRO EL CODIGO DE ERROR", ArchivoBancoBase.GetDescripcionRechazo("R99"))
    End Sub
End Class
