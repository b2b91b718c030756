Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim C As DataGridViewTextBoxColumn
        For Each C In DataGridView1.Columns
            C.MaxInputLength = 2
        Next
        CommandLoad()
        ReadToLoad()
    End Sub

    Private Sub Port_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Port.Click
        Form3.ShowDialog()
    End Sub

    Private Sub Read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Read.Click
        Form2.RorW = True
        Form2.ShowDialog()
    End Sub

    Private Sub Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Write.Click
        Form2.RorW = False
        Form2.ShowDialog()
    End Sub

    ''' <summary>
    ''' A cell of the grid is byte 4 + column of record 5 + row; the typed hex goes into ReadData.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ReadData(e.RowIndex + 5, e.ColumnIndex + 4) = Val("&H" + DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
    End Sub

    ''' <summary>
    ''' ReceivedType 2 waits for the 9 bytes of the handshake, 3 for the 21 of a read block; they all go
    ''' into ReceiveBuf and MSCOMMFlag is set. Other types poll BytesToRead themselves.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim N As Integer
        Select Case ReceivedType
            Case 2
                N = 9
            Case 3
                N = 21
            Case Else
                Exit Sub
        End Select
        If SerialPort1.BytesToRead >= N Then
            ReDim ReceiveBuf(SerialPort1.BytesToRead - 1)
            SerialPort1.Read(ReceiveBuf, 0, ReceiveBuf.Length)
            MSCOMMFlag = True
        End If
    End Sub
End Class
