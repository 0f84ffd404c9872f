Imports modEntidades = modEntities.ClsEntidades
Imports modFunciones.ClsFunciones
Imports modEntities.ClsEntidades

Imports modEnumeraciones
Imports System.ComponentModel
Imports modEntities
Imports modPermisos.MyPermissions
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmCobranzas
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Friend Cls As ClsCobranzas
    Private ClsCom As Object

    ''' <summary>
    ''' These binding sources are not declared WithEvents, so any of their events must be wired with
    ''' AddHandler rather than a Handles clause.
    ''' </summary>
    Protected bgsPagos As BindingSource
    Protected bgsLineas As BindingSource

    ''' <summary>
    ''' These flags start as False and SaldoActual starts at 0 until code assigns them.
    ''' </summary>
    Protected AgruparPorCuenta As Boolean
    Private SaldoActual As Decimal
    Protected marcarVencidas As Boolean
    Protected MostrarPorCuenta As Boolean
    Protected cuentaQuita As Integer

    Protected mostrarCategoriaProcesoCuotas As Boolean

    ''' <summary>
    ''' Dim at class level declares a Private field, so this field, FormatoVtoFactura and
    ''' lstUsuariosCobradores are hidden from derived forms, unlike the Protected fields.
    ''' </summary>
    Dim refrescarPV As Boolean

    Protected agruparLineas As Boolean

    Dim FormatoVtoFactura As String

    Private usaReciboMulticolor As Boolean

    ''' <summary>
    ''' This list is Nothing until it is created, so it must be instantiated before items are added.
    ''' </summary>
    Dim lstUsuariosCobradores As List(Of usuario)
    Friend WithEvents cbxRadUsuarios As Telerik.WinControls.UI.RadDropDownList

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form always releases its handle and child controls, even
        ' if disposing the component container throws.
        Try
            ' components stays Nothing when no container-owned components were added. Managed
            ' objects are only disposed on the explicit Dispose path, because on the finalizer
            ' path they may already be collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
