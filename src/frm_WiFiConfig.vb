''' <summary>
''' Reads and writes a device's Wi-Fi settings over a serial link. The constructor wraps the port in
''' USB_Port, sends the read request &lt;RW&gt; and starts Timer1, which repeats the request until a
''' reply comes back. Incoming packets are moved onto the UI thread. A reply starting with W fills
''' the fields and sets isActive, which stops the timer. cmd_Set packs the fields into a
''' &lt;WW...&gt; packet and closes the form, and closing disconnects and releases the port.
''' </summary>
Public Class frm_WiFiConfig
    Private WithEvents Port As USB_Port
    Private isActive As Boolean = False
    Public Sub New(ByRef USB_Port As IO.Ports.SerialPort)
        InitializeComponent()
        Port = New USB_Port(USB_Port)
        Port.Connect()
        Port.Send("<RW>")
        isActive = False
        Timer1.Start()

        AddKeyDownHandler(Me)
    End Sub
    ''' <summary>
    ''' Recurses through the children before hooking itself, so Escape reaches Form1_KeyDown
    ''' whichever nested control has focus; only controls present at this point are hooked.
    ''' </summary>
    Private Sub AddKeyDownHandler(ByRef Control As Control)
        'Alle Kinder ansprechen
        For Each ctrl As Control In Control.Controls
            AddKeyDownHandler(ctrl)
        Next

        'Eigenen Handler hinzufügen
        AddHandler Control.KeyDown, AddressOf Form1_KeyDown
    End Sub
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Delegate Sub DPort_ReceivePacket(ByVal Line As String)
    ''' <summary>
    ''' A packet that arrives before the window handle exists is dropped; the timer's repeated
    ''' &lt;RW&gt; requests cover for a lost reply.
    ''' </summary>
    Public Sub Port_ReceivePacket(ByVal Line As String) Handles Port.ReceivePacket
        If Me.IsHandleCreated Then
            Me.Invoke(New DPort_ReceivePacket(AddressOf _Port_ReceivePacket), Line)
        End If
    End Sub
    Private Sub _Port_ReceivePacket(ByVal Line As String)
        Dim commandChar As String
        If Line <> "" Then
            commandChar = Line.Substring(0, 1)
            Select Case commandChar
                Case "W"
                    Dim AP_SSID As String
                    Dim AP_Password As String
                    Dim APStationByte As Byte
                    Dim Station_SSID As String
                    Dim Station_Password As String

                    ' The reply has fixed widths: W, then AP SSID at 1–32, AP password at 33–64, a
                    ' two-digit hex flag byte at 65–66, station SSID at 67–98 and station password
                    ' at 99–130. A line shorter than 131 characters makes Substring throw. The ÿ
                    ' filler becomes Chr(0).
                    AP_SSID = Line.Substring(1, 32).Replace("ÿ"c, Chr(0))
                    AP_Password = Line.Substring(33, 32).Replace("ÿ"c, Chr(0))
                    APStationByte = Convert.ToByte(Line.Substring(65, 2), 16)
                    Station_SSID = Line.Substring(67, 32).Replace("ÿ"c, Chr(0))
                    Station_Password = Line.Substring(99, 32).Replace("ÿ"c, Chr(0))

                    Me.txt_AP_SSID.Text = AP_SSID
                    Me.txt_AP_Password.Text = AP_Password
                    Me.txt_Station_SSID.Text = Station_SSID
                    Me.txt_Station_Password.Text = Station_Password

                    ' The low nibble is the channel, and values outside 1 to 12 leave the control
                    ' unchanged; for example, &HC5 gives channel 5 with auto channel (&H80) and
                    ' station (&H40) both set.
                    If (APStationByte And &HF) >= 1 And (APStationByte And &HF) <= 12 Then
                        Me.num_AP_Channel.Value = (APStationByte And &HF)
                    End If
                    ' Setting each box to the opposite state first makes the next assignment raise
                    ' CheckedChanged, so dependent controls refresh even when the value is
                    ' unchanged.
                    Me.chk_AutoChannel.Checked = Not CBool(APStationByte And &H80)
                    Me.chk_StationEnable.Checked = Not CBool(APStationByte And &H40)
                    Me.chk_AutoChannel.Checked = CBool(APStationByte And &H80)
                    Me.chk_StationEnable.Checked = CBool(APStationByte And &H40)
                    isActive = True
                    Timer1.Stop()

            End Select
        End If
    End Sub
    Private Sub chk_AutoChannel_CheckedChanged(sender As Object, e As EventArgs) Handles chk_AutoChannel.CheckedChanged
        Me.Label3.Enabled = Not chk_AutoChannel.Checked
        Me.num_AP_Channel.Enabled = Not chk_AutoChannel.Checked
        Me.chk_AutoChannel.Text = IIf(chk_AutoChannel.Checked, My.Resources.LabelOn, My.Resources.LabelOff)
    End Sub

    Private Sub cmd_Set_Click(sender As Object, e As EventArgs) Handles cmd_Set.Click
        Dim AP_SSID As String = Me.txt_AP_SSID.Text
        Dim AP_Password As String = Me.txt_AP_Password.Text
        Dim Station_SSID As String = Me.txt_Station_SSID.Text
        Dim Station_Password As String = Me.txt_Station_Password.Text

        Dim APStation As Byte = &H0
        If chk_AutoChannel.Checked Then APStation = APStation Or &H80
        If chk_StationEnable.Checked Then APStation = APStation Or &H40
        ' The channel is ORed with the flags and written as two hex digits: channel 6 with both
        ' boxes checked gives &HC6, "C6", and channel 3 alone gives "03". In this packet the byte
        ' follows the four strings.
        Dim APStationByte As String = Hex(Convert.ToInt64(num_AP_Channel.Value) Or APStation).PadLeft(2, "0"c)   'Im nachhinein
        ' Pads each field to 32 characters with ÿ, the filler the reply decoder maps to Chr(0);
        ' longer text is not shortened.
        While AP_SSID.Count < 32
            AP_SSID &= "ÿ"
        End While
        While AP_Password.Count < 32
            AP_Password &= "ÿ"
        End While
        While Station_SSID.Count < 32
            Station_SSID &= "ÿ"
        End While
        While Station_Password.Count < 32
            Station_Password &= "ÿ"
        End While
        Port.Send("<WW" & AP_SSID & AP_Password & Station_SSID & Station_Password & APStationByte & ">")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing the WithEvents field detaches its ReceivePacket handler.
    ''' </summary>
    Private Sub WiFiConfigForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not (Port Is Nothing) Then
            If Port.isOpen Then Port.Disconnect(0)
        End If
        Port = Nothing
    End Sub

    Private Sub cmd_Cancel_Click(sender As Object, e As EventArgs) Handles cmd_Cancel.Click
        Me.Close()
    End Sub

    Private Sub chk_StationEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chk_StationEnable.CheckedChanged
        Panel2.Enabled = Not chk_StationEnable.Checked
        Panel3.Enabled = chk_StationEnable.Checked
        Me.chk_StationEnable.Text = IIf(chk_StationEnable.Checked, My.Resources.LabelOn, My.Resources.LabelOff)
    End Sub

    ''' <summary>
    ''' Each tick reconnects and asks again until a W reply has set isActive.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If isActive = False Then
            Port.Connect()
            Port.Send("<RW>")
        Else
            Timer1.Stop()
        End If
    End Sub
End Class
