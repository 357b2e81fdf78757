' Stand-in for the measure car (H0 or TT) on its USB serial port, for trying the program
' without a car. It makes a pseudo-terminal, links its other end as /dev/ttyUSB<n> (a name that
' Mono's SerialPort.GetPortNames lists) and answers what the program sends from settings kept in
' memory, as src/USB_Port.vb and the forms read them. Every line it sends ends with CR.
'   Application mode, while the port is open: a status line "|PMW|" (H0) or "|PMWT" (TT) every
'   300 ms; <RA>/<WA..> addresses, <RW>/<WW..> WiFi, <RC>/<WC..> wheel factor, <RDpp>/<WDpp..>/
'   <WPpp> display pages; ESC switches to the bootloader.
'   Bootloader mode (frm_Update): ESC gives BOOT:, LOCK:, FUSE:, D_FW: and M_FW:; <WPDnnnn> then
'   528 hex characters write one 264-byte page; <WC0080> applies the pages and starts the
'   application; <WBE0000FF> restores the default settings.
' It prints one line per command received. Ctrl+C or SIGTERM removes the link, as unplugging does.
' The program opens the port only with stubs/ttyshim/ttyshim.so in its LD_PRELOAD.
' Usage: mono Car.exe [H0|TT] [/dev/ttyUSB<n>]   (defaults: H0, the first free /dev/ttyUSB<n>)
Module Program

#Region "libc"
    Private Const O_RDWR As Integer = &H2, O_NOCTTY As Integer = &H100, O_NONBLOCK As Integer = &H800
    Private Const POLLIN As Short = &H1, POLLHUP As Short = &H10

    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Public Fd As Integer
        Public Events As Short
        Public Revents As Short
    End Structure

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(Flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function grantpt(Fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlockpt(Fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function ptsname(Fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function open(Path As String, Flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function close(Fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcgetattr(Fd As Integer, Termios As Byte()) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcsetattr(Fd As Integer, Actions As Integer, Termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(Termios As Byte())
    End Sub
    <DllImport("libc", SetLastError:=True)> Private Function poll(ByRef Fds As PollFd, Count As UIntPtr, Timeout As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function read(Fd As Integer, Buffer As Byte(), Count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function write(Fd As Integer, Buffer As Byte(), Count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function symlink(Target As String, Link As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlink(Path As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function readlink(Path As String, Buffer As Byte(), Size As IntPtr) As IntPtr
    End Function

    ''' <summary>Where a symbolic link points, or Nothing if Path is no link.</summary>
    Private Function LinkTarget(Path As String) As String
        Dim Buffer(4095) As Byte
        Dim Length As Integer = readlink(Path, Buffer, New IntPtr(Buffer.Length)).ToInt32()
        Return If(Length < 0, Nothing, Encoding.UTF8.GetString(Buffer, 0, Length))
    End Function
#End Region

#Region "The car's memory"
    Private Kind As String = "H0"
    Private Const BootVersion As String = "12", LockBits As String = "FF", FuseBits As String = "E2D9FF"
    Private Const DisplayFirmware As String = "1.0.4"
    Private Const MainFirmware As String = "1.2.0"

    Private DccAddress, LocoAddress, LocoAuto As Integer
    Private ApName, ApPassword, StationName, StationPassword As String
    ''' <summary>&amp;H80 auto channel, &amp;H40 station on, low nibble the channel.</summary>
    Private WiFiFlags As Integer
    ''' <summary>0 to 255, the factor in two's complement.</summary>
    Private WheelFactor As Integer
    ''' <summary>Pages 0 to 15, each the layout (DisplayPage.DisplayLayout_e) and six values.</summary>
    Private Pages(15)() As Byte
    Private ActivePage As Integer

    ''' <summary>Firmware pages written in the bootloader and not yet applied, by page number.</summary>
    Private FirmwarePages As New Dictionary(Of Integer, Byte())

    ''' <summary>The factory settings, at start and on &lt;WBE0000FF&gt;.</summary>
    Private Sub ResetSettings()
        DccAddress = 3
        LocoAddress = 3
        LocoAuto = 1
        ApName = "MeasureCar-" & Kind
        ApPassword = "12345678"
        WiFiFlags = &H80 Or 6
        StationName = ""
        StationPassword = ""
        WheelFactor = 0
        For Page As Integer = 0 To 15
            Pages(Page) = New Byte(6) {}
        Next
        Pages(0) = New Byte() {2, 5, 8, 0, 0, 0, 0}    ' Medium: scale speed km/h, distance m
        Pages(1) = New Byte() {1, 1, 7, 12, 13, 14, 16} ' Small: six values
        ActivePage = 0
    End Sub
#End Region

#Region "Main"
    Private Master As Integer = -1
    Private HungUp As Boolean = True
    Private Bootloader As Boolean = False

    Sub Main(Args As String())
        Dim LinkPath As String = Nothing
        For Each Arg As String In Args
            Dim Upper As String = Arg.ToUpperInvariant()
            If Upper = "H0" OrElse Upper = "HO" OrElse Upper = "TT" Then
                Kind = If(Upper = "TT", "TT", "H0")
            ElseIf Arg.StartsWith("/") Then
                LinkPath = Arg
            Else
                Console.Error.WriteLine("usage: mono Car.exe [H0|TT] [/dev/ttyUSB<n>]")
                Environment.Exit(2)
            End If
        Next
        ResetSettings()

        If LinkPath Is Nothing Then
            Dim N As Integer = 0
            While Not IsFree("/dev/ttyUSB" & N)
                N += 1
            End While
            LinkPath = "/dev/ttyUSB" & N
        ElseIf Not IsFree(LinkPath) Then
            Fail(LinkPath & " is in use")
        End If

        ' SIGINT and SIGTERM only mark the signal; the loop below sees it and removes the link.
        Dim Signals As UnixSignal() = {New UnixSignal(Mono.Unix.Native.Signum.SIGINT), New UnixSignal(Mono.Unix.Native.Signum.SIGTERM)}

        Master = posix_openpt(O_RDWR Or O_NOCTTY Or O_NONBLOCK)
        If Master < 0 OrElse grantpt(Master) <> 0 OrElse unlockpt(Master) <> 0 Then Fail("no pseudo-terminal", True)
        Dim SlaveName As String = Marshal.PtrToStringAnsi(ptsname(Master))

        ' Raw from the start, so that nothing the car sends is echoed back before the program has
        ' set the port up. The settings stay with the pseudo-terminal while the car runs.
        Dim Slave As Integer = open(SlaveName, O_RDWR Or O_NOCTTY)
        Dim Termios(255) As Byte
        If Slave < 0 OrElse tcgetattr(Slave, Termios) <> 0 Then Fail("cannot open " & SlaveName, True)
        cfmakeraw(Termios)
        If tcsetattr(Slave, 0, Termios) <> 0 Then Fail("cannot make " & SlaveName & " raw", True)
        close(Slave)

        If symlink(SlaveName, LinkPath) <> 0 Then Fail("cannot link " & LinkPath, True)
        Try
            Log(Kind & " car on " & LinkPath & " (" & SlaveName & "), application mode")
            If Not (LinkPath.StartsWith("/dev/ttyUSB") OrElse LinkPath.StartsWith("/dev/ttyACM") OrElse LinkPath.StartsWith("/dev/ttyS")) Then
                Log("note: Mono's SerialPort.GetPortNames lists only /dev/ttyS*, /dev/ttyUSB* and /dev/ttyACM*")
            End If
            Run(Signals)
        Finally
            If LinkTarget(LinkPath) = SlaveName Then unlink(LinkPath)
            close(Master)
            Log("unplugged: " & LinkPath & " removed")
        End Try
    End Sub

    ''' <summary>
    ''' True if nothing is at Path. A link left by a car that was killed, whose pseudo-terminal is
    ''' gone, is removed and counts as free.
    ''' </summary>
    Private Function IsFree(Path As String) As Boolean
        Dim Target As String = LinkTarget(Path)
        If Target IsNot Nothing AndAlso Target.StartsWith("/dev/pts/") AndAlso Not File.Exists(Target) Then
            unlink(Path)
            Target = Nothing
        End If
        Return Target Is Nothing AndAlso Not File.Exists(Path) AndAlso Not Directory.Exists(Path)
    End Function

    Private Sub Fail(Message As String, Optional WithErrno As Boolean = False)
        Console.Error.WriteLine("car: " & Message & If(WithErrno, " (errno " & Marshal.GetLastWin32Error() & ")", ""))
        Environment.Exit(1)
    End Sub

    ''' <summary>
    ''' While no one holds the port, the pseudo-terminal reports a hang-up; then nothing is sent,
    ''' but what the program wrote before it closed the port is still read and carried out.
    ''' </summary>
    Private Sub Run(Signals As UnixSignal())
        Dim Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Dim NextStatus As Long = 0
        Dim Buffer(4095) As Byte
        While Not (Signals(0).IsSet OrElse Signals(1).IsSet)
            Dim Fd As New PollFd With {.Fd = Master, .Events = POLLIN}
            poll(Fd, New UIntPtr(1), 50)
            Dim WasHungUp As Boolean = HungUp
            HungUp = (Fd.Revents And POLLHUP) <> 0
            If HungUp <> WasHungUp Then Log(If(HungUp, "port closed", "port opened"))
            Dim Count As Integer = 0
            If (Fd.Revents And POLLIN) <> 0 Then Count = read(Master, Buffer, New IntPtr(Buffer.Length)).ToInt32()
            For I As Integer = 0 To Count - 1
                Receive(Buffer(I))
            Next
            If HungUp AndAlso Count <= 0 Then
                ' poll returns at once while hung up; a command begun before the close is dropped.
                Command.Clear()
                PageNumber = -1
                Thread.Sleep(50)
            End If
            If Not HungUp AndAlso Not Bootloader AndAlso Clock.ElapsedMilliseconds >= NextStatus Then
                SendLine(If(Kind = "TT", "|PMWT", "|PMW|") & " dcc " & DccAddress & " page " & ActivePage)
                NextStatus = Clock.ElapsedMilliseconds + 300
            End If
        End While
    End Sub

    Private Sub Log(Text As String)
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & Text)
        Console.Out.Flush()
    End Sub

    ''' <summary>
    ''' One byte per character, as USB_Port.Receive turns each byte back into a character ("ÿ" is
    ''' 255), then CR.
    ''' </summary>
    Private Sub SendLine(Line As String)
        If HungUp Then Return
        Dim Bytes As New List(Of Byte)
        For Each C As Char In Line
            Bytes.Add(If(AscW(C) <= 255, CByte(AscW(C)), CByte(AscW("?"c))))
        Next
        Bytes.Add(13)
        If write(Master, Bytes.ToArray(), New IntPtr(Bytes.Count)).ToInt32() <> Bytes.Count Then Log("(not sent in full: " & Line & ")")
    End Sub
#End Region

#Region "Commands"
    ''' <summary>The command from "&lt;" on, or the hex characters of a firmware page.</summary>
    Private Command As New List(Of Byte)
    ''' <summary>The firmware page whose 528 hex characters come next without framing, or -1.</summary>
    Private PageNumber As Integer = -1
    ''' <summary>"&lt;WW" + 4 fields of 32 characters + 2 hex + "&gt;"; a "&gt;" before is part of a name.</summary>
    Private Const WiFiCommandLength As Integer = 3 + 4 * 32 + 2 + 1

    Private Sub Receive(B As Byte)
        If PageNumber >= 0 Then
            Command.Add(B)
            If Command.Count = 528 Then WritePage()
        ElseIf Command.Count = 0 Then
            If B = 27 Then
                EnterBootloader()
            ElseIf B = AscW("<"c) Then
                Command.Add(B)
            End If
        Else
            Command.Add(B)
            If B = AscW(">"c) Then
                ' The program sends its text as UTF-8 (Encoding.Default under Mono).
                Dim Text As String = Encoding.UTF8.GetString(Command.ToArray())
                If Text.StartsWith("<WW") AndAlso Text.Length < WiFiCommandLength Then Return
                Command.Clear()
                Dim Done As String = If(Bootloader, BootloaderCommand(Text), ApplicationCommand(Text))
                Log(If(Text.StartsWith("<WW"), "<WW...>", Text) & " -> " & Done)
            ElseIf Command.Count > 1024 Then
                Log("dropped an unfinished command of 1024 bytes")
                Command.Clear()
            End If
        End If
    End Sub

    ''' <summary>Carries out one command in application mode and says what it did.</summary>
    Private Function ApplicationCommand(Text As String) As String
        Dim Name As String = If(Text.Length >= 4, Text.Substring(1, 2), "")
        Dim Args As String = If(Text.Length >= 4, Text.Substring(3, Text.Length - 4), "")
        Select Case Name
            Case "RA"
                Return Reply("A" & HexDigits(DccAddress, 4) & HexDigits(LocoAddress, 4) & HexDigits(LocoAuto, 2))
            Case "WA"
                Dim Values = ParseHex(Args, 4, 4, 2)
                If Values Is Nothing Then Exit Select
                DccAddress = Values(0)
                LocoAddress = Values(1)
                LocoAuto = Values(2)
                Return "DCC address " & DccAddress & ", loco address " & LocoAddress & ", auto " & LocoAuto
            Case "RW"
                Reply("W" & Field(ApName) & Field(ApPassword) & HexDigits(WiFiFlags, 2) & Field(StationName) & Field(StationPassword))
                Return "W..., " & WiFiText()
            Case "WW"
                ' As frm_WiFiConfig.cmd_Set_Click sends it: the four fields, then the flags.
                Dim Flags = ParseHex(Args.Substring(Math.Min(Args.Length, 128)), 2)
                If Args.Length <> 130 OrElse Flags Is Nothing Then Exit Select
                ApName = Unpad(Args.Substring(0, 32))
                ApPassword = Unpad(Args.Substring(32, 32))
                StationName = Unpad(Args.Substring(64, 32))
                StationPassword = Unpad(Args.Substring(96, 32))
                WiFiFlags = Flags(0)
                Return WiFiText()
            Case "RC"
                Return Reply("C" & HexDigits(WheelFactor, 2))
            Case "WC"
                Dim Values = ParseHex(Args, 2)
                If Values Is Nothing Then Exit Select
                WheelFactor = Values(0)
                Return "wheel factor " & If(WheelFactor < 128, WheelFactor, WheelFactor - 256)
            Case "RD"
                Dim Values = ParseHex(Args, 2)
                If Values Is Nothing Then Exit Select
                ' A page past 15 does not exist and reads as Empty.
                Dim Page As Byte() = If(Values(0) <= 15, Pages(Values(0)), New Byte(6) {})
                Dim Line As String = "D" & HexDigits(Values(0), 2)
                For Each Value As Byte In Page
                    Line &= HexDigits(Value, 2)
                Next
                Return Reply(Line)
            Case "WD"
                Dim Values = ParseHex(Args, 2, 2, 2, 2, 2, 2, 2, 2)
                If Values Is Nothing OrElse Values(0) > 15 Then Exit Select
                For I As Integer = 0 To 6
                    Pages(Values(0))(I) = CByte(Values(I + 1))
                Next
                Return "page " & Values(0) & " stored"
            Case "WP"
                Dim Values = ParseHex(Args, 2)
                If Values Is Nothing OrElse Values(0) > 15 Then Exit Select
                ActivePage = Values(0)
                Return "active page " & ActivePage
        End Select
        Return "ignored"
    End Function

    Private Sub EnterBootloader()
        Dim Lines As String() = {"BOOT:" & BootVersion, "LOCK:" & LockBits, "FUSE:" & FuseBits, "D_FW:" & DisplayFirmware, "M_FW:" & MainFirmware}
        Log("ESC -> " & If(Bootloader, "", "bootloader mode: ") & String.Join(" ", Lines))
        Bootloader = True
        For Each Line As String In Lines
            SendLine(Line)
        Next
    End Sub

    ''' <summary>Carries out one command in bootloader mode and says what it did.</summary>
    Private Function BootloaderCommand(Text As String) As String
        If Text.StartsWith("<WPD") Then
            Dim Values = ParseHex(Text.Substring(4, Text.Length - 5), 4)
            If Values IsNot Nothing Then
                PageNumber = Values(0)
                Return Reply("OK") & ", 528 hex characters of page " & PageNumber & " next"
            End If
        ElseIf Text = "<WC0080>" Then
            Dim Done As String = Reply("OK")
            If FirmwarePages.Count > 0 Then
                Done &= ", " & Reply("M_UPD")
                Thread.Sleep(1000)
                Done &= " (" & FirmwarePages.Count & " pages applied), " & Reply("OK")
                FirmwarePages.Clear()
            End If
            Done &= ", " & Reply("S_APP") & ", application mode"
            Bootloader = False
            Return Done
        ElseIf Text = "<WBE0000FF>" Then
            ResetSettings()
            Return "factory reset, " & Reply("OK")
        End If
        Return "ignored"
    End Function

    ''' <summary>Stores the 264 bytes of the page announced by &lt;WPDnnnn&gt;.</summary>
    Private Sub WritePage()
        Dim Data(263) As Byte
        Dim Valid As Boolean = True
        For I As Integer = 0 To 263
            Valid = Valid AndAlso Byte.TryParse(Encoding.ASCII.GetString(Command.ToArray(), 2 * I, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, Data(I))
        Next
        If Valid Then
            FirmwarePages(PageNumber) = Data
            Log("page " & PageNumber & " (" & BitConverter.ToString(Data, 0, 4) & "...) -> " & Reply("OK"))
        Else
            Log("page " & PageNumber & " is no hex -> " & Reply("ERROR"))
        End If
        Command.Clear()
        PageNumber = -1
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>Sends the line and gives it back for the log.</summary>
    Private Function Reply(Line As String) As String
        SendLine(Line)
        Return Line
    End Function

    Private Function HexDigits(Value As Integer, Digits As Integer) As String
        Return Value.ToString("X" & Digits)
    End Function

    ''' <summary>Text split into hex numbers of the given widths, or Nothing if it does not fit.</summary>
    Private Function ParseHex(Text As String, ParamArray Widths As Integer()) As Integer()
        Dim Values(Widths.Length - 1) As Integer
        Dim Start As Integer = 0
        For I As Integer = 0 To Widths.Length - 1
            If Start + Widths(I) > Text.Length OrElse Not Integer.TryParse(Text.Substring(Start, Widths(I)), Globalization.NumberStyles.AllowHexSpecifier, Nothing, Values(I)) Then Return Nothing
            Start += Widths(I)
        Next
        Return If(Start = Text.Length, Values, Nothing)
    End Function

    Private Function WiFiText() As String
        Return "access point """ & ApName & """/""" & ApPassword & """, flags " & HexDigits(WiFiFlags, 2) & ", station """ & StationName & """/""" & StationPassword & """"
    End Function

    ''' <summary>32 characters, padded with "ÿ" (sent as byte 255).</summary>
    Private Function Field(Value As String) As String
        Return Value.PadRight(32, "ÿ"c).Substring(0, 32)
    End Function

    ''' <summary>
    ''' A field without its padding: "ÿ", or Chr(0), which frm_WiFiConfig puts in the text boxes in
    ''' place of "ÿ" and sends back as it is.
    ''' </summary>
    Private Function Unpad(Value As String) As String
        Return Value.TrimEnd("ÿ"c, ChrW(0))
    End Function
#End Region

End Module
