' Stand-in for the handheld radio at the far end of the programming cable: a device, so not rebuilt,
' only answered as its protocol says. Arguments: its end of the serial line and a memory image file
' (234 bytes; a missing file is a blank radio, all FF). Like the cable, it echoes every byte it gets.
Module Radio
    Const Handshake As String = "DLHGRA5"
    Const Model As String = "RADIO1"
    Dim Port As IO.Ports.SerialPort
    Dim Image As String
    Dim Memory(233) As Byte

    Sub Main(ByVal Args() As String)
        Image = Args(1)
        If IO.File.Exists(Image) Then
            Memory = IO.File.ReadAllBytes(Image)
        Else
            For I As Integer = 0 To 233
                Memory(I) = &HFF
            Next
        End If
        Port = New IO.Ports.SerialPort(Args(0), 9600)
        Port.Open()

        Dim Connected As Boolean = False
        Dim Got() As Byte
        Do
            Select Case Take(IO.Ports.SerialPort.InfiniteTimeout)
                Case &H2
                    ' The handshake's 8 bytes come in one write; the model request 02 comes alone.
                    Dim NextByte As Integer = Take(50)
                    If NextByte < 0 Then
                        If Connected Then Answer(Text.Encoding.ASCII.GetBytes(Model), {&H6})
                    Else
                        Got = TakeBytes(6)
                        Connected = Got IsNot Nothing AndAlso Chr(NextByte) & Text.Encoding.ASCII.GetString(Got) = Handshake
                        If Connected Then Answer({&H6})
                    End If
                Case &H6
                    If Connected Then Answer({&H6})
                Case &H5
                    If Connected Then Answer(Slice(221, 6))
                Case &H52
                    Got = TakeBytes(3)
                    If Connected AndAlso Valid(Got) Then Answer({&H57, Got(0), Got(1), &HD}, Slice(Got(0) * 256 + Got(1), 13))
                Case &H57
                    Got = TakeBytes(16)
                    If Connected AndAlso Valid(Got) Then
                        Array.Copy(Got, 3, Memory, Got(0) * 256 + Got(1), 13)
                        IO.File.WriteAllBytes(Image, Memory)
                        Answer({&H66})
                    End If
                Case &H62
                    Connected = False
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' A frame's address and CR: hi, lo, 0D, naming a whole record inside the memory.
    ''' </summary>
    Function Valid(ByVal Got() As Byte) As Boolean
        Return Got IsNot Nothing AndAlso Got(2) = &HD AndAlso Got(0) * 256 + Got(1) + 13 <= 234
    End Function

    Function Slice(ByVal Start As Integer, ByVal Count As Integer) As Byte()
        Dim Part(Count - 1) As Byte
        Array.Copy(Memory, Start, Part, 0, Count)
        Return Part
    End Function

    ''' <summary>
    ''' The next byte, echoed; -1 when none comes within Timeout ms.
    ''' </summary>
    Function Take(ByVal Timeout As Integer) As Integer
        Port.ReadTimeout = Timeout
        Try
            Take = Port.ReadByte()
        Catch ex As TimeoutException
            Return -1
        End Try
        Port.Write({CByte(Take)}, 0, 1)
    End Function

    ''' <summary>
    ''' The next Count bytes of a frame, or Nothing when the frame stops short.
    ''' </summary>
    Function TakeBytes(ByVal Count As Integer) As Byte()
        Dim Got(Count - 1) As Byte
        For I As Integer = 0 To Count - 1
            Dim B As Integer = Take(500)
            If B < 0 Then Return Nothing
            Got(I) = B
        Next
        Return Got
    End Function

    Sub Answer(ByVal ParamArray Parts()() As Byte)
        For Each Part As Byte() In Parts
            Port.Write(Part, 0, Part.Length)
        Next
    End Sub
End Module
