Public Class DialogFind

    ' Searches the pane in which Ctrl+F was pressed, from the end of its selection
    Private Sub BtFindNext_Click(sender As Object, e As EventArgs) Handles BtFindNext.Click
        If TxtFind.TextLength = 0 Then Exit Sub
        Dim intStart As Integer = TxtFocus.Text.IndexOf(TxtFind.Text, TxtFocus.SelectionStart + TxtFocus.SelectionLength, StringComparison.CurrentCultureIgnoreCase)
        If intStart = -1 Then
            MessageBox.Show("""" & TxtFind.Text & """ not found", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            FocusTextBox(TxtFocus, intStart, TxtFind.TextLength)
        End If
    End Sub

End Class
