''' <summary>
''' Drives a serial session with a device over Form1.SerialPort1: a connect handshake, a password
''' check, then reading or writing 18 blocks of 17 bytes. CommandLoad must run first, because
''' StrData turns its hex strings into byte frames in WriteBuf row by row, and Connect, SendStart
''' and ReadFQData send those rows. ReadWrite_Comport runs the steps in order: Open, Connect,
''' SendStart, then ReadFQData or WriteData, reporting each outcome through Form2. Some replies are
''' polled straight from the port. Others are awaited by clearing MSCOMMFlag and waiting for it to
''' turn True, then taking the reply from ReceiveBuf; neither of those is filled in this module.
''' Blocks read land in ReadData rows 5 to 22, and WriteData builds its frames back from those rows.
''' </summary>
Module Module1_UartAgreememt
    Public TIMEREAD As Long
    ''' <summary>
    ''' Cleared before a frame is sent and then polled; nothing in this module sets it to True.
    ''' </summary>
    Public MSCOMMFlag As Boolean

    Public ActiveRadioButton As RadioButton
    ''' <summary>
    ''' Set to 2 in Connect, 3 in ReadFQData and 5 in WriteData just before the matching frame is
    ''' sent.
    ''' </summary>
    Public ReceivedType As Integer
   
    ''' <summary>
    ''' Uses 9600 baud, 8 data bits, no parity and one stop bit, with RTS and DTR raised.
    ''' ReadWrite_Comport calls it after PortName is set and before Open.
    ''' </summary>
    Public Sub UART_Init()
        With Form1.SerialPort1
            .BaudRate = 9600        '波特率
            .Parity = IO.Ports.Parity.None
            .DataBits = 8
            .StopBits = IO.Ports.StopBits.One
            .RtsEnable = True
            .DtrEnable = True

        End With

    End Sub
    ''' <summary>
    ''' Every radio button in Form3.GroupBox1 is disabled first, then enabled again only if its text
    ''' equals a port name the system reports. A button with no matching port stays disabled.
    ''' </summary>
    Public Sub Get_PortName()
        Dim PortNames() As String
        Dim x As RadioButton
        For Each x In Form3.GroupBox1.Controls
            x.Enabled = False
        Next

        PortNames = System.IO.Ports.SerialPort.GetPortNames
        For Each Stp As String In PortNames
            For Each x In Form3.GroupBox1.Controls
                If x.Text = Stp Then
                    Try
                        ' If closing the open port throws, the Catch leaves this button disabled
                        ' even though its port exists.
                        If Form1.SerialPort1.IsOpen = True Then Form1.SerialPort1.Close()
                        x.Enabled = True
                    Catch ex As Exception
                        x.Enabled = False
                    End Try
                End If
            Next
        Next


    End Sub
    ''' <summary>
    ''' The port name comes from the button's text. If several buttons are checked, the last one in
    ''' control order wins. If none is checked, COMStatus keeps its text.
    ''' </summary>
    Public Sub Set_comport()
        Dim x As RadioButton
        For Each x In Form3.GroupBox1.Controls

            If x.Checked = True Then
                Form1.COMStatus.Text = x.Text
            End If

        Next

    End Sub
    ''' <summary>
    ''' Fills WriteBuf rows 1 to 22 and ComD for each row. Row 1 is the 8-byte connect frame, rows 2
    ''' to 4 are single handshake bytes, and rows 5 to 22 are the read frames.
    ''' </summary>
    Public Sub CommandLoad()
        Dim Command1, Command2, Command3, Command4, Command5, Command6, Command7 As String
        Dim CharIndex As Integer
        Dim B(6) As String
        Dim A As String
        Dim Address As Integer
        Dim LoadCommand As String
        TIMEREAD = 400000 '0.4s

        A = "DLHGRA5"
        ' Mid is 1-based, so CharIndex + 1 takes characters 1 to 7 into B(0) to B(6).
        For CharIndex = 0 To 6
            B(CharIndex) = Mid(A, CharIndex + 1, 1)
            
        Next CharIndex

        ' Hex of each character's code gives a two-digit token, which is what StrData requires.
        Command1 = Hex(Asc(B(0)))
        Command2 = Hex(Asc(B(1)))
        Command3 = Hex(Asc(B(2)))
        Command4 = Hex(Asc(B(3)))
        Command5 = Hex(Asc(B(4)))
        Command6 = Hex(Asc(B(5)))
        Command7 = Hex(Asc(B(6)))

        ' The result is 02 followed by seven tokens, eight in all. Connect sends exactly these
        ' eight bytes from WriteBuf(1, 0 to 7).
        LoadCommand = Trim("02" + Space(1) + Command1 + Space(1) + Command2 + Space(1) + Command3 + Space(1) + Command4 + Space(1) + Command5 + Space(1) + Command6 + Space(1) + Command7)

        StrData(1, LoadCommand)
        StrData(2, "02")
        StrData(3, "06")
        StrData(4, "05")

        ' Rows 5 to 22 get one read frame each: 0x52, the address high and low byte, then 0x0D.
        ' Address runs 0, 13, ..., 221, so row 7 holds "52 00 1A 0D". These row numbers must match
        ' ReadFQData(5, 22) and the 5 + J2 in WriteData.
        For Address = 0 To 233 Step 13
            Dim StStr As String

            Dim Row As Integer
            StStr = "52" + " " + ToHexByte(Address \ 256) + Space(1) + ToHexByte(Address Mod 256) + Space(1) + "0D"
            Row = 5 + (Address \ 13)
            StrData(Row, StStr)
        Next Address
    End Sub
    ''' <summary>
    ''' Parses space-separated two-digit hex tokens into WriteBuf(P, 0), WriteBuf(P, 1), and so on.
    ''' For example, "52 00 1A 0D" gives 0x52, 0x00, 0x1A, 0x0D and sets ComD(P) to 3.
    ''' </summary>
    Public Sub StrData(ByVal P As Integer, ByVal S As String)
        Dim STmp1 As String
        Dim h As Integer
        Dim n As Integer
        Dim a As Integer
        STmp1 = Trim(S)
        a = -1

        Do
            ' InStr returns 3 when a two-character token is followed by a space, and 0 at the last
            ' token. Trim on the remainder drops any extra spaces between tokens.
            n = InStr(STmp1, " ")
            Select Case n
                Case 0
                    ' A final token that is not exactly two characters leaves the Sub before
                    ' ComD(P) is written, so ComD keeps its earlier value.
                    If Len(STmp1) = 2 Then
                        h = Val("&H" + STmp1)
                        a = a + 1
                        WriteBuf(P, a) = h
                    Else
                        Exit Sub
                    End If
                Case 3
                    h = Val("&H" + Mid(STmp1, 1, 2))
                    a = a + 1
                    WriteBuf(P, a) = h
                    STmp1 = Trim(Mid(STmp1, n + 1, Len(STmp1) - n))
            End Select
        Loop While n <> 0
        ' ComD holds the index of the last byte written, not the count, so eight bytes give 7.
        ComD(P) = a

    End Sub
    ''' <summary>
    ''' Sends the row-1 frame up to twice. Each try waits 10 ms, then up to 21 polls of 100 ms for
    ''' MSCOMMFlag. A reply counts as a connection when ReceiveBuf(8) is 0x06 or 0x66, and that byte
    ''' also sets AgreementFlag.
    ''' </summary>
    Public Function Connect() As Boolean
        Dim CODEBUFF(7) As Byte
        Dim I As Integer
        Dim conT As Integer
        Connect = True
        For conT = 0 To 7
            CODEBUFF(conT) = WriteBuf(1, conT)
        Next conT
        For I = 0 To 1
            With Form1
                .SerialPort1.DiscardOutBuffer()
                .SerialPort1.DiscardInBuffer()
                ReceivedType = 2
                MSCOMMFlag = False
                ' A threshold of 1 applies only to this handshake. Both exits set it back to 17.
                .SerialPort1.ReceivedBytesThreshold = 1
                .SerialPort1.Write(CODEBUFF, 0, 8)
                Sleep(10)
                
                Dim KK As Integer
                For KK = 0 To 20
                    If MSCOMMFlag = True Then Exit For
                    Sleep(100)
                Next KK

                If MSCOMMFlag = False Then
                    Connect = False
                Else
                    ' 0x06 sets AgreementFlag to True and 0x66 sets it to False. Any other byte
                    ' counts as a failed try.
                    If ReceiveBuf(8) = &H6 Then
                        Connect = True
                        AgreementFlag = True

                    ElseIf ReceiveBuf(8) = &H66 Then
                        Connect = True
                        AgreementFlag = False
                    Else
                        Connect = False
                    End If
                End If

                If Connect = True Then Exit For
            End With
        Next

        ' On failure the port is closed here, so callers must not expect it to be open.
        If Connect = False Then
            Form1.SerialPort1.ReceivedBytesThreshold = 17
            Form1.SerialPort1.Close()

            Return False
        Else
            Form1.SerialPort1.ReceivedBytesThreshold = 17
            Return True
        End If
    End Function
    ''' <summary>
    ''' Sends the single bytes from WriteBuf rows 2, 3 and 4 in turn. Each one waits for a minimum
    ''' reply length: 8 bytes within about 25 s, then 2 bytes, then 7 bytes, each of those within
    ''' about 5 s. The function returns False when any wait runs out or when the second reply does
    ''' not start with 0x06.
    ''' </summary>
    Public Function SendStart() As Boolean
        Dim SendBytes2(0) As Byte
        Dim SendBytes3(0) As Byte
        Dim SendBytes4(0) As Byte
        Dim StateFLAG As Boolean
        Dim RadioPassword As String
        Dim WaitCount As Long
        Dim K As Integer

        MiMa = True
        StateFLAG = True
        RadioPassword = ""
        SendBytes2(0) = WriteBuf(2, 0)
        SendBytes3(0) = WriteBuf(3, 0)
        SendBytes4(0) = WriteBuf(4, 0)


        Form1.SerialPort1.DiscardOutBuffer()
        Form1.SerialPort1.DiscardInBuffer()
        Form1.SerialPort1.Write(SendBytes2, 0, 1)
        WaitCount = 0
        Do
            WaitCount = WaitCount + 1
            Sleep(25)
        Loop Until WaitCount > 1000 Or Form1.SerialPort1.BytesToRead >= 1 + 6 + 1

        If WaitCount > 1000 Then
            StateFLAG = False
        Else
            ' The buffer is sized to whatever is waiting at this moment, which can be more than
            ' the minimum awaited.
            ReDim ReceiveBuf(Form1.SerialPort1.BytesToRead - 1)
            Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)

            Form1.SerialPort1.DiscardOutBuffer()
            Form1.SerialPort1.DiscardInBuffer()
            Form1.SerialPort1.Write(SendBytes3, 0, 1)
            WaitCount = 0
            Do
                WaitCount = WaitCount + 1
                Sleep(10)
            Loop Until WaitCount > 500 Or Form1.SerialPort1.BytesToRead >= 2

            If WaitCount > 500 Then
                StateFLAG = False
                ' If nothing has arrived, BytesToRead - 1 is -1, which gives an empty array and a
                ' read of zero bytes.
                ReDim ReceiveBuf(Form1.SerialPort1.BytesToRead - 1)
                Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)

            Else
                ReDim ReceiveBuf(Form1.SerialPort1.BytesToRead - 1)
                Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)

                If ReceiveBuf(0) = &H6 Then
                    StateFLAG = True
                Else
                    StateFLAG = False
                    GoTo Finish
                End If

                Form1.SerialPort1.DiscardOutBuffer()
                Form1.SerialPort1.DiscardInBuffer()
                Form1.SerialPort1.Write(SendBytes4, 0, 1)

                WaitCount = 0
                Do
                    WaitCount = WaitCount + 1
                    Sleep(10)
                Loop Until WaitCount > 500 Or Form1.SerialPort1.BytesToRead >= 6 + 1

                If WaitCount > 500 Then
                    StateFLAG = False
                Else
                    ReDim ReceiveBuf(Form1.SerialPort1.BytesToRead - 1)
                    Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)


                    RadioPassword = ""
                    ' Byte 0 of the third reply is skipped. Each later byte goes through MCodeREAD
                    ' and is appended with spaces removed, and the result is compared with
                    ' TextBox1 exactly.
                    For K = 1 To UBound(ReceiveBuf)
                        RadioPassword = Replace(RadioPassword + MCodeREAD(ReceiveBuf(K)), " ", "")
                    Next K

                    If RadioPassword = Form1.TextBox1.Text Then
                        PassWordFlag = True
                    Else
                        PassWordFlag = False
                    End If

                End If
            End If
        End If
Finish:
        Return StateFLAG
    End Function
    ''' <summary>
    ''' RorW False writes blocks to the device, and True reads them. Every exit path re-enables
    ''' Form2.Button1.
    ''' </summary>
    Public Sub ReadWrite_Comport(ByVal RorW As Boolean)
        Dim ConnectedFlag As Boolean
        ConnectedFlag = False

        ' The port name is whatever Set_comport last copied into COMStatus.
        Form1.SerialPort1.PortName = Form1.COMStatus.Text

        UART_Init()

        Try
            Form1.SerialPort1.Open()
        Catch
            MsgBox("Port does not exist or is occupied")
            Form2.Button1.Enabled = True
            Exit Sub
        End Try


        ' The step after SendStart rests on PassWordFlag. SendStart sets that flag only when its
        ' third reply arrives; otherwise it keeps its earlier value.
        If Connect() = True Then
            ConnectedFlag = True
            SendStart()

            Select Case PassWordFlag
                Case False
                    MsgboxCH(LangStr(1422), 6)
                    Form2.Close()
                    Form1.SerialPort1.Close()
                    Form2.Button1.Enabled = True

                    Exit Sub
                Case True

            End Select

            Select Case RorW
                Case False      '烧写


                    If WriteData(0, 17) = True Then
                        Sleep(600)
                        MsgboxCH(LangStr(1420), 6)
                        If MIMACLEAR = True Then
                            Form1.TextBox1.Text = ""
                            Form1.TextBox2.Text = ""
                        End If
                    Else
                        MsgboxCH(LangStr(1421), 6)
                    End If

                    Form2.Close()


                Case True  '读上传

                    ' ReadData is updated only after all 18 blocks have read successfully, so a
                    ' failed read leaves it unchanged.
                    If ReadFQData(5, 22) = True Then
                        Dim I As Integer
                        Dim COL As Integer
                        ' Rows 5 to 22 and columns 0 to 16 match the rows and columns that
                        ' ReadFQData fills in CopyReadData.
                        For I = 5 To 22
                            For COL = 0 To 16
                                ReadData(I, COL) = CopyReadData(I, COL)
                            Next COL
                        Next I

                        Form2.Close()
                        Sleep(600)
                        ReadToLoad()


                        MsgboxCH(LangStr(1418), 6)
                    Else
                        MsgboxCH(LangStr(1419), 6)

                        Form2.Close()
                    End If

            End Select
            Form1.SerialPort1.Close()
            Form2.Button1.Enabled = True

        End If


        ' ConnectedFlag stays False only when Connect fails, and Connect has already closed the
        ' port then.
        If ConnectedFlag = False Then
            MsgboxCH(LangStr(1417), 6)
            Form2.Button1.Enabled = True
        End If


    End Sub
    ''' <summary>
    ''' Pads to two hex digits, so 5 gives "05" and 26 gives "1A". Callers pass Integer expressions
    ''' whose values here stay in the range 0 to 233.
    ''' </summary>
    Public Function ToHexByte(ByVal n As Byte) As String

        Dim stempstr As String
        stempstr = Hex(n)
        If n < 16 Then stempstr = "0" + stempstr
        ToHexByte = stempstr
    End Function
    ''' <summary>
    ''' Sends 0x06 and requires a reply starting with 0x06 within about 5 s. It then sends the
    ''' 4-byte frame from WriteBuf rows A to B and keeps 17 data bytes per row, moving the progress
    ''' bar one step per row.
    ''' </summary>
    Public Function ReadFQData(ByVal A As Integer, ByVal B As Integer) As Boolean
        Dim SendBytes1(3) As Byte
        Dim SendNEXT(0) As Byte
        Dim WaitCount As Long
        SendNEXT(0) = &H6

        ' For 5 to 22 the maximum is 18, one step per block.
        Form2.ProgressBar1.Maximum = B - A + 1
        Form2.ProgressBar1.Value = 0

        Form1.SerialPort1.DiscardOutBuffer()
        Form1.SerialPort1.DiscardInBuffer()
        Form1.SerialPort1.Write(SendNEXT, 0, 1)
        WaitCount = 0
        Do
            WaitCount = WaitCount + 1
            Sleep(10)
        Loop Until WaitCount > 500 Or Form1.SerialPort1.BytesToRead >= 1

        If WaitCount > 500 Then
            Return False
        Else
            ReDim ReceiveBuf(Form1.SerialPort1.BytesToRead - 1)
            Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)

            If ReceiveBuf(0) = &H6 Then

            Else
                Return False

            End If

            ' The 50 ms pause lets any stray bytes after the 0x06 arrive, so the discard clears
            ' them before the first block is requested.
            Sleep(50)
            Form1.SerialPort1.DiscardInBuffer()


            Dim J2 As Integer
            For J2 = A To B
                Dim I As Integer
                For I = 0 To 3
                    SendBytes1(I) = WriteBuf(J2, I)
                Next I
                Form1.SerialPort1.DiscardOutBuffer()
                Form1.SerialPort1.DiscardInBuffer()
                MSCOMMFlag = False
                ReceivedType = 3
                ' Set to 21, the size of one block reply, whose bytes 4 to 20 are kept.
                Form1.SerialPort1.ReceivedBytesThreshold = 21
                Form1.SerialPort1.Write(SendBytes1, 0, 4)
                Sleep(100)
                Dim KK As Integer

                ' After the first 100 ms, the flag is checked up to 40 times, 10 ms apart. The
                ' pass with KK = 39 returns False right after its sleep, so the block gets about
                ' 0.5 s in all.
                For KK = 0 To 39
                    If MSCOMMFlag = True Then Exit For
                    Sleep(10)
                    If KK = 39 Then
                        Return False
                    End If
                Next KK

                Dim COL As Integer
                For COL = 0 To 16
                    ' ReceiveBuf is not filled here and must already hold the reply once MSCOMMFlag is
                    ' set. Bytes 4 to 20 are the 17 data bytes of block J2.
                    CopyReadData(J2, COL) = ReceiveBuf(COL + 4)
                Next COL

                Form2.ProgressBar1.Value += 1

            Next J2

            ' A single "b" byte ends the session after the last block. Whatever is already waiting
            ' is read into ReceiveBuf and not checked.
            Dim BUFF(0) As Byte
            BUFF(0) = Asc("b")
            Form1.SerialPort1.DiscardOutBuffer()
            Form1.SerialPort1.DiscardInBuffer()
            Form1.SerialPort1.Write(BUFF, 0, 1)
            Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)
            Return True

        End If

    End Function

    ''' <summary>
    ''' Sends 0x06 and requires a reply starting with 0x06. It then builds 18 frames of 17 bytes and
    ''' sends rows A to B in turn. Each row waits for an 18-byte reply whose byte 17 is 0x66.
    ''' </summary>
    Public Function WriteData(ByVal A As Integer, ByVal B As Integer) As Boolean
        Dim ReplyBuf() As Byte
        Dim SendBytes1(16) As Byte
        WRITEMIMA()
        Dim J2 As Integer
        Dim WaitCount As Long
        Dim SendBytes2(3) As Byte
        Dim SendNEXT(0) As Byte

        SendNEXT(0) = &H6

        Form2.ProgressBar1.Maximum = B - A + 1
        Form2.ProgressBar1.Value = 0

        ' With a threshold of 100, a 17- or 18-byte reply does not reach it, and this function
        ' reads the replies by polling BytesToRead.
        Form1.SerialPort1.ReceivedBytesThreshold = 100


        Form1.SerialPort1.DiscardOutBuffer()
        Form1.SerialPort1.DiscardInBuffer()
        Form1.SerialPort1.Write(SendNEXT, 0, 1)
        WaitCount = 0
        Do
            WaitCount = WaitCount + 1
            Sleep(10)
        Loop Until WaitCount > 500 Or Form1.SerialPort1.BytesToRead >= 1

        If WaitCount > 500 Then
            Return False
        Else
            ReDim ReceiveBuf(Form1.SerialPort1.BytesToRead - 1)
            Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)

            If ReceiveBuf(0) = &H6 Then

            Else
                Return False

            End If

            Sleep(50)
            Form1.SerialPort1.DiscardInBuffer()

            Dim st As String

            Dim CJ As Short

            CJ = -1

            ' Each frame header is 'W', the address high byte, the address low byte and a carriage
            ' return. For example, J2 = 26 gives st = "001A", so bytes 1 and 2 are 0x00 and 0x1A.
            ' CJ runs 0 to 17, in step with ReadData rows 5 to 22.
            For J2 = 0 To 233 Step 13
                st = ToHexByte(J2 \ &H100) + ToHexByte(J2 Mod &H100)
                CJ = CJ + 1
                Write13buf(CJ, 0) = Asc("W")
                Write13buf(CJ, 1) = Val("&H" + Mid(st, 1, 2))
                Write13buf(CJ, 2) = Val("&H" + Mid(st, 3, 2))
                Write13buf(CJ, 3) = Asc(vbCr)
            Next J2
            For J2 = 0 To 17
                Dim J3 As Integer

                For J3 = 4 To 7
                    Write13buf(J2, J3) = ReadData(5 + J2, J3)
                Next J3

                ' When bytes 4 to 7 are all 0xFF, bytes 8 to 16 are sent as 0xFF whatever ReadData
                ' holds for them. Otherwise they are copied from ReadData columns 8 to 16.
                If Write13buf(J2, 7) = &HFF And Write13buf(J2, 6) = &HFF And Write13buf(J2, 5) = &HFF And Write13buf(J2, 4) = &HFF Then
                    For J3 = 8 To 16
                        Write13buf(J2, J3) = 255
                    Next J3
                Else


                    For J3 = 8 To 16
                        Write13buf(J2, J3) = ReadData(5 + J2, J3)
                    Next J3
                End If
            Next J2

            ' Each pass sends Write13buf row J2, so A and B must lie in the range 0 to 17.
            For J2 = A To B


                Dim I As Integer
                Dim BytesWaiting As Integer

                For I = 0 To 16
                    SendBytes1(I) = Write13buf(J2, I)
                Next I

                ReceivedType = 5
                Form1.SerialPort1.DiscardOutBuffer()
                Form1.SerialPort1.DiscardInBuffer()
                Form1.SerialPort1.Write(SendBytes1, 0, 17)

                Sleep(10)

                WaitCount = 0

                ' Polls every 10 ms for up to 601 passes, about 6 s, until at least 18 bytes are
                ' waiting.
                Do
                    WaitCount = WaitCount + 1
                    Sleep(10)
                    BytesWaiting = Form1.SerialPort1.BytesToRead
                Loop Until WaitCount > 600 Or BytesWaiting >= 18

                ' The bar moves before the reply is checked, so a block that fails still counts
                ' one step.
                Form2.ProgressBar1.Value += 1


                If WaitCount > 600 Then
                    Return False

                Else


                    ' An exception while reading the reply fails the write.
                    Try
                        Sleep(10)


                        ReDim ReplyBuf(Form1.SerialPort1.BytesToRead - 1)
                        Form1.SerialPort1.Read(ReplyBuf, 0, Form1.SerialPort1.BytesToRead)

                        ' Only byte 17 of the reply is checked, and it must be 0x66. A shorter
                        ' reply makes this index throw, and the Catch returns False.
                        If ReplyBuf(17) = &H66 Then

                        Else
                            Return False
                        End If

                    Catch
                        Return False
                    End Try

                End If
            Next J2

            ' Ends the write session with the same single "b" byte that ReadFQData uses, and
            ' returns True without checking any reply.
            Dim BUFF(0) As Byte
            BUFF(0) = Asc("b")
            Form1.SerialPort1.DiscardOutBuffer()
            Form1.SerialPort1.DiscardInBuffer()
            Form1.SerialPort1.Write(BUFF, 0, 1)
            Form1.SerialPort1.Read(ReceiveBuf, 0, Form1.SerialPort1.BytesToRead)
            Return True

        End If
    End Function

End Module
