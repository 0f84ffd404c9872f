' Holds one material record and its utility rows, and creates each on first read. Searches run
' over the shared material list held by ClsEnumerados.Instancia. PersistirMaterial writes the
' material first and then its rows, using the inherited connection and transaction. It then drops
' the shared list.
Option Compare Text

Imports modEntities
Imports modFunciones

Public Class ClsMaterial : Inherits ClsMain
    Private Property _Material As material
    Public Property Material As material
        Get
            ' Lazy creation means the getter never returns Nothing.
            If Me._Material Is Nothing Then
                Me._Material = New material
            End If
            Return _Material
        End Get
        Set(ByVal value As material)
            Me._Material = value
        End Set
    End Property
    Private _MaterialUtilidad As material_utilidad
    Public Property MaterialUtilidad As material_utilidad
        Get
            If Me._MaterialUtilidad Is Nothing Then
                Me._MaterialUtilidad = New material_utilidad
            End If
            Return _MaterialUtilidad
        End Get
        Set(ByVal value As material_utilidad)
            Me._MaterialUtilidad = value
        End Set
    End Property
    Private _lst_Material As List(Of material)
    Public Property lst_Material As List(Of material)
        Get
            ' The getter ignores _lst_Material and always returns the shared list.
            Return ClsEnumerados.Instancia.lstMaterial
        End Get
        Set(ByVal value As List(Of material))
            Me._lst_Material = value
        End Set
    End Property
    Public Function FindMaterial(mat As String) As List(Of material)
        ' Lower-casing both sides gives a case-insensitive substring match, so "ace" matches
        ' "Acero".
        Return ClsEnumerados.Instancia.lstMaterial.Where(Function(m) m.material.ToLower.Contains(mat.ToLower)).ToList
    End Function

    Public Sub PersistirMaterial()
        With Me.Material
            ' Option Compare Text makes these checks case-insensitive. Any other state skips the
            ' write.
            If .EstadoFila = "N" Then
                .Insert(Me.getConn, Me.gettrn)
            ElseIf .EstadoFila = "U" Then
                .Update(Me.getConn, Me.gettrn)

            End If
        End With

        For Each e In Me.Material.lst_MaterialUtilidad
            If e.EstadoFila = "D" Then
                e.Delete(Me.getConn, Me.gettrn)
            Else
                ' Rows get the parent id after the insert or update, so they point to the saved
                ' material.
                e.material_id = Me.Material.id
                e.InsertUpdate(Me.getConn, Me.gettrn)
            End If

        Next
        Me.lst_Material = Nothing
        ClsEnumerados.Instancia.lstMaterial = Nothing
    End Sub

End Class
