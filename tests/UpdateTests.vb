Imports CynoVan

''' <summary>
''' The firmware update dialog against the bootloader of the car stand-in.
''' </summary>
Public Class UpdateTests
    Private ReadOnly Folder As String = StandIn.Isolate()
    ''' <summary>
    ''' The same .pfw file is used as the image the update writes and as the firmware path stored in
    ''' Settings.
    ''' </summary>
    Private ReadOnly Firmware As String = StandIn.Root("stubs", "webservice", "data", "d6a0b827-5117-3d47-dbef-4ee40727ea81.pfw")

    <Fact>
    Public Sub ChosenFirmwareIsWrittenAndTheCarStartsAgain()
        ' Car starts Car.exe with "H0 /dev/ttyUSB41" and waits for the port file; Using disposes
        ' in reverse order, so Main closes before the car is sent TERM.
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect()
            Dim Update As New frm_Update(MainGlobal.USB_Port)
            Gui.ShowLate(Update)
            ' cmd_Update is enabled only once the dialog has read the car, so the version fields
            ' below are filled by then.
            Assert.True(Gui.Until(Function() Update.cmd_Update.Enabled))
            Assert.Equal({"1.2", "1.2.0.0", "1.0.4"}, {Update.txt_BootVersion.Text, Update.txt_MainFirmware.Text, Update.txt_DisplayFirmware.Text})
            Update.txt_Firmware.Text = Firmware
            ' Another program holds the file open for reading; the update reads it all the same.
            Using Viewer As New FileStream(Firmware, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' The open FileStream allows other readers only, so the click passes only if the
                ' dialog opens the file in a way that permits an existing reader.
                Update.cmd_Update.PerformClick()
            End Using
            ' Right after the click the progress bar is set to three steps, which matches the "(3
            ' pages applied)" line the car logs.
            Assert.Equal(3, Update.pb_UpdateState.Maximum)
            ' The dialog disposes itself when it finishes, which can take up to 20 seconds.
            Assert.True(Gui.Until(Function() Update.IsDisposed, 20))
            Assert.Contains("page 2 (", Car.Log)
            Assert.Contains("(3 pages applied)", Car.Log)
            ' Log joins the output with LF, so EndsWith checks that "port closed" was the car's
            ' last line.
            Assert.EndsWith("port closed", Car.Log)
        End Using
    End Sub

    <Fact>
    Public Sub FactoryResetRestoresTheDefaults()
        ' Answers("Yes") confirms every message box, including the factory reset prompt.
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect(), Answers As New Gui.Answers("Yes")
            Dim Dcc As New frm_DCCConfig(MainGlobal.USB_Port)
            Gui.ShowLate(Dcc)
            ' An address of 3 shows the dialog has read the car's default before it is changed to
            ' 77.
            Assert.True(Gui.Until(Function() Dcc.num_DCC_Address.Value = 3))
            Dcc.num_DCC_Address.Value = 77
            Dcc.cmd_Set.PerformClick()

            Dim Update As New frm_Update(MainGlobal.USB_Port)
            Gui.ShowLate(Update)
            Assert.True(Gui.Until(Function() Update.cmd_FactoryReset.Enabled))
            Update.cmd_FactoryReset.PerformClick()
            Assert.True(Gui.Until(Function() Update.IsDisposed, 20))
            ' Comparing the whole list means exactly one message box came up, and it held the
            ' FactoryReset text.
            Assert.Equal({CynoVan.My.Resources.FactoryReset}, Answers.Texts)

            Dcc = New frm_DCCConfig(MainGlobal.USB_Port)
            Gui.ShowLate(Dcc)
            ' Reading 3 again after 77 was written, and is in the car's log, shows the reset
            ' restored the default.
            Assert.True(Gui.Until(Function() Dcc.num_DCC_Address.Value = 3))
            Assert.Contains("DCC address 77", Car.Log)
            Dcc.Close()
        End Using
    End Sub

    <Theory>
    <InlineData("1.3.0", True)>
    <InlineData("1.2.0", False)>
    Public Sub OlderCarIsOfferedTheStoredFirmware(Stored As String, Offered As Boolean)
        Settings.firmware_H0_version = Stored
        Settings.firmware_H0_path = Firmware
        ' "No" declines the offer, so no update starts and the dialog can simply be closed.
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect(), Answers As New Gui.Answers("No")
            Dim Update As New frm_Update(MainGlobal.USB_Port)
            Gui.ShowLate(Update)
            Assert.Equal(Firmware, Update.txt_Firmware.Text)
            Assert.True(Gui.Until(Function() Update.cmd_Update.Enabled))
            ' Waits up to 1 second for a box; the result is not checked because, when no offer is
            ' expected, the wait just runs out.
            Gui.Until(Function() Answers.Texts.Any(), 1)
            ' The expected offer text is read from frm_Update's own resources by its key.
            Dim Message As String = New ComponentModel.ComponentResourceManager(GetType(frm_Update)).GetString("MeasureCarFirmwareUpdateMessage")
            Assert.Equal(Offered, Answers.Texts.Contains(Message))
            Update.Close()
            Assert.True(Gui.Until(Function() Update.IsDisposed))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutABootloaderItFailsToConnect()
        Using Answers As New Gui.Answers("OK"), Update As New frm_Update(Nothing)
            Update.Show()
            ' Without a port, the dialog must show "Fail to Connect" within 15 seconds; Answers
            ' clicks its OK.
            Assert.True(Gui.Until(Function() Answers.Texts.Contains("Fail to Connect"), 15))
        End Using
    End Sub
End Class
