' Lets the user pick a serial port and device type, tests the port by opening and closing it at
' 250000 baud, and on success stores it in MainGlobal.USB_Port and sets IsTT. The port list is
' filled at construction and refilled by Button3.
Imports System.IO.Ports

Public Class frm_ManuellConnect

    Private MainForm As frm_Main

    Public Sub New()
        InitializeComponent()
        ComboBox1.Items.Clear()
        For Each Port As String In SerialPort.GetPortNames
            ComboBox1.Items.Add(Port)
        Next
        AddKeyDownHandler(Me)
    End Sub

    Public Sub New(ByRef MainForm As frm_Main)
        InitializeComponent()
        Me.MainForm = MainForm
        ComboBox1.Items.Clear()
        For Each Port As String In SerialPort.GetPortNames
            ComboBox1.Items.Add(Port)
        Next

        AddKeyDownHandler(Me)
    End Sub

    ''' <summary>
    ''' Recurses into child controls before hooking this one, so each nested control present at
    ''' construction closes the form on Escape.
    ''' </summary>
    Private Sub AddKeyDownHandler(ByRef Control As Control)
        For Each ctrl As Control In Control.Controls
            AddKeyDownHandler(ctrl)
        Next
        AddHandler Control.KeyDown, AddressOf Form1_KeyDown
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The port is only opened and closed as a test, so the object stored below is closed.
            Dim Port As SerialPort = New SerialPort(ComboBox1.Text, 250000, Parity.None, 8, StopBits.One)
            Port.Open()
            Port.Close()
            MainGlobal.USB_Port = Port
            IsTT = ComboBoxType.Text.Contains("TT")
            Me.Close()
        Catch exe As Exception
            ' A failed test also drops any earlier stored port.
            MainGlobal.USB_Port = Nothing
            MsgBox(exe.Message,MsgBoxStyle.ApplicationModal)
        End Try

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ComboBox1.Items.clear
        For Each Port As String In SerialPort.GetPortNames
            ComboBox1.Items.Add(Port)
        Next
    End Sub

    Private Sub frm_ManuellConnect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaults to the second type entry, which needs at least two items.
        ComboBoxType.SelectedIndex = 1
    End Sub
End Class
