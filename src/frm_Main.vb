Imports System.IO.Ports
Imports System.Threading
Partial Public Class frm_Main
    ''' <summary>
    ''' Minor is padded to two digits, so assembly version 1.5 shows as "1.05".
    ''' </summary>
    Private Shared CT_VERSION = $"{System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major}.{System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor:00}"

    Private Property isConnected As Boolean
        Get
            Return Not IsNothing(USB_Port)
        End Get
        Set(value As Boolean)
            ' Setting True does not open anything; USB_Port must already be assigned, because the
            ' getter reads only USB_Port.
            If value Then
                l_State.ForeColor = Color.Green
                l_State.Text = My.Resources.Connected
                Dim resources As System.ComponentModel.ComponentResourceManager = New SingleAssemblyComponentResourceManager(GetType(frm_Main))
                lbl_measurecar_caption.Text = IIf(IsTT, "TT ", "H0 ") & resources.GetString("lbl_measurecar_caption.Text")
                Timer1.Start()
            Else
                USB_Port = Nothing
                l_State.ForeColor = Color.Red
                l_State.Text = My.Resources.Disconnected
                lbl_measurecar_caption.Text = String.Empty
                Timer1.Stop()
            End If
            cmd_Connect.Enabled = Not value
            cmd_Update.Enabled = value
            cmd_WiFiConfig.Enabled = value
            cmd_DCCConfig.Enabled = value
            ' The display dialog is never available for TT cars.
            cmd_DisplayConfig.Enabled = IIf(IsTT, False, value)
            cmd_Calibration.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Detects an unplugged car by polling the system port list, since the open port object stays
    ''' non-null after removal.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If (USB_Port IsNot Nothing) Then
            Dim check As Boolean = False
            For Each port As String In SerialPort.GetPortNames
                If port = USB_Port.PortName Then
                    check = True
                    Exit For
                End If
            Next
            If Not check Then
                ' Clears USB_Port, stops this timer and disables the device buttons.
                isConnected = False
            End If
        End If
    End Sub

    Private Sub cmd_Connect_Click(sender As Object, e As EventArgs) Handles cmd_Connect.Click

        Dim fc = New frm_Connection(Me)
        fc.ShowDialog()

        ' The connection dialog receives this form and may set USB_Port; reassigning refreshes
        ' labels, timer and buttons.
        isConnected = Not IsNothing(USB_Port)
        If Not isConnected Then
            If (MsgBox(My.Resources.Manual_Connect, MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then

                Dim fm = New frm_ManuellConnect(Me)
                fm.ShowDialog()
                isConnected = Not IsNothing(USB_Port)
            End If
        End If
    End Sub

    Private Sub cmd_Update_Click(sender As Object, e As EventArgs) Handles cmd_Update.Click
        Dim f = New frm_Update(USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub cmd_WiFiConfig_Click(sender As Object, e As EventArgs) Handles cmd_WiFiConfig.Click
        Dim f = New frm_WiFiConfig(USB_Port)
        f.ShowDialog()

    End Sub

    Private Sub cmd_DCCConfig_Click(sender As Object, e As EventArgs) Handles cmd_DCCConfig.Click
        Dim f = New frm_DCCConfig(USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub cmd_DisplayConfig_Click(sender As Object, e As EventArgs) Handles cmd_DisplayConfig.Click
        Dim f = New frm_DisplayConfig(USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub cmd_Calibration_Click(sender As Object, e As EventArgs) Handles cmd_Calibration.Click
        Dim f = New frm_Calibration(USB_Port)
        f.ShowDialog()
    End Sub

    Private Sub frm_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "SOLDERA Messwagen ConfigTool v" & CT_VERSION

        lbl_measurecar_caption.Text = String.Empty
        ' The update check threads start only when the tool-update button is visible.
        If (cmd_ToolUpdate.Visible) Then
            Dim t1 As New Thread(AddressOf Update_CT)
            t1.Start()

            Dim t2 As New Thread(AddressOf Check_CT)
            t2.Start()
        End If
    End Sub

End Class
