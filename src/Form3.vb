''' <summary>
''' On load it fills the port choice through Get_PortName; OK applies it with Set_comport and
''' closes.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Get_PortName()
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Set_comport()
        Me.Close()
    End Sub
End Class
