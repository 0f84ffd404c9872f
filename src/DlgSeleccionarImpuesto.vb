' Shows a dialog listing only the "CREDITO" taxes from the shared enumeration cache, and hands the
' chosen item back through Tag with DialogResult OK; Cancel never touches Tag. Option Compare Text
' makes the tipo match case-insensitive.
Option Compare Text

Imports modEntities
Imports modEstilos

Public Class DlgSeleccionarImpuesto
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' With nothing selected, the click does nothing and the dialog stays open.
        If cbxImpuesto.SelectedItem Is Nothing Then
            Return ' No hay selección válida
        End If

        ' Tag receives the whole bound item, not just its id, so the caller must cast it back.
        Try
            ' Recupero el objeto seleccionado y lo guardo en Tag
            Me.Tag = cbxImpuesto.SelectedItem

            ' Asigno DialogResult adecuado y cierro
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Manejo de errores (por si acaso)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DlgSeleccionarImpuesto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClsEstilo.AplicarEstilo(Me, ClsVariablesSesion.Instancia)
        With Me.cbxImpuesto
            .DisplayMember = "v_nombre"
            .ValueMember = "id"
            ' DataSource is set last, after DisplayMember and ValueMember, so the first bind
            ' already shows names and ids.
            .DataSource = ClsEnumerados.Instancia.lst_impuesto.Where(Function(i) i.tipo = "CREDITO").ToList()
        End With
    End Sub

    ''' <summary>
    ''' A double-click on the combo works as OK, including the no-selection check.
    ''' </summary>
    Private Sub cbxImpuesto_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles cbxImpuesto.MouseDoubleClick
        OK_Button_Click(sender, e)
    End Sub
End Class
