Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the build's output folder, the stand-in server, and ways to act on the
''' player's window as its user does.
''' </summary>
Public Module Helpers

    Public ReadOnly Out As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "out"))

    ''' <summary>Starts the stand-in server on 127.0.0.1:port, serving folder, and waits until it listens.</summary>
    Public Function StartServer(ByVal folder As String, ByVal port As Integer) As Process
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}/Server.exe"" ""{1}"" {2}", Out, folder, port)) With {.UseShellExecute = False})
        Pump(Function()
                 Try
                     Using New TcpClient("127.0.0.1", port)
                     End Using
                     Return True
                 Catch ex As SocketException
                     Return False
                 End Try
             End Function, 30)
        Return server
    End Function

    ''' <summary>Runs the window's messages until done holds; False when the time runs out first.</summary>
    Public Function Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim waited As Stopwatch = Stopwatch.StartNew()
        Do Until done()
            If waited.Elapsed.TotalSeconds > seconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Raises a control's event, OnClick or OnMouseHover, as the user's mouse does.</summary>
    Public Sub Raise(ByVal control As Control, ByVal onEvent As String, ByVal e As EventArgs)
        control.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>Runs answer on the window's thread every 100 ms, modal dialogs included, until it returns True.</summary>
    Public Function Answer(ByVal answerDialog As Func(Of Boolean)) As Timer
        Dim every As New Timer() With {.Interval = 100}
        AddHandler every.Tick, Sub() If answerDialog() Then every.Stop()
        every.Start()
        Return every
    End Function

    ''' <summary>The open modal dialog of the given title, if any.</summary>
    Public Function Dialog(ByVal title As String) As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.Text = title)
    End Function

End Module

''' <summary>The stand-in server, serving its default folder, as the proxy of the player in this process.</summary>
Public Class ServerFixture
    Implements IDisposable

    Private ReadOnly server As Process = StartServer(Path.Combine(Out, "www"), 18080)

    Public Sub New()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:18080")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub

End Class

<CollectionDefinition("Player")>
Public Class PlayerCollection
    Implements ICollectionFixture(Of ServerFixture)
End Class

''' <summary>
''' A test of the player's window, opened as Module1.Main opens it, on the files of the output
''' folder with an empty userdb.ron and the default settings.
''' </summary>
<Collection("Player")>
Public MustInherit Class PlayerTest
    Implements IDisposable

    Friend ReadOnly Property Settings As Global.WindowsApplication1.My.MySettings = Global.WindowsApplication1.My.MySettings.Default
    Friend ReadOnly Player As Global.WindowsApplication1.Form1
    Protected ReadOnly UserDb As String = Path.Combine(Application.StartupPath, "Database", "userdb.ron")

    Protected Sub New(Optional ByVal userStations As String = "")
        File.Copy(Path.Combine(Out, "MySettings.xml"), Path.Combine(Application.StartupPath, "MySettings.xml"), True)
        File.WriteAllText(UserDb, userStations)
        Settings.Reset()
        Player = Global.WindowsApplication1.My.MyProject.Forms.Form1
        Player.Show()
        Pump(Function() Player.Visible)
    End Sub

    ''' <summary>Stops what plays, as the program's end would, so that its stream does not hold a connection of the next test.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Raise(Player.KryptonCheckButton4, "OnClick", EventArgs.Empty)
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
        Application.DoEvents()
    End Sub

End Class
