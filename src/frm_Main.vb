' The main window of a configuration tool for a measuring car attached over a serial port.
' Connection state lives in MainGlobal.USB_Port: isConnected reads it, and its setter updates the
' status label, caption and buttons, and starts or stops Timer1, which watches for the port
' vanishing. Each configuration button opens a dialog and hands it the shared port. On load, two
' worker threads query the web service: one fetches H0 and TT firmware into Settings, and one
' compares this tool's version, handing UI changes back through Invoke.
Imports System.IO
Imports System.IO.Ports
Imports System.Net
Imports System.Threading
Partial Public Class frm_Main
    ''' <summary>
    ''' Major and minor assembly version, with the minor padded to two digits; version 1.5 gives
    ''' "1.05", which Check_CT parses back as 1.5.
    ''' </summary>
    Private Shared CT_VERSION = $"{System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major}.{System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor:00}"
    ''' <summary>
    ''' This program's own entry in the web service's software list.
    ''' </summary>
    Private Const CT_ID = "5b0e2f6c-3a41-4c8e-9d17-c7a2e4f08b63"
    ''' <summary>
    ''' Set only by Check_CT when a newer version exists; while it is Nothing, cmd_ToolUpdate_Click
    ''' does nothing.
    ''' </summary>
    Private ToolUpdateUrl As String

    ''' <summary>
    ''' Has no backing field: writing False clears the port, while writing True only refreshes the
    ''' UI, so MainGlobal.USB_Port must already be set before True is assigned.
    ''' </summary>
    Private Property isConnected As Boolean
        Get
            Return Not IsNothing(MainGlobal.USB_Port)
        End Get
        Set(value As Boolean)
            If value Then
                l_State.ForeColor = Color.Green
                l_State.Text = My.Resources.Connected
                Dim resources As System.ComponentModel.ComponentResourceManager = New SingleAssemblyComponentResourceManager(GetType(frm_Main))
                ' The caption is prefixed "TT " or "H0 " by IsTT, in front of the localized text
                ' from the form's resources.
                lbl_measurecar_caption.Text = IIf(IsTT, "TT ", "H0 ") & resources.GetString("lbl_measurecar_caption.Text")
                Timer1.Start()
            Else
                ' Clearing the port makes the getter return False from here on.
                MainGlobal.USB_Port = Nothing
                l_State.ForeColor = Color.Red
                l_State.Text = My.Resources.Disconnected
                lbl_measurecar_caption.Text = String.Empty
                Timer1.Stop()
            End If
            cmd_Connect.Enabled = Not value
            cmd_Update.Enabled = value
            cmd_WiFiConfig.Enabled = value
            cmd_DCCConfig.Enabled = value
            ' Display configuration stays disabled for TT devices even while connected.
            cmd_DisplayConfig.Enabled = IIf(IsTT, False, value)
            cmd_Calibration.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' If the open port's name is no longer in the system's port list, for example after
    ''' unplugging, the form switches to disconnected.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If (MainGlobal.USB_Port IsNot Nothing) Then
            Dim check As Boolean = False
            For Each port As String In SerialPort.GetPortNames
                If port = MainGlobal.USB_Port.PortName Then
                    check = True
                    Exit For
                End If
            Next
            If Not check Then
                isConnected = False
            End If
        End If
    End Sub

    Private Sub cmd_Connect_Click(sender As Object, e As EventArgs) Handles cmd_Connect.Click

        Dim fc = New frm_Connection(Me)
        fc.ShowDialog()

        ' The dialog reports success only by setting MainGlobal.USB_Port, so the state is re-read
        ' from there.
        isConnected = Not IsNothing(MainGlobal.USB_Port)
        If Not isConnected Then
            ' Manual connection is offered only when the automatic attempt left no port.
            If (MsgBox(My.Resources.Manual_Connect, MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then

                Dim fm = New frm_ManuellConnect(Me)
                fm.ShowDialog()
                isConnected = Not IsNothing(MainGlobal.USB_Port)
            End If
        End If
    End Sub

    Private Sub cmd_Update_Click(sender As Object, e As EventArgs) Handles cmd_Update.Click
        Dim f = New frm_Update(MainGlobal.USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub cmd_WiFiConfig_Click(sender As Object, e As EventArgs) Handles cmd_WiFiConfig.Click
        Dim f = New frm_WiFiConfig(MainGlobal.USB_Port)
        f.ShowDialog()

    End Sub

    Private Sub cmd_DCCConfig_Click(sender As Object, e As EventArgs) Handles cmd_DCCConfig.Click
        Dim f = New frm_DCCConfig(MainGlobal.USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub cmd_DisplayConfig_Click(sender As Object, e As EventArgs) Handles cmd_DisplayConfig.Click
        Dim f = New frm_DisplayConfig(MainGlobal.USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub cmd_Calibration_Click(sender As Object, e As EventArgs) Handles cmd_Calibration.Click
        Dim f = New frm_Calibration(MainGlobal.USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub frm_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "SOLDERA Messwagen ConfigTool v" & CT_VERSION

        lbl_measurecar_caption.Text = String.Empty
        ' The web-service checks start only when cmd_ToolUpdate is visible; the threads are not
        ' joined.
        If (cmd_ToolUpdate.Visible) Then
            Dim t1 As New Thread(AddressOf Update_CT)
            t1.Start()

            Dim t2 As New Thread(AddressOf Check_CT)
            t2.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs on its own thread: compares this program's entry in the web service with CT_VERSION.
    ''' </summary>
    Private Sub Check_CT()
        Try
            Dim soft = WebService.c_Software.GetSoftware(CT_ID)
            ' Comparing Version objects works numerically: "1.10" beats "1.09", because 10 > 9.
            If New Version(soft.version) > New Version(CT_VERSION) Then
                ToolUpdateUrl = soft.url
                ' This runs on a worker thread, so control changes must go through Invoke onto the
                ' form's thread.
                Invoke(Sub() cmd_ToolUpdate.Text = My.Resources.New_Version)
            Else
                Invoke(Sub()
                           cmd_ToolUpdate.Visible = False
                           msg_version_ok.Text = My.Resources.Version_OK
                       End Sub)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_ToolUpdate_Click(sender As Object, e As EventArgs) Handles cmd_ToolUpdate.Click
        If ToolUpdateUrl Is Nothing Then Exit Sub
        Try
            Process.Start(ToolUpdateUrl)
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono cannot shell-execute an address; the desktop's opener takes it there.
            Process.Start("xdg-open", ToolUpdateUrl)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on its own thread: fetches the H0 and the TT firmware when the web service has another
    ''' version than the stored one, or the stored file is gone, for frm_Update to offer.
    ''' </summary>
    Private Sub Update_CT()
        ' H0 runs first, then TT, each inside its own Try, so a failure for one still lets the
        ' other run.
        For Each TT As Boolean In {False, True}
            Try
                Dim soft = WebService.c_Software.GetSoftware(IIf(TT, "fb8bda04-dd7d-3f6b-bae7-d6604f606e33", "d6a0b827-5117-3d47-dbef-4ee40727ea81"))
                Dim storedVersion As String = IIf(TT, Settings.firmware_TT_version, Settings.firmware_H0_version)
                Dim storedPath As String = IIf(TT, Settings.firmware_TT_path, Settings.firmware_H0_path)
                ' Any difference in the version string triggers a download, including a lower one,
                ' as does a missing stored file.
                If soft.version <> storedVersion OrElse Not File.Exists(storedPath) Then
                    ' For TT version "2.3" the name ends in "_TT_Firmware_2.3.pfw", inside the
                    ' temp folder.
                    Dim localName As String = Path.Combine(Path.GetTempPath(), "SOLDERA_MeasureCar_" & IIf(TT, "TT", "H0") & "_Firmware_" & soft.version & ".pfw")
                    Using client As New WebClient
                        client.DownloadFile(WebService.c_Software.WebServiceUrl & soft.id & "/master", localName)
                    End Using
                    ' Settings change only after DownloadFile returns, so a failed download keeps
                    ' the old version and path.
                    If TT Then
                        Settings.firmware_TT_version = soft.version
                        Settings.firmware_TT_path = localName
                    Else
                        Settings.firmware_H0_version = soft.version
                        Settings.firmware_H0_path = localName
                    End If
                End If
                ' The check time is recorded after every successful lookup, even when nothing was
                ' downloaded.
                If TT Then Settings.firmware_TT_checked = Now Else Settings.firmware_H0_checked = Now
            Catch ex As Exception
            End Try
        Next
    End Sub

End Class
