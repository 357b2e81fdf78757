Imports CynoVan

''' <summary>
''' Connecting to the measure car stand-in: by itself, by hand, and losing it.
''' </summary>
Public Class ConnectTests
    ''' <summary>
    ''' Each test class takes its own value from StandIn.Isolate and holds it for its lifetime.
    ''' </summary>
    Private ReadOnly Folder As String = StandIn.Isolate()

    <Theory>
    <InlineData("H0")>
    <InlineData("TT")>
    Public Sub ConnectFindsTheCarByItself(Kind As String)
        Using Car = StandIn.Car(Kind), Main = StandIn.Connect()
            ' The car's status line is the only thing that makes frm_Connection keep a port. It
            ' leaves that port closed and sets IsTT from the "|PMWT" prefix.
            Assert.Equal("/dev/ttyUSB41", MainGlobal.USB_Port.PortName)
            Assert.False(MainGlobal.USB_Port.IsOpen)
            Assert.Equal(Kind = "TT", MainGlobal.IsTT)
            Assert.Equal(CynoVan.My.Resources.Connected, Main.l_State.Text)
            Assert.StartsWith(Kind & " ", Main.lbl_measurecar_caption.Text)
            Assert.True(Main.cmd_Update.Enabled AndAlso Main.cmd_WiFiConfig.Enabled AndAlso Main.cmd_DCCConfig.Enabled AndAlso Main.cmd_Calibration.Enabled)
            ' The test expects display configuration to be enabled only for an H0 car.
            Assert.Equal(Kind = "H0", Main.cmd_DisplayConfig.Enabled)
            Assert.False(Main.cmd_Connect.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWithoutACarOffersTheManualConnect()
        ' With no car, no port sends a status line, so USB_Port stays Nothing. The one question
        ' shown, the manual connect offer, is answered No.
        Using Answers As New Gui.Answers("No"), Main = StandIn.Connect()
            Assert.Equal({CynoVan.My.Resources.Manual_Connect}, Answers.Texts)
            Assert.Null(MainGlobal.USB_Port)
            Assert.Equal(CynoVan.My.Resources.Disconnected, Main.l_State.Text)
            Assert.True(Main.cmd_Connect.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ManualConnectListsTheCarAgainAndKeepsTheChosenPort()
        Using Manual As New frm_ManuellConnect()
            Manual.Show()
            ' The port is absent before the car starts, and Button3 lists the ports again once it
            ' runs.
            Assert.DoesNotContain("/dev/ttyUSB41", Manual.ComboBox1.Items.Cast(Of String))
            Using Car = StandIn.Car("TT")
                Manual.Button3.PerformClick()
                Manual.ComboBox1.SelectedItem = "/dev/ttyUSB41"
                ' Index 1 of the type box is expected to choose TT, as the IsTT assertion shows.
                Manual.ComboBoxType.SelectedIndex = 1
                Manual.Button1.PerformClick()
                Assert.Equal("/dev/ttyUSB41", MainGlobal.USB_Port.PortName)
                Assert.True(MainGlobal.IsTT)
                Assert.True(Manual.IsDisposed)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ManualConnectToAPortThatCannotOpenShowsTheError()
        Using Answers As New Gui.Answers("OK"), Manual As New frm_ManuellConnect()
            Manual.Show()
            ' Nothing is linked at this path, so opening it fails. The test expects one message
            ' and expects the dialog to stay open.
            Manual.ComboBox1.Text = "/dev/ttyUSB97"
            Manual.Button1.PerformClick()
            Assert.Single(Answers.Texts)
            Assert.Null(MainGlobal.USB_Port)
            Assert.False(Manual.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub PortReadsAgainAfterItWasDisconnected()
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect()
            Dim Port As New USB_Port(MainGlobal.USB_Port)
            Dim Lines As New Concurrent.ConcurrentQueue(Of String)
            AddHandler Port.ReceivePacket, Sub(Line) Lines.Enqueue(Line)
            ' The car still reads commands while no one holds the port, so it answers <RA> with a
            ' line starting "A" after the reconnect.
            Assert.True(Port.Connect())
            Port.Disconnect(0)
            Assert.True(Port.Connect())
            Port.Send("<RA>")
            Assert.True(Gui.Until(Function() Lines.Any(Function(l) l.StartsWith("A"))))
            Port.Disconnect(0)
        End Using
    End Sub

    <Fact>
    Public Sub UnpluggingTheCarDisconnects()
        Dim Car = StandIn.Car("H0")
        Using Main = StandIn.Connect()
            Assert.Equal(CynoVan.My.Resources.Connected, Main.l_State.Text)
            ' The car is disposed while the form runs, and the state is polled until it turns
            ' Disconnected.
            Car.Dispose()
            Assert.True(Gui.Until(Function() Main.l_State.Text = CynoVan.My.Resources.Disconnected))
            Assert.Null(MainGlobal.USB_Port)
            Assert.True(Main.cmd_Connect.Enabled)
            Assert.False(Main.cmd_Update.Enabled)
        End Using
    End Sub
End Class
