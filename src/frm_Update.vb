Imports System.ComponentModel
Imports System.IO
Imports System.Net

Public Class frm_Update

    ''' <summary>
    ''' Signature for marshalling a received line onto the form's UI thread, so the state machine in
    ''' _Port_ReceivePacket can touch controls directly.
    ''' </summary>
    Private Delegate Sub D_Port_ReceivePacket(ByVal Line As String)
    Private Delegate Sub D_RefreshProgressBar(ByVal Value As Integer)

    ''' <summary>
    ''' Drives how _Port_ReceivePacket reads the next received line: IDLE parses tagged status
    ''' lines, while every other state waits for a reply starting with "OK" and returns to IDLE on
    ''' anything else.
    ''' </summary>
    Private Enum State_t
        IDLE = 0
        PREPARE_PAGEWRITE = 1
        WRITE_PAGE = 2
        TRANSFER_FINISH = 3
        UPDATE_MAIN = 4
        UPDATE_DISPLAY = 5
    End Enum

#Region "init"

    ''' <summary>
    ''' Wraps the given serial port, connects and sends byte 27 to start the bootloader handshake.
    ''' Timer1 repeats that send until an "M_FW:" line arrives. The wait cursor set here also blocks
    ''' closing, because UpdateForm_Closing cancels any close while the cursor is WaitCursor.
    ''' </summary>
    Public Sub New(ByRef USB_Port As IO.Ports.SerialPort)
        InitializeComponent()
        Port = New USB_Port(USB_Port)
        Port.Connect() 'connect
        Port.SendByte(27)
        l_Progress.Text = "Start Bootloader"
        Cursor = Cursors.WaitCursor
        State = State_t.IDLE ' Reset State
        gb_Update.Enabled = True
        Timer1.Start()
        AddKeyDownHandler(Me)
        ' When IsTT is set, the display-firmware field and its label are disabled, although
        ' "D_FW:" lines still fill the text box.
        If MainGlobal.IsTT Then
            Label5.Enabled = False
            txt_DisplayFirmware.Enabled = False
        End If
    End Sub

    Private Sub cmd_OpenMainFirmware_Click(sender As Object, e As EventArgs) Handles cmd_OpenMainFirmware.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txt_Firmware.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Recurses depth-first so every nested control, not only the form, gets the Escape handler and
    ''' Escape closes the form whatever has focus.
    ''' </summary>
    Private Sub AddKeyDownHandler(ByRef Control As Control)
        For Each c As Control In Control.Controls
            AddKeyDownHandler(c)
        Next
        AddHandler Control.KeyDown, AddressOf Form1_KeyDown
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub
#End Region

#Region "Port"
    Private WithEvents Port As USB_Port
    Private isBootloader As Boolean = False
    Private isFirstRun As Boolean = True
    Private firmwareTempFile As String = String.Empty

    ''' <summary>
    ''' The port raises ReceivePacket for each received line. Invoke blocks until the UI thread has
    ''' run the state machine for that line, so lines are handled one at a time and in arrival
    ''' order.
    ''' </summary>
    Private Sub Port_ReceivePacket(ByVal Line As String) Handles Port.ReceivePacket
        Invoke(New D_Port_ReceivePacket(AddressOf _Port_ReceivePacket), Line)
    End Sub

    Private Sub _Port_ReceivePacket(ByVal Line As String)
        Select Case State
#Region "State_Idle"
            Case State_t.IDLE
                If (Line.Length >= 5) Then
                    Select Case Line.Substring(0, 5)
                        Case "BOOT:"
                            ' The version is built from the two characters after the tag, e.g.
                            ' "BOOT:12" shows as "1.2"; a line shorter than 7 characters would
                            ' throw here.
                            txt_BootVersion.Text = Line.Substring(5, 1) & "." & Line.Substring(6, 1)
                        Case "LOCK:"
                            txt_BootLock.Text = Line.Substring(5)
                        Case "FUSE:"
                            txt_BootFuses.Text = Line.Substring(5)
                        Case "D_FW:"
                            txt_DisplayFirmware.Text = Line.Substring(5)

                        ' An "M_FW:" line confirms that the bootloader is active. It enables the
                        ' action buttons and stops the retry timer, and the Default cursor lets
                        ' the form be closed again.
                        Case "M_FW:"
                            l_Progress.Text = "Bootloader Mode"
                            Cursor = Cursors.Default
                            isBootloader = True

                            cmd_FactoryReset.Enabled = True
                            cmd_Update.Enabled = True
                            Timer1.Stop()

                            txt_MainFirmware.Text = Line.Substring(5)

                            Dim firmwareVersion = Split(txt_MainFirmware.Text, ".")
                            Dim tmp As New Version(Integer.Parse(firmwareVersion(0), Globalization.NumberStyles.HexNumber),
                                                   Integer.Parse(firmwareVersion(1), Globalization.NumberStyles.HexNumber),
                                                   Integer.Parse(firmwareVersion(2), Globalization.NumberStyles.HexNumber),
                                                   0)
                            txt_MainFirmware.Text = tmp.ToString

                            ' The stored version is offered only on the first "M_FW:" this form
                            ' sees (isFirstRun) and only if it is newer than the device's.
                            ' Answering Yes starts the transfer directly through cmd_Update_Click,
                            ' replacing any path already in the box.
                            If MainGlobal.IsTT Then
                                If isFirstRun AndAlso Not String.IsNullOrEmpty(Settings.firmware_TT_version) AndAlso Not String.IsNullOrEmpty(Settings.firmware_TT_path) AndAlso tmp < New Version(Settings.firmware_TT_version) Then
                                    Dim resources As ComponentResourceManager = New SingleAssemblyComponentResourceManager(GetType(frm_Update))
                                    If MsgBox(resources.GetString("MeasureCarFirmwareUpdateMessage", System.Globalization.CultureInfo.CurrentUICulture), vbInformation + vbYesNo, resources.GetString("MeasureCarFirmwareUpdateTitle", System.Globalization.CultureInfo.CurrentUICulture)) = MsgBoxResult.Yes Then
                                        txt_Firmware.Text = Settings.firmware_TT_path
                                        cmd_Update_Click(Me, New EventArgs())
                                    End If
                                End If
                            Else
                                If isFirstRun AndAlso Not String.IsNullOrEmpty(Settings.firmware_H0_version) AndAlso Not String.IsNullOrEmpty(Settings.firmware_H0_path) AndAlso tmp < New Version(Settings.firmware_H0_version) Then
                                    Dim resources As ComponentResourceManager = New SingleAssemblyComponentResourceManager(GetType(frm_Update))
                                    If MsgBox(resources.GetString("MeasureCarFirmwareUpdateMessage", System.Globalization.CultureInfo.CurrentUICulture), vbInformation + vbYesNo, resources.GetString("MeasureCarFirmwareUpdateTitle", System.Globalization.CultureInfo.CurrentUICulture)) = MsgBoxResult.Yes Then
                                        txt_Firmware.Text = Settings.firmware_H0_path
                                        cmd_Update_Click(Me, New EventArgs())
                                    End If
                                End If
                            End If

                            isFirstRun = False
                        ' "M_UPD" and "D_UPD" switch to a state that expects a single "OK" line.
                        ' The marquee style shows activity because no page count is known.
                        Case "M_UPD"
                            l_Progress.Text = "Update Main-Controller"
                            State = State_t.UPDATE_MAIN
                            pb_UpdateState.Style = ProgressBarStyle.Marquee
                        Case "D_UPD"
                            l_Progress.Text = "Update Display-Controller"
                            State = State_t.UPDATE_DISPLAY
                            pb_UpdateState.Style = ProgressBarStyle.Marquee
                        ' The wait cursor set here keeps the form from closing until the "|PMW|"
                        ' or "|PMWT" line arrives and resets it.
                        Case "S_APP"
                            l_Progress.Text = "Start Application"
                            Cursor = Cursors.WaitCursor
                            pb_UpdateState.Style = ProgressBarStyle.Continuous
                            gb_Update.Enabled = False
                        ' Setting isBootloader to False before Close makes UpdateForm_Closing take
                        ' the disconnect branch instead of sending the start command again.
                        Case "|PMW|", "|PMWT" 'application running
                            l_Progress.Text = "Application running"
                            Cursor = Cursors.Default
                            isBootloader = False
                            Me.Close() 'close update-form
                    End Select
                End If
#End Region
#Region "State_PrepareWrite"
            ' Lines that are not "OK" are ignored here without leaving the state, unlike
            ' WRITE_PAGE, which treats them as errors.
            Case State_t.PREPARE_PAGEWRITE
                If (Line.Length >= 2) Then
                    If Line.Substring(0, 2) = "OK" Then 'start PageWrite
                        'fill special Pagebuffer
                        Dim PaketBuffer = ""
                        ' Takes exactly 264 bytes from UpdateData_ptr and encodes each as two
                        ' upper-case hex digits (e.g. 10 becomes "0A"), so each data packet is 528
                        ' characters. UpdateData_ptr ends up advanced by one page.
                        For i As Integer = 0 To 263
                            PaketBuffer &= Hex(UpdateData(UpdateData_ptr)).PadLeft(2, "0")
                            UpdateData_ptr += 1
                        Next
                        'Send Page
                        If (IsNothing(Port) = False AndAlso Port.isOpen = True) Then 'connection is OK
                            Port.Send(PaketBuffer)
                            ' The page number is raised after the data has been sent, so the next
                            ' "<WPD…>" command in WRITE_PAGE names the following page.
                            UpdateDataPage_ptr += 1 'next page (PageWriteCommand)
                            State = State_t.WRITE_PAGE
                        Else '>Error
                            MsgBox("connection failed", MsgBoxStyle.Critical)
                            State = State_t.IDLE
                        End If

                    End If
                End If
#End Region
#Region "State_WritePage"
            Case State_t.WRITE_PAGE
                If Line.Length >= 2 AndAlso Line.Substring(0, 2) = "OK" Then 'start PageWrite
                    ' Progress counts pages sent so far; _RefreshProgressBar drops values above
                    ' the bar's Maximum.
                    Invoke(New D_RefreshProgressBar(AddressOf _RefreshProgressBar), UpdateDataPage_ptr)
                    ' Another page is requested only if a whole 264-byte block remains. For
                    ' example, a 1000-byte file sends pages at offsets 0, 264 and 528, and at
                    ' offset 792 the test fails (792+264 > 1000), so the finish command follows.
                    If UpdateData.Length >= UpdateData_ptr + 264 Then
                        If IsNothing(Port) = False AndAlso Port.isOpen = True Then
                            ' The page command carries the page number as four hex digits, e.g.
                            ' page 10 becomes "<WPD000A>".
                            Port.Send("<WPD" & Hex(UpdateDataPage_ptr).PadLeft(4, "0") & ">")
                            State = State_t.PREPARE_PAGEWRITE
                        Else '>Error
                            MsgBox("connection failed", MsgBoxStyle.Critical)
                            State = State_t.IDLE
                        End If
                    Else 'transfer finished
                        ' "<WC0080>" ends the transfer. UpdateForm_Closing also sends it when
                        ' leaving the bootloader and labels it "Start Application".
                        Port.Send("<WC0080>")
                        State = State_t.TRANSFER_FINISH
                    End If
                Else '>Error
                    MsgBox("connection failed", MsgBoxStyle.Critical)
                    State = State_t.IDLE
                End If
#End Region
#Region "State_TransferFinish"
            Case State_t.TRANSFER_FINISH
                If Line.Length >= 2 AndAlso Line.Substring(0, 2) = "OK" Then
                    State = State_t.IDLE
                    ' Relabelling the button signals completion. Its click handler only sets
                    ' DialogResult.
                    cmd_OK.Text = "OK"
                Else '>Error
                    MsgBox("connection failed", MsgBoxStyle.Critical)
                    State = State_t.IDLE
                End If
#End Region
#Region "State_UpdateMain"
            Case State_t.UPDATE_MAIN
                If Line.Length >= 2 AndAlso Line.Substring(0, 2) = "OK" Then
                    State = State_t.IDLE
                Else '>Error
                    MsgBox("updated failed", MsgBoxStyle.Critical)
                    State = State_t.IDLE
                End If
#End Region
#Region "State_UpdateDisplay"
            Case State_t.UPDATE_DISPLAY
                If Line.Length >= 2 AndAlso Line.Substring(0, 2) = "OK" Then
                    State = State_t.IDLE
                Else '>Error
                    MsgBox("updated failed", MsgBoxStyle.Critical)
                    State = State_t.IDLE
                End If
#End Region
        End Select
    End Sub

#End Region

#Region "State & Timer & still Running"
    ''' <summary>
    ''' Current protocol state read by _Port_ReceivePacket; it is changed from both received lines
    ''' and button handlers.
    ''' </summary>
    Private State As State_t
    ''' <summary>
    ''' Number of bootloader handshake attempts Timer1 makes before reporting failure.
    ''' </summary>
    Private Repeat_Counter = 3

    Private UpdateThread As Threading.Thread

    '------- Update Stuff
    Private UpdateData As Byte()
    ''' <summary>
    ''' Index of the next page to announce with "&lt;WPD…&gt;". After each data packet,
    ''' UpdateData_ptr equals this value times 264.
    ''' </summary>
    Private UpdateDataPage_ptr As Integer
    ''' <summary>
    ''' Byte offset in UpdateData of the next byte to send.
    ''' </summary>
    Private UpdateData_ptr As Integer
#End Region

#Region "update"
    ''' <summary>
    ''' Loads the whole firmware file into UpdateData, resets both pointers and announces page 0.
    ''' The device's "OK" then drives PREPARE_PAGEWRITE and WRITE_PAGE in turn until the file is
    ''' sent. This handler is also called from the "M_FW:" branch for the offered update.
    ''' </summary>
    Private Sub cmd_Update_Click(sender As Object, e As EventArgs) Handles cmd_Update.Click

        If My.Computer.FileSystem.FileExists(txt_Firmware.Text) Then
            Using input As New FileStream(txt_Firmware.Text, FileMode.Open, FileAccess.Read)
                ReDim UpdateData(input.Length - 1)
                input.Read(UpdateData, 0, input.Length)
            End Using

            ' The division gives a Double that is rounded into the Integer Maximum, e.g. 1000/264
            ' = 3.79 gives 4, so the bar may not reach its end.
            pb_UpdateState.Maximum = UpdateData.Count / 264
            pb_UpdateState.Value = 0
            UpdateDataPage_ptr = 0
            UpdateData_ptr = 0
            If IsNothing(Port) = False AndAlso Port.isOpen = True Then
                Port.Send("<WPD" & Hex(UpdateDataPage_ptr).PadLeft(4, "0") & ">")
                l_Progress.Text = "transfer file"
                State = State_t.PREPARE_PAGEWRITE
            Else '>Error
                MsgBox("connection failed", MsgBoxStyle.Critical)
                State = State_t.IDLE
            End If
        Else
            MsgBox("fail to open firmware file", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' The guard keeps Value within Maximum, because a ProgressBar throws when Value exceeds
    ''' Maximum.
    ''' </summary>
    Private Sub _RefreshProgressBar(ByVal Value As Integer)
        If pb_UpdateState.Maximum >= Value Then
            pb_UpdateState.Value = Value
        End If
    End Sub

    ''' <summary>
    ''' Closing is a two-step handshake while in bootloader mode: the first close sends the start
    ''' command, sets the wait cursor and is cancelled. The form closes only when "|PMW|" or "|PMWT"
    ''' arrives, which clears isBootloader and calls Close again. The port is disconnected only on
    ''' that final close.
    ''' </summary>
    Private Sub UpdateForm_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' close / Stop Call
        'First click on X will reset Mainc back to Power_UP

        If Cursor = Cursors.WaitCursor Then
            e.Cancel = True
        Else
            If isBootloader = True Then
                Try
                    If IsNothing(Port) = False AndAlso Port.isOpen = True Then
                        Port.Send("<WC0080>")
                        l_Progress.Text = "Start Application"
                        Cursor = Cursors.WaitCursor
                        e.Cancel = True
                    End If
                Catch ex As Exception
                    isBootloader = False
                    Port = Nothing
                End Try
            Else
                Try 'close port
                    ' Disconnect errors are swallowed so the form always closes.
                    Port.Disconnect(1000)
                Catch ex As Exception
                End Try
                Port = Nothing
            End If
        End If
    End Sub

    Private Sub cmd_OK_Click(sender As Object, e As EventArgs) Handles cmd_OK.Click
        DialogResult = DialogResult.OK
    End Sub
#End Region

#Region "DoTimer"

    ''' <summary>
    ''' While no "M_FW:" line has arrived, each tick reconnects if needed and resends byte 27. After
    ''' Repeat_Counter reaches 0, the timer stops and failure is reported. With the initial count of
    ''' 3, three retries follow the constructor's first attempt.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        If Repeat_Counter > 0 Then
            If isBootloader = False Then
                If (IsNothing(Port) = False) Then 'bootloader-connect
                    If Not Port.isOpen Then Port.Connect()

                    Port.SendByte(27)
                    l_Progress.Text = "Start Bootloader"
                    Cursor = Cursors.WaitCursor
                    State = State_t.IDLE
                End If
            Else
                Timer1.Stop()
            End If
            Repeat_Counter -= 1
        Else 'no answer -> 3 Sek
            Timer1.Stop()
            Cursor = Cursors.Default
            MsgBox("Fail to Connect", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' The short sleep gives the reset command time to leave before Close. Because isBootloader is
    ''' still True here, UpdateForm_Closing then sends "&lt;WC0080&gt;" and waits for the
    ''' application to report running.
    ''' </summary>
    Private Sub cmd_FactoryReset_Click(sender As Object, e As EventArgs) Handles cmd_FactoryReset.Click
        Dim result = MsgBox(My.Resources.Resources.FactoryReset, MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            Port.Send("<WBE0000FF>")
            Threading.Thread.Sleep(10)
            Close()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Load runs after the constructor and pre-fills the path stored in Settings for the current
    ''' variant (TT or H0). An "M_FW:" update offer can later replace it.
    ''' </summary>
    Private Sub frm_Update_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txt_Firmware.Text = String.Empty
        If MainGlobal.IsTT Then
            If Not String.IsNullOrEmpty(Settings.firmware_TT_path) Then
                txt_Firmware.Text = Settings.firmware_TT_path
            End If
        Else
            If Not String.IsNullOrEmpty(Settings.firmware_H0_path) Then
                txt_Firmware.Text = Settings.firmware_H0_path
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the current firmware for the variant and caches it in the temp folder under a name
    ''' that includes its version. If a file with that name already exists, it is reused without
    ''' downloading. Any failure, including in the lookup, clears the path and shows the download
    ''' error.
    ''' </summary>
    Private Async Sub cmd_LoadFromWeb_Click(sender As Object, e As EventArgs) Handles cmd_LoadFromWeb.Click
        If MsgBox(My.Resources.Resources.Update_Download_Message, vbQuestion + vbYesNo, My.Resources.Resources.Update_Download_Title) = MsgBoxResult.Yes Then
            Try
                txt_Firmware.Text = String.Empty
                Dim soft = WebService.c_Software.GetSoftware(IIf(MainGlobal.IsTT, "fb8bda04-dd7d-3f6b-bae7-d6604f606e33", "d6a0b827-5117-3d47-dbef-4ee40727ea81"))
                Dim localName As String = Path.Combine(Path.GetTempPath(), "SOLDERA_MeasureCar_" & IIf(MainGlobal.IsTT, "TT", "H0") & "_Firmware_" & soft.version & ".pfw")
                If File.Exists(localName) Then
                    txt_Firmware.Text = localName
                Else
                    ' The download URL is the service base plus the software id and "/master"; the
                    ' whole response is buffered in memory before being written to the temp file.
                    Dim req As WebRequest = WebRequest.Create(WebService.c_Software.WebServiceUrl & soft.id & "/master")

                    Dim resp As HttpWebResponse = req.GetResponse()

                    Try
                        Using stream As Stream = resp.GetResponseStream()
                            Using output As New MemoryStream
                                Await stream.CopyToAsync(output)
                                File.WriteAllBytes(localName, output.ToArray())
                            End Using
                            stream.Close()
                        End Using
                        resp.Close()
                        txt_Firmware.Text = localName
                    Catch ex As Exception
                        Throw
                    End Try
                End If

            Catch ex As Exception
                txt_Firmware.Text = String.Empty
                MsgBox(My.Resources.Resources.Update_Download_Error, MsgBoxStyle.Critical, My.Resources.Resources.Update_Download_Title)
            End Try

        End If
    End Sub
End Class
