' Reads a signed wheel-rim factor from the device over a wrapped serial port and lets the user
' write it back. The constructor sends "<RC>" and Timer1 repeats that request each tick until a
' reply starting with C arrives. Set sends "<WC" plus two hex digits and closes, and closing
' disconnects.
Imports System.IO.Ports
Public Class frm_Calibration
  Private WithEvents Port As USB_Port
  Sub New(ByRef USB_Port As SerialPort)
    InitializeComponent()
    Port = New USB_Port(USB_Port)
    Port.Connect()
    Port.Send("<RC>")
    isActive = False
    Timer1.Start()
    AddKeyDownHandler(Me)
  End Sub
  ''' <summary>
  ''' Recursion hooks KeyDown on every nested control, so Escape closes the form whichever control
  ''' has focus.
  ''' </summary>
  Private Sub AddKeyDownHandler(ByRef Control As Control)
    For Each Child As Control In Control.Controls
      AddKeyDownHandler(Child)
    Next
    AddHandler Control.KeyDown, AddressOf Form1_KeyDown
  End Sub
  Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then
      Me.Close()
    End If
  End Sub
  Private Delegate Sub DPort_ReceivePacket(Line As String)
  Public Sub Port_ReceivePacket(Line As String) Handles Port.ReceivePacket
    If Me.IsHandleCreated Then
      ' ReceivePacket may arrive off the UI thread, so the handler is marshalled with Invoke.
      ' Packets arriving before the handle exists are dropped, and Timer1 asks again.
      Invoke(New DPort_ReceivePacket(AddressOf _Port_ReceivePacket), New Object() {Line})
    End If
  End Sub
  Private isActive As Boolean = False
  Public Sub _Port_ReceivePacket(Line As String)
    If Line.Count > 0 Then
      Select Case Line.Substring(0, 1)
        Case "C"
          ' The two hex digits after C are one two's-complement byte, so "CF6" gives 246, shown as
          ' 246 - 256 = -10.
          Dim u As Byte = Convert.ToByte(Line.Substring(1, 2), 16)

          Me.num_WheelRim_Factor.Value = IIf(u < 128, u, u - 256)
          isActive = True
          Me.Timer1.Stop()

      End Select
    End If
  End Sub

  Private Sub cmd_Set_Click(sender As Object, e As EventArgs) Handles cmd_Set.Click
    ' Hex of the SByte yields the same two's-complement form, so -10 becomes F6 and 5 is padded to
    ' 05.
    Dim h As String = Hex(CType(Me.num_WheelRim_Factor.Value, SByte)).PadLeft(2, "0"c)
    Port.Send("<WC" & h & ">")
    Me.Close()
  End Sub

  Private Sub cmd_Cancel_Click(sender As Object, e As EventArgs) Handles cmd_Cancel.Click
    Me.Close()
  End Sub

  Private Sub frm_Calibration_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    If Port IsNot Nothing AndAlso Port.isOpen Then
      Port.Disconnect(0)
    End If
    Port = Nothing
  End Sub

  Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
    If isActive = False Then
      Port.Connect()
      Port.Send("<RC>")
    Else
      Me.Timer1.Stop()
    End If
  End Sub
End Class
