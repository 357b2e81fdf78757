Imports CynoVan

''' <summary>
''' The checks against the web service, through the main window's start and the update dialog,
''' with the web service stand-in.
''' </summary>
Public Class WebServiceTests
    Private ReadOnly Folder As String = StandIn.Isolate()

    ''' <summary>
    ''' Copies software.json into the test folder with the version "1.01" replaced by ToolVersion;
    ''' only that exact text is replaced, so other spacing leaves 1.01. The returned folder holds
    ''' only this file.
    ''' </summary>
    Private Function Data(ToolVersion As String) As String
        Dim Json As String = File.ReadAllText(StandIn.Root("stubs", "webservice", "data", "software.json"))
        File.WriteAllText(Path.Combine(Folder, "software.json"), Json.Replace("""version"": ""1.01""", """version"": """ & ToolVersion & """"))
        Return Folder
    End Function

    <Fact>
    Public Sub NewerToolVersionIsOfferedAndOpened()
        Dim Opened As String = Path.Combine(Folder, "opened")
        ' A shell script named xdg-open writes its first argument to the file "opened"; putting
        ' Folder first on PATH makes a call to xdg-open run it.
        File.WriteAllText(Path.Combine(Folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & Opened & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(Folder, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' The service's own data offers tool version 1.01, which this test expects to count as
        ' newer than the program.
        Using Service = StandIn.WebService(), Main As New frm_Main
            Main.Show()
            Assert.True(Gui.Until(Function() Main.cmd_ToolUpdate.Text = CynoVan.My.Resources.New_Version))
            Assert.True(Main.cmd_ToolUpdate.Visible)
            Main.cmd_ToolUpdate.PerformClick()
            Assert.True(Gui.Until(Function() File.Exists(Opened)))
            ' The link is built from the URL that Isolate set, followed by
            ' download/ConfigTool-1.01.zip.
            Assert.Equal("http://127.0.0.1:8777/psp/download/ConfigTool-1.01.zip", File.ReadAllText(Opened).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub SameToolVersionShowsTheVersionLine()
        ' The program's version is formatted as Major and a two-digit Minor, e.g. 1.1 becomes
        ' "1.01", so the service reports exactly the running version.
        Dim Version As Version = GetType(frm_Main).Assembly.GetName().Version
        Using Service = StandIn.WebService(Data($"{Version.Major}.{Version.Minor:00}")), Main As New frm_Main
            Main.Show()
            Assert.True(Gui.Until(Function() Main.msg_version_ok.Text = CynoVan.My.Resources.Version_OK))
            Assert.False(Main.cmd_ToolUpdate.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ProgramStartsWithoutTheService()
        ' No service is running, so requests to port 8777 go unanswered.
        Using Main As New frm_Main
            Main.Show()
            ' A condition that never holds just pumps messages for 2 seconds, giving the failed
            ' checks time to finish.
            Gui.Until(Function() False, 2)
            Assert.True(Main.Visible)
            Assert.True(Main.cmd_ToolUpdate.Visible)
            ' The settings folder is fresh from Isolate, so an empty path shows nothing was
            ' fetched.
            Assert.Equal("", Settings.firmware_H0_path)
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareIsFetchedWhenNewOrGone()
        Using Service = StandIn.WebService()
            Using Main As New frm_Main
                Main.Show()
                ' The first start fetches both the TT and the H0 firmware at version 1.3.0.
                Assert.True(Gui.Until(Function() Settings.firmware_TT_version = "1.3.0" AndAlso Settings.firmware_H0_version = "1.3.0"))
            End Using
            ' Isolate deletes SOLDERA_MeasureCar_*.pfw from the temp folder, so these files can
            ' only come from this run.
            Dim H0 As String = Path.Combine(Path.GetTempPath(), "SOLDERA_MeasureCar_H0_Firmware_1.3.0.pfw")
            Assert.Equal(H0, Settings.firmware_H0_path)
            Assert.Equal(Path.Combine(Path.GetTempPath(), "SOLDERA_MeasureCar_TT_Firmware_1.3.0.pfw"), Settings.firmware_TT_path)
            Assert.Equal(File.ReadAllBytes(StandIn.Root("stubs", "webservice", "data", "d6a0b827-5117-3d47-dbef-4ee40727ea81.pfw")), File.ReadAllBytes(H0))
            ' The check time must have been set within the last minute, during this start.
            Assert.True(Settings.firmware_H0_checked > Now.AddMinutes(-1))

            ' Same version and the file still there: nothing is fetched again; the H0 file gone: it is.
            File.Delete(H0)
            Using Main As New frm_Main
                Main.Show()
                Assert.True(Gui.Until(Function() File.Exists(H0)))
                ' Pumps one more second so that a late extra request would still reach the log.
                Gui.Until(Function() False, 1)
            End Using
            ' The count covers both starts, so a fetch of the unchanged TT file on the second
            ' start would push it above 3.
            Assert.Equal(3, Service.Log.Split(CChar(vbLf)).Count(Function(l) l.EndsWith("/master")))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateDialogDownloadsTheFirmware()
        ' With no port, the dialog is used without a car; Answers says "Yes" to any prompt.
        Using Answers As New Gui.Answers("Yes"), Service = StandIn.WebService(), Update As New frm_Update(Nothing)
            Update.Show()
            Update.cmd_LoadFromWeb.PerformClick()
            Assert.True(Gui.Until(Function() Update.txt_Firmware.Text <> ""))
            ' The download lands in the temp folder under the same name the main window uses for
            ' H0 version 1.3.0.
            Assert.Equal(Path.Combine(Path.GetTempPath(), "SOLDERA_MeasureCar_H0_Firmware_1.3.0.pfw"), Update.txt_Firmware.Text)
            Assert.True(File.Exists(Update.txt_Firmware.Text))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateDialogDownloadWithoutTheServiceShowsTheError()
        Using Answers As New Gui.Answers("Yes"), Update As New frm_Update(Nothing)
            Update.Show()
            Update.cmd_LoadFromWeb.PerformClick()
            ' With no service, the error box must show Update_Download_Error, and the firmware
            ' field stays empty.
            Assert.True(Gui.Until(Function() Answers.Texts.Contains(CynoVan.My.Resources.Update_Download_Error)))
            Assert.Equal("", Update.txt_Firmware.Text)
        End Using
    End Sub
End Class
