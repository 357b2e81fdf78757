' Wraps a SerialPort supplied by the caller and turns its byte stream into text lines. Connect
' opens the port and starts a background thread running Receive. That thread polls for bytes and
' raises ReceivePacket for each carriage-return-terminated line. Disconnect sets the shared Abort
' flag, closes the port and aborts the thread if it is still running. Both events are raised on
' background threads, not on the caller's thread.
Imports System.IO.Ports
Imports System.Threading
Imports System.Threading.Thread

Public Class USB_Port

#Region "Variables"
    Dim SerialPort As SerialPort
    Dim Thread As Thread
    Dim Abort As Boolean = False
#End Region

#Region "Sub: New"
    Public Sub New(ByRef USB_Port As SerialPort)
        If Not SerialPort Is Nothing Then
            If SerialPort.IsOpen Then
                SerialPort.Close()
            End If
        End If

        Try
            ' Only a reference is kept, so port settings such as name and baud rate must be set by
            ' the caller before Connect.
            Me.SerialPort = USB_Port
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Sub: Connect"
    ''' <summary>
    ''' Returns True only when this call opened the port and started the receiver. It returns False
    ''' if no port was given, the port was already open, or Open threw.
    ''' </summary>
    Public Function Connect() As Boolean
        Try
            If Not SerialPort Is Nothing Then
                If Not SerialPort.IsOpen Then
                    SerialPort.Open()
                    If SerialPort.IsOpen Then
                        Abort = False
                        ' Abort is reset before the thread starts, so a previous Disconnect does
                        ' not stop the new receiver at once.
                        Thread = New Thread(AddressOf Receive)
                        Thread.Start()

                        Return True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function
#End Region

#Region "Sub: Disconnect"
    Public Sub Disconnect(Optional ByVal WaitTime As Integer = 0)

        ' The work runs on a helper thread, and the caller blocks in a 1 ms polling loop until
        ' that thread ends, so Disconnect returns only after the port is closed.
        Dim Task As New Thread(AddressOf Disconnect_Task)
        Task.Start(WaitTime)
        While Task.IsAlive
            Sleep(1)
        End While

    End Sub
    Private Sub Disconnect_Task(ByVal WaitTime As Integer)
        On Error Resume Next
        Abort = True
        ' WaitTime, in milliseconds, gives Receive a chance to see Abort and leave its loop on its
        ' own before the port is closed.
        Sleep(WaitTime)

        If Not SerialPort Is Nothing Then
            If SerialPort.IsOpen Then
                SerialPort.Close()
                Thread.Sleep(100)
            End If
        End If

        ' If Receive has already ended, it has raised Disconnected itself. This branch raises it
        ' only when the thread had to be aborted.
        If Not Thread Is Nothing Then
            If Thread.IsAlive Then
                Thread.Abort()
                RaiseEvent Disconnected()
            End If
        End If
    End Sub
#End Region

#Region "Function: isOpen"
    Public ReadOnly Property isOpen As Boolean
        Get
            If Not SerialPort Is Nothing Then
                Return SerialPort.IsOpen
            Else
                Return False
            End If
        End Get
    End Property
#End Region

#Region "Sub: Send"
    Public Sub [Send](ByVal Data As String)
        If Me.isOpen = True Then
            Dim Bytes As Byte() = Text.Encoding.Default.GetBytes(Data)
            Me.SerialPort.Write(Bytes, 0, Bytes.Length)
        End If
    End Sub
    Public Sub SendByte(ByVal Data As Byte)
        If Me.isOpen = True Then
            Me.SerialPort.Write(New Byte() {Data}, 0, 1)
        End If
    End Sub
#End Region

#Region "Sub: Receive"
    Private Sub Receive()
        Dim Data As String = ""
        Try
            While True

                ' Busy-waits in 1 ms steps until a byte arrives, Abort is set or the port closes.
                While (Not Abort) AndAlso SerialPort.IsOpen AndAlso SerialPort.BytesToRead = 0
                    Sleep(1)
                End While
                If Abort Then
                    Exit While
                End If
                If Not SerialPort.IsOpen Then
                    Exit While
                End If

                Dim I As Integer = SerialPort.ReadByte()
                ' Byte 13 (CR) ends a packet and is not included. For example, bytes 79, 75, 13
                ' raise ReceivePacket("OK"). Exceptions thrown by handlers are ignored so that
                ' receiving continues.
                If I = 13 Then
                    Try
                        RaiseEvent ReceivePacket(Data)
                    Catch ex As Exception

                    End Try

                    Data = ""
                ElseIf I = 255 Then
                    ' Byte 255 is appended as the same character that ChrW(255) would give. Every
                    ' byte maps to one character code, without any multi-byte decoding.
                    Data &= "ÿ"
                Else
                    Data &= ChrW(I)
                End If

                If Not SerialPort.IsOpen Then
                    Exit While
                End If
            End While
        Catch e1 As ThreadAbortException
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs however the loop ended, so the port is closed and Disconnected is raised exactly
        ' once from this thread.
        Try
            If Not SerialPort Is Nothing Then
                If SerialPort.IsOpen Then
                    SerialPort.Close()
                End If
            End If
        Catch ex As Exception
            SerialPort = Nothing
        End Try

        RaiseEvent Disconnected()
    End Sub
#End Region

#Region "Event: Disconnected"
    Event Disconnected()
#End Region

#Region "Event: ReceivePacket"
    Event ReceivePacket(ByVal Line As String)
#End Region

End Class
