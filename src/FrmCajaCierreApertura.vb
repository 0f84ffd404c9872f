Imports System.Windows.Forms
Imports modEntities

Public Class FrmCajaCierreApertura
    Protected cls As New ClsCaja
    Private bgsCajas As New BindingSource
    Private bgsCajaFormaPago As New BindingSource
    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub
    Sub New(u As usuario, VarSes As ClsVariablesSesion)
        InitializeComponent()
        ' This replaces the shared session instance for every user of ClsVariablesSesion, not only
        ' this form.
        ClsVariablesSesion.Instancia = VarSes
        cls.Usuario = u
        dgvCaja.AutoGenerateColumns = False
        ' With automatic columns off, only the three designer columns bound to nro, nombre and
        ' v_Usuarios appear.
        ' Under Mono a grid binds its columns only to the item type it sees when bound.
        bgsCajas.DataSource = GetType(caja)
        dgvCaja.DataSource = bgsCajas

    End Sub

    Private Sub FrmCajaCierreApertura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cls.CargarCajasUsuario()
        bgsCajas.DataSource = cls.lstCaja
        SplitContainer1.Panel2Collapsed = True
    End Sub

    Private Sub AbrirCajaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirCajaToolStripMenuItem.Click
        ' An empty grid has no current row to cast.
        If dgvCaja.RowCount > 0 Then
            cls.Caja = CType(dgvCaja.CurrentRow.DataBoundItem, caja)
            cls.AbrirCaja(cls.Caja)
            SplitContainer1.Panel1Collapsed = True
            SplitContainer1.Panel2Collapsed = False
        End If

    End Sub
End Class
