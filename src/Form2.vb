Public Class Form2
    ''' <summary>
    ''' Set by Form1 before ShowDialog: True reads the radio, False writes it.
    ''' </summary>
    Public RorW As Boolean

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        ReadWrite_Comport(RorW)
    End Sub
End Class
