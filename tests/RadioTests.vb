''' <summary>
''' Runs through stubs/with-radio: the radio stand-in answers on /dev/ttyUSB0 from $RADIO_IMAGE. The
''' tests share that line and the module's globals, so they stay in this one class, which xunit runs
''' one test at a time. Each test leaves the radio without a password.
''' </summary>
Public Class RadioTests

    ''' <summary>
    ''' Main is the default Form1 instance, the same form whose controls and SerialPort1 the module
    ''' code reads through Form1.
    ''' </summary>
    Private ReadOnly Property Main As Form1
        Get
            Return Analog1.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>
    ''' ReadWrite_Comport's steps up to the password check, on the port that Set_comport chose.
    ''' </summary>
    Private Sub StartSession(ByVal Password As String)
        CommandLoad()
        ' COMStatus holds the port name the way Set_comport leaves it, and SerialPort1 takes its
        ' name from there.
        Main.COMStatus.Text = "/dev/ttyUSB0"
        Main.TextBox1.Text = Password
        Main.SerialPort1.PortName = Main.COMStatus.Text
        UART_Init()
        Main.SerialPort1.Open()
        ' The handshake must succeed before SendStart can run; either failing stops the test.
        Assert.True(Connect())
        Assert.True(SendStart())
    End Sub

    Private Sub WriteRadio(ByVal NewPassword As String)
        StartSession("")
        ' An empty TextBox1 passes the password check only while the radio has no password.
        Assert.True(PassWordFlag)
        Main.TextBox2.Text = NewPassword
        Assert.True(WriteData(0, 17))
        Main.SerialPort1.Close()
    End Sub

    Private Function RadioImage() As Byte()
        ' The radio rewrites this file after each write it accepts, so it shows exactly what
        ' reached the radio.
        Return IO.File.ReadAllBytes(Environment.GetEnvironmentVariable("RADIO_IMAGE"))
    End Function

    <Fact>
    Public Sub CommandLoadBuildsTheFrames()
        CommandLoad()
        Dim Handshake() As Byte = {&H2, &H44, &H4C, &H48, &H47, &H52, &H41, &H35}
        For K As Integer = 0 To 7
            Assert.Equal(Handshake(K), WriteBuf(1, K))
        Next
        Assert.Equal(7, ComD(1))
        Assert.Equal(0, ComD(4))
        Assert.Equal(New Byte() {&H52, &H0, &H1A, &HD}, New Byte() {WriteBuf(7, 0), WriteBuf(7, 1), WriteBuf(7, 2), WriteBuf(7, 3)})
        Assert.Equal(3, ComD(7))

        ' A frame string that stops short still leaves ComD(7) at 3.
        StrData(7, "52 00 1")
        Assert.Equal(3, ComD(7))
    End Sub

    <Fact>
    Public Sub PortChoiceEnablesOnlyExistingPorts()
        Dim Ports As Form3 = Analog1.My.MyProject.Forms.Form3
        Get_PortName()
        ' Only the button for a port that exists is enabled: RadioButton5 is, RadioButton1 is not.
        Assert.True(Ports.RadioButton5.Enabled)
        Assert.False(Ports.RadioButton1.Enabled)

        Ports.RadioButton5.Checked = True
        Set_comport()
        Assert.Equal("/dev/ttyUSB0", Main.COMStatus.Text)
    End Sub

    <Fact>
    Public Sub ReadFillsReadDataAndTheGrid()
        Dim I, COL As Integer
        For I = 5 To 22
            For COL = 4 To 16
                ' Each cell gets a distinct pattern value, for example (5 * 11 + 4) = 59 for row
                ' 5, column 4, so a misplaced byte shows.
                ReadData(I, COL) = (I * 11 + COL) Mod 256
            Next
        Next
        WriteRadio("")
        Dim Image() As Byte = RadioImage()
        ' Clearing makes sure every value checked below came back from the radio.
        Array.Clear(ReadData, 0, ReadData.Length)

        StartSession("")
        Assert.True(ReadFQData(5, 22))
        For I = 5 To 22
            For COL = 0 To 16
                ' ReadFQData fills CopyReadData, so rows 5 to 22 are copied into ReadData before
                ' ReadToLoad shows them.
                ReadData(I, COL) = CopyReadData(I, COL)
            Next
        Next
        Main.SerialPort1.Close()
        ReadToLoad()

        For I = 5 To 22
            For COL = 4 To 16
                Assert.Equal(Image((I - 5) * 13 + COL - 4), ReadData(I, COL))
                Assert.Equal(ToHexByte(ReadData(I, COL)), Main.DataGridView1.Rows(I - 5).Cells(COL - 4).Value)
            Next
        Next
        Assert.Equal(CByte(5 * 11 + 4), ReadData(5, 4))
        Assert.Equal(CByte(21 * 11 + 16), ReadData(21, 16))
    End Sub

    <Fact>
    Public Sub WriteStoresReadDataAndBlanksEmptyRecords()
        Dim COL As Integer
        For COL = 4 To 16
            ReadData(5, COL) = COL
            ' Row 6 starts with FF in columns 4 to 7 and has 12 after them, yet all 13 of its
            ' stored bytes are expected to be FF.
            ReadData(6, COL) = If(COL < 8, &HFF, &H12)
        Next
        WriteRadio("")
        Dim Image() As Byte = RadioImage()
        For COL = 4 To 16
            Assert.Equal(CByte(COL), Image(COL - 4))
            Assert.Equal(CByte(&HFF), Image(13 + COL - 4))
        Next
    End Sub

    <Fact>
    Public Sub CellEditReachesReadData()
        Main.DataGridView1.Rows(2).Cells(3).Value = "A5"
        ' Row 2, column 3 maps to ReadData(2 + 5, 3 + 4), and "A5" is read as hex.
        Assert.Equal(CByte(&HA5), ReadData(7, 7))
    End Sub

    <Fact>
    Public Sub PasswordIsCheckedWrittenAndCleared()
        WriteRadio("abc")
        Assert.False(MIMACLEAR)

        StartSession("xyz")
        ' A wrong password leaves PassWordFlag False; the port is closed before the next session
        ' reopens it.
        Assert.False(PassWordFlag)
        Main.SerialPort1.Close()
        StartSession("abc")
        Assert.True(PassWordFlag)
        ' An empty new password clears the radio's password and sets MIMACLEAR.
        Main.TextBox2.Text = ""
        Assert.True(WriteData(0, 17))
        Main.SerialPort1.Close()
        Assert.True(MIMACLEAR)

        StartSession("")
        Assert.True(PassWordFlag)
        Main.SerialPort1.Close()
    End Sub

    <Fact>
    Public Sub RefusedHandshakeFailsAndClosesThePort()
        CommandLoad()
        ' With the last handshake byte changed from 35 to 36, the radio's comparison fails and it
        ' sends no 06.
        WriteBuf(1, 7) = &H36
        Main.SerialPort1.PortName = "/dev/ttyUSB0"
        UART_Init()
        Main.SerialPort1.Open()
        Assert.False(Connect())
        Assert.False(Main.SerialPort1.IsOpen)
        ' The frames are rebuilt so the altered handshake does not reach later tests.
        CommandLoad()
    End Sub
End Class
