Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts a stand-in from stubs/ (the measure car or the web service) for one test and reads what
''' it prints; Dispose ends it the way a user would, which for the car also removes its port.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Private ReadOnly Process As Process
    Private ReadOnly Output As New List(Of String)

    Public Shared Function Root(ParamArray Parts As String()) As String
        Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(Folder, "stubs"))
            Folder = Path.GetDirectoryName(Folder.TrimEnd("/"c))
        End While
        Return Path.Combine({Folder}.Concat(Parts).ToArray())
    End Function

    ''' <summary>
    ''' Gives the test its own settings folder and no downloaded firmware, and points the program at the web service
    ''' stand-in's address.
    ''' </summary>
    Public Shared Function Isolate() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "cynovan-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        CynoVan.MainGlobal.USB_Port = Nothing
        Environment.SetEnvironmentVariable("CYNOVAN_WEBSERVICE_URL", "http://127.0.0.1:8777/psp/")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Folder)
        For Each Firmware As String In Directory.GetFiles(Path.GetTempPath(), "SOLDERA_MeasureCar_*.pfw")
            File.Delete(Firmware)
        Next
        Return Folder
    End Function

    Public Shared Function Car(Kind As String, Optional PortName As String = "/dev/ttyUSB41") As StandIn
        Dim Stand As New StandIn(Root("stubs", "car", "bin", "Debug", "net48", "Car.exe"), Kind & " " & PortName)
        Assert.True(Gui.Until(Function() File.Exists(PortName)), "the car's port did not appear")
        Return Stand
    End Function

    ''' <summary>
    ''' Opens the main window and presses its Connect button, as a user does.
    ''' </summary>
    Public Shared Function Connect() As CynoVan.frm_Main
        Dim Main As New CynoVan.frm_Main
        Main.Show()
        Main.cmd_Connect.PerformClick()
        Return Main
    End Function

    Public Shared Function WebService(Optional DataFolder As String = Nothing) As StandIn
        Dim Stand As New StandIn(Root("stubs", "webservice", "bin", "Debug", "net48", "WebService.exe"), "8777 " & If(DataFolder, Root("stubs", "webservice", "data")))
        Assert.True(Gui.Until(Function() Stand.Log.Contains("127.0.0.1")), "the web service did not start")
        Return Stand
    End Function

    Private Sub New(Exe As String, Arguments As String)
        Dim Info As New ProcessStartInfo("mono", """" & Exe & """ " & Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Process = Process.Start(Info)
        AddHandler Process.OutputDataReceived, Sub(sender, e)
                                                   SyncLock Output
                                                       If e.Data IsNot Nothing Then Output.Add(e.Data)
                                                   End SyncLock
                                               End Sub
        Process.BeginOutputReadLine()
    End Sub

    Public Function Log() As String
        SyncLock Output
            Return String.Join(vbLf, Output)
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Process.HasExited Then
            Process.Start("kill", "-TERM " & Process.Id).WaitForExit()
            If Not Process.WaitForExit(5000) Then Process.Kill()
        End If
    End Sub
End Class

''' <summary>
''' Drives the program's windows on the test's thread.
''' </summary>
Public Module Gui
    ''' <summary>
    ''' Runs the message loop until Condition holds; False when Seconds pass first.
    ''' </summary>
    Public Function Until(Condition As Func(Of Boolean), Optional Seconds As Integer = 10) As Boolean
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        While Not Condition()
            If Now > Deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return True
    End Function

    ''' <summary>
    ''' Shows a car's dialog half a second after it was made, when the reply to its first request
    ''' has come and been dropped, so that its retry reads the car: under Mono a reply that comes
    ''' while the window is still being made runs on the port's thread, beside the test.
    ''' </summary>
    Public Sub ShowLate(Dialog As Form)
        Threading.Thread.Sleep(500)
        Dialog.Show()
    End Sub

    ''' <summary>
    ''' While it lives, answers every message box with the button Reply ("Yes", "No", "OK") and keeps
    ''' the texts that the boxes showed.
    ''' </summary>
    Public Class Answers
        Implements IDisposable
        Public ReadOnly Texts As New List(Of String)
        Private WithEvents Timer As New Timer With {.Interval = 100}
        Private ReadOnly Reply As String
        Private ReadOnly Answered As New HashSet(Of Form)

        Public Sub New(Reply As String)
            Me.Reply = Reply
            Timer.Start()
        End Sub

        Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
            For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                If Not Answered.Add(Box) Then Continue For
                Texts.Add(Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box))
                Dim Buttons = Box.Controls.OfType(Of Button)()
                Call If(Buttons.FirstOrDefault(Function(b) b.Text = Reply), Buttons.First()).PerformClick()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Timer.Stop()
        End Sub
    End Class
End Module
