''' <summary>
''' Closing this form also closes Login, and the tests treat that as ending the program.
''' </summary>
Public Class Form1

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Login.Close()
    End Sub
End Class
