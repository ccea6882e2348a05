Public Class delete_exts

    Private Sub delete_exts_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The dialog is kept between uses, so the custom types (every entry of Form1's list after
        ' the 11 defaults) are listed again each time it opens.
        If Not Me.Visible Then Exit Sub
        Dim Main As Form1 = CType(Me.Owner, Form1)
        CheckedListBox1.Items.Clear()
        For n = 11 To Main.CheckedListBox1.Items.Count - 1
            CheckedListBox1.Items.Add(Main.CheckedListBox1.Items(n))
        Next
        If Main.Language = "it" Then
            Me.Text = "Rimuovi tipo file"
            ButtonRemove.Text = "Rimuovi i tipi selezionati"
            ButtonCancel.Text = "Annulla"
        End If
        If Main.Language = "en" Then
            Me.Text = "Remove file type"
            ButtonRemove.Text = "Remove the checked types"
            ButtonCancel.Text = "Cancel"
        End If
    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        Do While CheckedListBox1.CheckedItems.Count > 0
            CheckedListBox1.Items.Remove(CheckedListBox1.CheckedItems(0))
        Loop
    End Sub

End Class
