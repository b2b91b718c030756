Module Module2_PublicData
    Public ReceiveBuf() As Byte
    Public WriteBuf(22, 7) As Byte
    Public ComD(22) As Integer
    Public ReadData(22, 16) As Byte
    Public CopyReadData(22, 16) As Byte
    Public Write13buf(17, 16) As Byte
    Public AgreementFlag As Boolean
    Public MiMa As Boolean
    Public PassWordFlag As Boolean
    Public MIMACLEAR As Boolean

    Public Sub Sleep(ByVal ms As Integer)
        Threading.Thread.Sleep(ms)
    End Sub

    Public Function LangStr(ByVal n As Integer) As String
        Select Case n
            Case 6
                LangStr = "Analog1"
            Case 1417
                LangStr = "The radio does not answer"
            Case 1418
                LangStr = "Read complete"
            Case 1419
                LangStr = "Read failed"
            Case 1420
                LangStr = "Write complete"
            Case 1421
                LangStr = "Write failed"
            Case 1422
                LangStr = "Wrong password"
        End Select
    End Function

    Public Sub MsgboxCH(ByVal S As String, ByVal n As Integer)
        MsgBox(S, , LangStr(n))
    End Sub

    ''' <summary>
    ''' A password byte as its character; 0xFF, no character, gives " ".
    ''' </summary>
    Public Function MCodeREAD(ByVal b As Byte) As String
        If b = &HFF Then
            MCodeREAD = " "
        Else
            MCodeREAD = Chr(b)
        End If
    End Function

    ''' <summary>
    ''' The new password from TextBox2 goes into bytes 4 to 9 of row 22, 0xFF past its end. An empty
    ''' TextBox2 clears the password and sets MIMACLEAR.
    ''' </summary>
    Public Sub WRITEMIMA()
        Dim K As Integer
        Dim S As String
        S = Left(Form1.TextBox2.Text, 6)
        For K = 0 To 5
            If K < Len(S) Then
                ReadData(22, 4 + K) = Asc(Mid(S, K + 1, 1))
            Else
                ReadData(22, 4 + K) = &HFF
            End If
        Next K
        MIMACLEAR = (S = "")
    End Sub

    ''' <summary>
    ''' Shows bytes 4 to 16 of rows 5 to 22 in Form1's grid, one row a record.
    ''' </summary>
    Public Sub ReadToLoad()
        Dim I As Integer
        Dim COL As Integer
        For I = 5 To 22
            For COL = 4 To 16
                Form1.DataGridView1.Rows(I - 5).Cells(COL - 4).Value = ToHexByte(ReadData(I, COL))
            Next COL
        Next I
    End Sub
End Module
