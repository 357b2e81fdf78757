' Edits the layout of a device's display pages over a USB serial link using short ASCII packets:
' "<RDnn>" reads page nn, "<WPnn>" makes it the active page and "<WD...>" writes it. When the form
' opens it asks for page 0 and page 1, and a timer repeats that request until a reply for the
' current page arrives. Replies are passed to the UI thread, where they fill the combo boxes and
' CurrentPage and set the previous/next buttons. A change in any combo writes the whole page back
' and reads it again. The isDisplayLoad flag keeps loading apart from editing, so filling the
' combos from a reply never causes a write.
Imports System.IO.Ports

Public Class frm_DisplayConfig

    Public Sub New(ByRef USB_Port As SerialPort)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Port = New USB_Port(USB_Port)

        ' Подключаем USB Port
        Port.Connect()
        ' The order matters: page N is read before page N+1, so the next-button logic in
        ' _Port_ReceivePacket can compare against a CurrentPage layout that is already loaded. The
        ' timer and the navigation buttons repeat the same RD, WP, RD sequence.
        Port.Send("<RD00>")

        Port.Send("<WP00>")
        Port.Send("<RD01>")
        CurenntDisplayIndex = 0
        ' The timer keeps resending these requests until the first reply for the current page sets
        ' isActive.
        Timer1.Start()
        AddKeyDownHandler(Me)
    End Sub

    ' Add KeyDown To All Form SubItems
    Private Sub AddKeyDownHandler(ByRef Control As Control)
        ' Recurses first so every nested control, not only the direct children, closes the form on
        ' Escape, whichever control has focus.
        For Each innerControl As Control In Control.Controls
            AddKeyDownHandler(innerControl)
        Next
        AddHandler Control.KeyDown, AddressOf Form1_KeyDown
    End Sub

    ' If Press Esc Close Form
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Public Sub Port_ReceivePacket(Line As String) Handles Port.ReceivePacket
        ' Disable Multithreading
        Try
            ' Packets arrive on the port's thread, and Invoke runs the handler on the UI thread so
            ' it can touch controls. Packets that arrive before the window handle exists are
            ' dropped. Exceptions are swallowed, including any that Invoke rethrows from the
            ' handler, for example a line too short for the Substring calls.
            If Me.IsHandleCreated Then
                Me.Invoke(New DPort_ReceivePacket(AddressOf _Port_ReceivePacket), Line)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _Port_ReceivePacket(Line As String)
        Dim Command As String = Line.Substring(0, 1)

        If Command = "D" Then
            ' A "D" reply carries eight hex byte pairs after the letter: ID, layout, then six
            ' parameter types, so it needs at least 17 characters. For "D0102030000000000" the ID
            ' is 1, the layout is 2, parameter 1 is 3 and the rest are 0.
            Dim DisplayID As Byte = Convert.ToByte(Line.Substring(1, 2), 16)
            Dim DisplayType As Byte = Convert.ToByte(Line.Substring(3, 2), 16)
            Dim DisplayParameter1 As Byte = Convert.ToByte(Line.Substring(5, 2), 16)
            Dim DisplayParameter2 As Byte = Convert.ToByte(Line.Substring(7, 2), 16)
            Dim DisplayParameter3 As Byte = Convert.ToByte(Line.Substring(9, 2), 16)
            Dim DisplayParameter4 As Byte = Convert.ToByte(Line.Substring(11, 2), 16)
            Dim DisplayParameter5 As Byte = Convert.ToByte(Line.Substring(13, 2), 16)
            Dim DisplayParameter6 As Byte = Convert.ToByte(Line.Substring(15, 2), 16)

            ' Disable Bound Value
            If DisplayType >= DisplayPage.DisplayLayout_e._End_ Then DisplayType = 0
            ' A layout or parameter code at or beyond the enum's _End_ marker would be an invalid
            ' combo index, so it falls back to 0.
            If DisplayParameter1 >= DisplayPage.ParameterType_e._End_ Then DisplayParameter1 = 0
            If DisplayParameter2 >= DisplayPage.ParameterType_e._End_ Then DisplayParameter2 = 0
            If DisplayParameter3 >= DisplayPage.ParameterType_e._End_ Then DisplayParameter3 = 0
            If DisplayParameter4 >= DisplayPage.ParameterType_e._End_ Then DisplayParameter4 = 0
            If DisplayParameter5 >= DisplayPage.ParameterType_e._End_ Then DisplayParameter5 = 0
            If DisplayParameter6 >= DisplayPage.ParameterType_e._End_ Then DisplayParameter6 = 0

            ' Demo Display Configuration
            If CurenntDisplayIndex = DisplayID Then ' Verifide Display Index
                ' Load  Display Configuration
                isDisplayLoad = True

                ' isDisplayLoad is True here, so the SelectedIndexChanged handlers fired by these
                ' assignments update CurrentPage while SendDisplayData skips the write. Without
                ' the flag, every reply would be written straight back and read again in a loop.
                cb_LayoutType.SelectedIndex = DisplayType
                cb_Value1.SelectedIndex = DisplayParameter1
                cb_Value2.SelectedIndex = DisplayParameter2
                cb_Value3.SelectedIndex = DisplayParameter3
                cb_Value4.SelectedIndex = DisplayParameter4
                cb_Value5.SelectedIndex = DisplayParameter5
                cb_Value6.SelectedIndex = DisplayParameter6

                isDisplayLoad = False

                ' CurrentPage is set after the combos, so it ends up with exactly the clamped
                ' values received, including the ID that the navigation buttons read.
                With CurrentPage
                    .ID = DisplayID
                    .Display_Layout_Type = DisplayType
                    .ParameterType1 = DisplayParameter1
                    .ParameterType2 = DisplayParameter2
                    .ParameterType3 = DisplayParameter3
                    .ParameterType4 = DisplayParameter4
                    .ParameterType5 = DisplayParameter5
                    .ParameterType6 = DisplayParameter6
                End With

                ' Verifide Scroll Buttons
                If DisplayID > 0 Then
                    cmd_PreviousPage.Enabled = True
                    cmd_PreviousPage.Text = "<"
                Else
                    cmd_PreviousPage.Enabled = False
                    cmd_PreviousPage.Text = ""
                End If

                ' Receiving the current page ends the startup polling; isActive also makes any
                ' pending tick stop the timer.
                Timer1.Stop()
                isActive = True

            ElseIf CurenntDisplayIndex + 1 = DisplayID Then ' Next Display Is Emute

                ' This branch handles the reply for the page after the current one. Next is
                ' disabled when the current page is empty. If the following page is empty, "+"
                ' lets the user add it, unless its ID is 15, the last page the buttons reach.
                ' Otherwise ">" simply moves on.
                If CurrentPage.Display_Layout_Type <> DisplayPage.DisplayLayout_e.Empty Then
                    If DisplayType = DisplayPage.DisplayLayout_e.Empty Then
                        If DisplayID < 15 Then
                            cmd_NextPage.Enabled = True
                            cmd_NextPage.Text = "+"
                        Else
                            cmd_NextPage.Enabled = False
                            cmd_NextPage.Text = ""
                        End If
                    Else
                        cmd_NextPage.Enabled = True
                        cmd_NextPage.Text = ">"
                    End If
                Else
                    cmd_NextPage.Enabled = False
                    cmd_NextPage.Text = ""
                End If

            End If
        End If

    End Sub

    Private Sub Set_Parameter(Optional Value1 As String = "-", Optional Value2 As String = "-", Optional Value3 As String = "-", Optional Value4 As String = "-", Optional Value5 As String = "-", Optional Value6 As String = "-")
        l_Value1.Text = Value1
        ' A "-" label marks a slot the layout does not use, so its combo is disabled; omitted
        ' arguments default to "-".
        cb_Value1.Enabled = Not Value1 = "-"

        l_Value2.Text = Value2
        cb_Value2.Enabled = Not Value2 = "-"

        l_Value3.Text = Value3
        cb_Value3.Enabled = Not Value3 = "-"

        l_Value4.Text = Value4
        cb_Value4.Enabled = Not Value4 = "-"

        l_Value5.Text = Value5
        cb_Value5.Enabled = Not Value5 = "-"

        l_Value6.Text = Value6
        cb_Value6.Enabled = Not Value6 = "-"
    End Sub

    Private Sub SendDisplayData(ByVal Display As DisplayPage)

        If Display IsNot Nothing Then

            If isDisplayLoad = False Then
                ' Builds "<WD", eight two-digit uppercase hex bytes and ">". For example, ID 2,
                ' layout 1, parameter 1 = 3 and the rest 0 gives "<WD0201030000000000>". PadLeft
                ' turns a single-digit Hex result such as "A" into "0A".
                Dim Command As String = "<WD"

                With Display
                    Command &= Hex(.ID).PadLeft(2, "0")
                    Command &= Hex(.Display_Layout_Type).PadLeft(2, "0")
                    Command &= Hex(.ParameterType1).PadLeft(2, "0")
                    Command &= Hex(.ParameterType2).PadLeft(2, "0")
                    Command &= Hex(.ParameterType3).PadLeft(2, "0")
                    Command &= Hex(.ParameterType4).PadLeft(2, "0")
                    Command &= Hex(.ParameterType5).PadLeft(2, "0")
                    Command &= Hex(.ParameterType6).PadLeft(2, "0")
                End With

                Command &= ">"

                ' After the write, the page is made active and both it and the page after it are
                ' read again, so the form reloads from the device and the next button is
                ' re-evaluated. The check is on MainGlobal.USB_Port, while the sending goes
                ' through Port.
                If Not MainGlobal.USB_Port Is Nothing Then
                    Port.Send(Command)
                    Port.Send("<WP" & Hex(Display.ID).PadLeft(2, "0") & ">")
                    Port.Send("<RD" & Hex(Display.ID).PadLeft(2, "0") & ">")
                    Port.Send("<RD" & Hex(Display.ID + 1).PadLeft(2, "0") & ">")
                End If
            End If

        End If

    End Sub

    ' Layout Type
    Private Sub cb_LayoutType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_LayoutType.SelectedIndexChanged

        ' Small uses six values, Medium uses two (main and sub) and Large uses one; any other
        ' index, including -1 or Empty, disables all six.
        Select Case cb_LayoutType.SelectedIndex
            Case DisplayPage.DisplayLayout_e.Small
                Set_Parameter(My.Resources.Value & " 1", My.Resources.Value & " 2", My.Resources.Value & " 3", My.Resources.Value & " 4", My.Resources.Value & " 5", My.Resources.Value & " 6")
            Case DisplayPage.DisplayLayout_e.Medium
                Set_Parameter(My.Resources.ValueMain, My.Resources.ValueSub)
            Case DisplayPage.DisplayLayout_e.Large
                Set_Parameter(My.Resources.ValueMain)
            Case Else
                Set_Parameter()
        End Select
        ' Stored before sending so the written packet carries the new layout.
        CurrentPage.Display_Layout_Type = cb_LayoutType.SelectedIndex

        SendDisplayData(CurrentPage)
    End Sub

    ' Value 1
    Private Sub cb_Value1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Value1.SelectedIndexChanged
        If CurrentPage IsNot Nothing Then
            ' An index of -1 (no selection) is not stored, so the previous parameter type stays.
            If cb_Value1.SelectedIndex >= 0 Then CurrentPage.ParameterType1 = cb_Value1.SelectedIndex
        End If

        SendDisplayData(CurrentPage)
    End Sub

    ' Value 2
    Private Sub cb_Value2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Value2.SelectedIndexChanged
        If CurrentPage IsNot Nothing Then
            If cb_Value2.SelectedIndex >= 0 Then CurrentPage.ParameterType2 = cb_Value2.SelectedIndex
        End If

        SendDisplayData(CurrentPage)
    End Sub

    ' Value 3
    Private Sub cb_Value3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Value3.SelectedIndexChanged
        If CurrentPage IsNot Nothing Then
            If cb_Value3.SelectedIndex >= 0 Then CurrentPage.ParameterType3 = cb_Value3.SelectedIndex
        End If

        SendDisplayData(CurrentPage)
    End Sub

    ' Value 4
    Private Sub cb_Value4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Value4.SelectedIndexChanged
        If CurrentPage IsNot Nothing Then
            If cb_Value4.SelectedIndex >= 0 Then CurrentPage.ParameterType4 = cb_Value4.SelectedIndex
        End If

        SendDisplayData(CurrentPage)
    End Sub

    ' Value 5
    Private Sub cb_Value5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Value5.SelectedIndexChanged
        If CurrentPage IsNot Nothing Then
            If cb_Value5.SelectedIndex >= 0 Then CurrentPage.ParameterType5 = cb_Value5.SelectedIndex
        End If

        SendDisplayData(CurrentPage)
    End Sub

    ' Value 6
    Private Sub cb_Value6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_Value6.SelectedIndexChanged
        If CurrentPage IsNot Nothing Then
            If cb_Value6.SelectedIndex >= 0 Then CurrentPage.ParameterType6 = cb_Value6.SelectedIndex
        End If

        SendDisplayData(CurrentPage)
    End Sub

    ' Exit Form
    Private Sub cmd_OK_Click(sender As Object, e As EventArgs) Handles cmd_OK.Click
        Me.Close()
    End Sub

    ' Verifide For Unload
    Private Sub frm_DisplayConfig_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Errors while disconnecting are ignored so closing always goes ahead.
            If Port IsNot Nothing Then
                If Port.isOpen Then Port.Disconnect(0)
            End If
        Catch ex As Exception
        End Try

        ' Port is declared WithEvents, so setting it to Nothing also detaches the ReceivePacket
        ' handler.
        Port = Nothing
    End Sub

    ''' <summary>
    ''' Runs while isDisplayLoad is still True, so choosing Medium only sets up the labels and
    ''' nothing is written to the device.
    ''' </summary>
    Private Sub frm_DisplayConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set VIEW Layout
        cb_LayoutType.SelectedIndex = DisplayPage.DisplayLayout_e.Medium
    End Sub

    ' Event Previous Page
    Private Sub cmd_PreviousPage_Click(sender As Object, e As EventArgs) Handles cmd_PreviousPage.Click
        If CurrentPage IsNot Nothing Then
            ' CurenntDisplayIndex is updated only after the requests are sent. Replies reach
            ' _Port_ReceivePacket through Invoke on the UI thread, which is busy in this handler,
            ' so they are matched against the new index.
            Dim ID As Byte = CurrentPage.ID

            ' On page 0 the ID stays 0, so the click just reads page 0 again.
            If ID > 0 Then
                ID -= 1
            End If

            ' Read Deisplay Configuration
            Port.Send("<RD" & Hex(ID).PadLeft(2, "0") & ">")

            ' Write As Active Page
            Port.Send("<WP" & Hex(ID).PadLeft(2, "0") & ">")

            ' Read Next Display Configuration
            Port.Send("<RD" & Hex(ID + 1).PadLeft(2, "0") & ">")

            ' Set Current Index
            CurenntDisplayIndex = ID
        End If
    End Sub

    ' Event Next Page
    Private Sub cmd_NextPage_Click(sender As Object, e As EventArgs) Handles cmd_NextPage.Click
        If CurrentPage IsNot Nothing Then
            ' Moving forward is only possible from a non-empty page. IDs are capped at 15, so on
            ' page 15 the click reads page 15 again and requests 16.
            If CurrentPage.Display_Layout_Type <> DisplayPage.DisplayLayout_e.Empty Then
                Dim ID As Byte = CurrentPage.ID

                If ID < 15 Then
                    ID += 1
                End If

                ' Read Deisplay Configuration
                Port.Send("<RD" & Hex(ID).PadLeft(2, "0") & ">")

                ' Write As Active Page
                Port.Send("<WP" & Hex(ID).PadLeft(2, "0") & ">")

                ' Read Next Display Configuration
                Port.Send("<RD" & Hex(ID + 1).PadLeft(2, "0") & ">")

                ' Set Current Index
                CurenntDisplayIndex = ID
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Once a current-page reply has arrived the timer stops itself. Until then, each tick
        ' reconnects if needed and repeats the startup request sequence from page 0.
        If isActive Then
            Timer1.Stop()
            Exit Sub
        End If

        If Port IsNot Nothing Then
            If Port.isOpen = False Then Port.Connect()

            Port.Send("<RD00>")

            Port.Send("<WP00>")
            Port.Send("<RD01>")
            CurenntDisplayIndex = 0
        End If
    End Sub

    Private Structure DisplayPage_t
        Public Sub New(Layout As Byte, Value1 As Byte, Value2 As Byte, Value3 As Byte, Value4 As Byte, Value5 As Byte)
            Me.Layout = Layout
            Me.Value1 = Value1
            Me.Value2 = Value2
            Me.Value3 = Value3
            Me.Value3 = Value3
            Me.Value4 = Value4
            Me.Value5 = Value5
        End Sub
        Public Layout As Byte
        Public Value1 As Byte
        Public Value2 As Byte
        Public Value3 As Byte
        Public Value4 As Byte
        Public Value5 As Byte
    End Structure

    ''' <summary>
    ''' Declared WithEvents so the Handles clause binds Port_ReceivePacket to its ReceivePacket
    ''' event.
    ''' </summary>
    Private WithEvents Port As USB_Port

    Private isActive As Boolean = False
    ''' <summary>
    ''' ID of the page the form expects: a reply with this ID fills the editor, and a reply with
    ''' this ID + 1 only sets the next button.
    ''' </summary>
    Dim CurenntDisplayIndex = 0
    Dim isLastDisplay As Boolean = False
    ''' <summary>
    ''' Starts True so nothing is written before the first page has been loaded.
    ''' </summary>
    Dim isDisplayLoad As Boolean = True

    ''' <summary>
    ''' Signature used to pass received lines to the UI thread through Invoke.
    ''' </summary>
    Private Delegate Sub DPort_ReceivePacket(Line As String)
End Class
