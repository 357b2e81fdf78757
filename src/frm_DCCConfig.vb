' Shows and edits a DCC address setting held by a device on a serial link. The constructor wraps
' the given port, connects and sends "<RA>", and Timer1 repeats that request on each tick until a
' reply starting with "A" arrives. Replies are moved to the UI thread, parsed as hex fields and
' shown in the controls. Set writes the values back as "<WA...>" and closes the form, and closing
' disconnects the port if it is open.
Imports System.ComponentModel
Imports System.IO.Ports

Public Class frm_DCCConfig
    Private Delegate Sub DPort_ReceivePacket(ByVal Line As String)
    WithEvents Port As USB_Port

    Dim isActive As Boolean = False
    Public Sub New(ByRef USB_Port As SerialPort)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Port = New USB_Port(USB_Port)
        Port.Connect()
        Port.Send("<RA>")
        isActive = False
        Timer1.Start()

        AddKeyDownHandler(Me)

    End Sub
    ''' <summary>
    ''' Recurses first so every nested control, not just the form, closes the dialog on Escape
    ''' whatever has focus.
    ''' </summary>
    Private Sub AddKeyDownHandler(ByRef Control As Control)
        For Each ChildControl As Control In Control.Controls
            AddKeyDownHandler(ChildControl)
        Next

        AddHandler Control.KeyDown, AddressOf Form1_KeyDown
    End Sub
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub
    ' Die Events verknüpfen
    Public Sub Port_ReceivePacket(ByVal Line As String) Handles Port.ReceivePacket

        ' Invoke needs a window handle, so lines that arrive before the handle exists or after it
        ' is gone are dropped.
        If Me.IsHandleCreated = True Then
            Invoke(New DPort_ReceivePacket(AddressOf _Port_ReceivePacket), New Object() _
                {Line})
        End If

    End Sub
    Public Sub _Port_ReceivePacket(ByVal Line As String)

        ' Verarbeitung der empfangenen Zeile
        If Line.Count > 0 Then
            ' Expects at least 11 characters: hex fields at 1–4, 5–8 and 9–10, e.g. "A0003000401"
            ' gives DCC 3, loco 4, auto 1.
            Select Case Line.Substring(0, 1)

                Case "A"
                    Dim DCC_Address As UInt16
                    Dim Loco_Address As UInt16
                    Dim Loco_Address_Auto As Byte
                    DCC_Address = Convert.ToUInt16(Line.Substring(1, 4), 16)
                    Loco_Address = Convert.ToUInt16(Line.Substring(5, 4), 16)
                    Loco_Address_Auto = Convert.ToByte(Line.Substring(9, 2), 16)

                    ' NumericUpDown throws outside Minimum..Maximum; an out-of-range address keeps
                    ' the shown value.
                    If DCC_Address >= Me.num_DCC_Address.Minimum And DCC_Address <= num_DCC_Address.Maximum Then Me.num_DCC_Address.Value = DCC_Address
                    If Loco_Address >= Me.num_Lok_Address.Minimum And Loco_Address <= num_Lok_Address.Maximum Then Me.num_Lok_Address.Value = Loco_Address
                    ' Any nonzero byte becomes True.
                    chk_Lok_Address_Auto.Checked = Loco_Address_Auto

                    ' Marks the reply as received so the retry timer stops.
                    Me.isActive = True
                    Me.Timer1.Stop()
                Case Else

            End Select

        End If


    End Sub


    Private Sub cmd_Set_Click(sender As Object, e As EventArgs) Handles cmd_Set.Click
        ' Hex without padding gives "3" for 3, so PadLeft makes "0003" to fill the four-digit
        ' field the reply also uses.
        Dim DCC_address As String = Hex(Me.num_DCC_Address.Value).PadLeft(4, "0"c)
        Dim Loco_address As String = Hex(Me.num_Lok_Address.Value).PadLeft(4, "0"c)
        Dim Loco_address_Auto As String = "00"
        If Me.chk_Lok_Address_Auto.Checked Then Loco_address_Auto = "01"
        Port.Send("<WA" + DCC_address + Loco_address + Loco_address_Auto + ">")
        Me.Close()
    End Sub

    Private Sub cmd_Cancel_Click(sender As Object, e As EventArgs) Handles cmd_Cancel.Click
        Me.Close()
    End Sub

    Private Sub frm_DCCConfig_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If Port IsNot Nothing AndAlso Port.isOpen Then Port.Disconnect(0)
        Port = Nothing
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' With no reply yet, reconnects and asks again on each tick.
        If Not isActive Then
            Port.Connect()
            Port.Send("<RA>")
            Exit Sub
        End If
        Timer1.Stop()
    End Sub

    Private Sub chk_Lok_Address_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Lok_Address_Auto.CheckedChanged
        ' The loco address can be edited only while the auto option is off.
        num_Lok_Address.Enabled = chk_Lok_Address_Auto.Checked = False
        chk_Lok_Address_Auto.Text = IIf(chk_Lok_Address_Auto.Checked = True, My.Resources.LabelOn, My.Resources.LabelOff)
    End Sub
End Class
