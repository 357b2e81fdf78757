Imports System.IO.Ports

''' <summary>
''' Automatic connect: tries each port in turn and keeps the first one on which a running car
''' sends its status line ("|PMW|" from an H0 car, "|PMWT" from a TT car).
''' </summary>
Public Class frm_Connection

    Private MainForm As frm_Main
    Private WithEvents Port As USB_Port
    Private StatusLine As String

    Public Sub New(ByRef MainForm As frm_Main)
        InitializeComponent()
        Me.MainForm = MainForm
    End Sub

    Private Sub Port_ReceivePacket(ByVal Line As String) Handles Port.ReceivePacket
        If Line.StartsWith("|PMW|") OrElse Line.StartsWith("|PMWT") Then StatusLine = Line
    End Sub

    ''' <summary>
    ''' Each port gets a short while to send a status line. On the first answer the port is left in
    ''' MainGlobal.USB_Port, closed, as frm_ManuellConnect leaves it; without one it stays Nothing.
    ''' </summary>
    Private Async Sub frm_Connection_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        For Each PortName As String In SerialPort.GetPortNames
            l_Port.Text = PortName
            Dim SerialPort As New SerialPort(PortName, 250000, Parity.None, 8, StopBits.One)
            StatusLine = Nothing
            Port = New USB_Port(SerialPort)
            If Port.Connect() Then
                For Wait As Integer = 1 To 20
                    If StatusLine IsNot Nothing Then Exit For
                    Await Task.Delay(50)
                Next
                Port.Disconnect(0)
            End If
            Port = Nothing
            If StatusLine IsNot Nothing Then
                MainGlobal.USB_Port = SerialPort
                MainGlobal.IsTT = StatusLine.StartsWith("|PMWT")
                Exit For
            End If
        Next
        Me.Close()
    End Sub
End Class
