''' <summary>
''' The updater run as its users run it: in a copy of the output folder, beside a running player,
''' with the stand-in server as its proxy serving the files of the test's own folder.
''' </summary>
<Collection("Player")>
Public Class UpdaterTests
    Implements IDisposable

    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly TempFolder As String = NewFolder()
    Private ReadOnly Served As String = NewFolder()
    Private ReadOnly ServedFiles As String = Path.Combine(Served, "updates.example", "files")
    Private ReadOnly Started As New List(Of Process)

    Public Sub New()
        For Each file As String In Directory.GetFiles(Out, "*", SearchOption.AllDirectories)
            Dim copy As String = Folder & file.Substring(Out.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            IO.File.Copy(file, copy)
        Next
        IO.File.Copy(Process.GetCurrentProcess().MainModule.FileName, Path.Combine(Folder, "Meltemi"), True)
        Directory.CreateDirectory(ServedFiles)
        IO.File.WriteAllText(Path.Combine(ServedFiles, "LogosELVersion.txt"), "1.0.0.1")
        IO.File.WriteAllBytes(Path.Combine(ServedFiles, "Logos.dll"), IO.File.ReadAllBytes(Path.Combine(Out, "Logos", "Logos.dll")).Concat(New Byte(15) {}).ToArray())
    End Sub

    Private Shared Function NewFolder() As String
        Dim made As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(made)
        Return made
    End Function

    ''' <summary>Runs a shell command in the folder, through the stand-in server.</summary>
    Private Function Start(ByVal command As String) As Process
        Dim info As New ProcessStartInfo("sh", "-c """ & command & """") With {.UseShellExecute = False, .WorkingDirectory = Folder}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        info.EnvironmentVariables("Temp") = TempFolder
        info.EnvironmentVariables("TMPDIR") = TempFolder
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:18081"
        Started.Add(Process.Start(info))
        Return Started.Last()
    End Function

    ''' <summary>The processes that run a program of the folder, the player the updater started among them.</summary>
    Private Function Running(ByVal file As String) As List(Of Integer)
        Dim ids As New List(Of Integer)
        For Each commandLine As String In Directory.GetDirectories("/proc").Select(Function(d) Path.Combine(d, "cmdline"))
            Try
                If IO.File.ReadAllText(commandLine).Contains(Path.Combine(Folder, file)) Then ids.Add(CInt(Path.GetFileName(Path.GetDirectoryName(commandLine))))
            Catch ex As Exception
            End Try
        Next
        Return ids
    End Function

    ''' <summary>
    ''' Starts the stand-in, count players and, once they run, the updater. A player that ignores the
    ''' close request runs with SIGTERM ignored, the signal that Mono's CloseMainWindow sends.
    ''' </summary>
    Private Function RunUpdater(ByVal players As List(Of Process), Optional ByVal count As Integer = 1, Optional ByVal ignoringClose As Boolean = False) As Process
        Started.Add(StartServer(Served, 18081))
        For n As Integer = 1 To count
            players.Add(Start(If(ignoringClose, "trap '' TERM; ", "") & "exec " & Path.Combine(Folder, "Meltemi") & " " & Path.Combine(Folder, "Meltemi.exe")))
        Next
        Threading.Thread.Sleep(3000)
        Return Start("exec mono " & Path.Combine(Folder, "WindowsApplication1.exe"))
    End Function

    ''' <summary>With one player, none, two, or one that ignores the request to close.</summary>
    <Theory>
    <InlineData(1, False)>
    <InlineData(0, False)>
    <InlineData(2, False)>
    <InlineData(1, True)>
    Public Sub TheUpdaterInstallsTheServedFilesAndStartsThePlayerAgain(ByVal count As Integer, ByVal ignoringClose As Boolean)
        IO.File.WriteAllText(Path.Combine(ServedFiles, "db.ron"), "NEW STATION,Pop,Athens,Greece,new,http://new.example/stream" & vbCrLf)
        Dim players As New List(Of Process)
        Dim updater As Process = RunUpdater(players, count, ignoringClose)
        Assert.True(updater.WaitForExit(60000))
        Assert.True(players.All(Function(player) player.HasExited))
        Assert.Equal(IO.File.ReadAllBytes(Path.Combine(ServedFiles, "db.ron")), IO.File.ReadAllBytes(Path.Combine(Folder, "Database", "db.ron")))
        Assert.Equal(IO.File.ReadAllBytes(Path.Combine(ServedFiles, "Logos.dll")), IO.File.ReadAllBytes(Path.Combine(Folder, "Logos", "Logos.dll")))
        Assert.Empty(Directory.GetFiles(TempFolder, "*.*").Where(Function(f) f.EndsWith(".ron") OrElse f.EndsWith(".dll")))
        Assert.Equal(count > 0, Pump(Function() Running("Meltemi.exe").Except(players.Select(Function(player) player.Id)).Any(), 5))
    End Sub

    <Fact>
    Public Sub AFailedDownloadEndsTheDownloadsAndLeavesTheWindowOpen()
        Dim database As Byte() = IO.File.ReadAllBytes(Path.Combine(Folder, "Database", "db.ron"))
        Dim players As New List(Of Process)
        Dim updater As Process = RunUpdater(players)
        Assert.False(updater.WaitForExit(10000))
        Assert.False(players.Single().HasExited)
        Assert.Equal(database, IO.File.ReadAllBytes(Path.Combine(Folder, "Database", "db.ron")))
        Assert.False(IO.File.Exists(Path.Combine(TempFolder, "Logos.dll")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each id As Integer In Running("Meltemi.exe").Concat(Running("WindowsApplication1.exe")).Concat(Started.Select(Function(p) p.Id))
            Try
                Process.GetProcessById(id).Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub

End Class
