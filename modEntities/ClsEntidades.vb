Imports System.Windows.Forms

''' <summary>
''' The logic of the screens that edit an entidad (modEntidad.FrmEntidad and its subclasses): it
''' fills the form's entity controls, reads them back and saves the entidad with its phones.
''' </summary>
Public Class ClsEntidades
    Inherits ClsMain

    Private _Entidad As entidad
    Public Property Entidad As entidad
        Get
            If _Entidad Is Nothing Then _Entidad = New entidad
            Return _Entidad
        End Get
        Set(value As entidad)
            _Entidad = value
        End Set
    End Property

    Private _BancoSucursalCuenta As banco_sucursal_cuenta
    Public Property BancoSucursalCuenta As banco_sucursal_cuenta
        Get
            If _BancoSucursalCuenta Is Nothing Then _BancoSucursalCuenta = New banco_sucursal_cuenta
            Return _BancoSucursalCuenta
        End Get
        Set(value As banco_sucursal_cuenta)
            _BancoSucursalCuenta = value
        End Set
    End Property

    ''' <summary>Shows the entidad in the form's entity controls (txtApellido, txtNombre, txtNroDocumento, txtTelefono).</summary>
    Public Sub CargarEntidad(frm As Form, ent As entidad)
        Texto(frm, "txtApellido") = ent.apellido
        Texto(frm, "txtNombre") = ent.nombre
        Texto(frm, "txtNroDocumento") = If(ent.nro_documento = 0, "", CStr(ent.nro_documento))
        Dim tel = ent.lst_Telefono.FirstOrDefault(Function(x) x.EstadoFila <> CEstadoFila.Delete)
        Texto(frm, "txtTelefono") = If(tel Is Nothing, "", tel.numero)
    End Sub

    ''' <summary>Reads the form's entity controls back into the entidad; the phone is marked for saving.</summary>
    Public Sub SetEntidad(frm As Form, ent As entidad)
        ent.apellido = Texto(frm, "txtApellido").Trim
        ent.nombre = Texto(frm, "txtNombre").Trim
        Dim doc As Long
        ent.nro_documento = If(Long.TryParse(Texto(frm, "txtNroDocumento"), doc), doc, 0)
        If ent.EstadoFila = CEstadoFila.unset Then ent.EstadoFila = CEstadoFila.Update

        Dim numero = Texto(frm, "txtTelefono").Trim
        Dim tel = ent.lst_Telefono.FirstOrDefault(Function(x) x.EstadoFila <> CEstadoFila.Delete)
        If tel Is Nothing Then
            If numero <> "" Then ent.lst_Telefono.Add(New telefono With {.numero = numero, .EstadoFila = CEstadoFila.Insert})
        ElseIf numero = "" Then
            tel.EstadoFila = CEstadoFila.Delete
        ElseIf tel.numero <> numero Then
            tel.numero = numero
            If tel.EstadoFila <> CEstadoFila.Insert Then tel.EstadoFila = CEstadoFila.Update
        End If
    End Sub

    ''' <summary>Writes the entidad in the open transaction; a new one gets its id.</summary>
    Public Sub UpdateEntidad()
        Select Case Entidad.EstadoFila
            Case CEstadoFila.Insert, CEstadoFila.Update
                Entidad.id = Entidad.InsertUpdate(getConn, gettrn)
            Case CEstadoFila.Delete
                Entidad.Delete(getConn, gettrn)
        End Select
    End Sub

    ''' <summary>Writes the entidad's marked phones in the open transaction.</summary>
    Public Sub Updatelst_Telefono()
        For Each tel In Entidad.lst_Telefono.ToList()
            Select Case tel.EstadoFila
                Case CEstadoFila.Insert, CEstadoFila.Update
                    tel.entidad_id = Entidad.id
                    tel.InsertUpdate(getConn, gettrn)
                Case CEstadoFila.Delete
                    tel.Delete(getConn, gettrn)
                    Entidad.lst_Telefono.Remove(tel)
            End Select
            tel.EstadoFila = CEstadoFila.unset
        Next
    End Sub

    Private Shared Property Texto(frm As Form, nombre As String) As String
        Get
            Dim c = frm.Controls.Find(nombre, True).FirstOrDefault()
            Return If(c Is Nothing, "", c.Text)
        End Get
        Set(value As String)
            Dim c = frm.Controls.Find(nombre, True).FirstOrDefault()
            If c IsNot Nothing Then c.Text = value
        End Set
    End Property
End Class
