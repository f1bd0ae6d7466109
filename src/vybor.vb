''' <summary>
''' Closes the dialog with an OK result when Button1 is clicked.
''' </summary>
Public Class vybor
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Set before closing so that ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
