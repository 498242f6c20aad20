Imports System
Imports System.IO
Imports System.Net
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml.Linq

''' <summary>
''' Checks for and installs an update for the Logos component, using labels loaded from the user's
''' language file. Load reads the installed and latest version numbers, then queues two file URLs
''' and starts the first asynchronous download into the temp folder. Each completion either starts
''' the next queued download or, once fileNumber reaches the URL count, calls ApplyUpdate.
''' ApplyUpdate closes any running Meltemi processes, copies the downloaded files over the installed
''' ones and exits the application.
''' </summary>
Public Class Form1
    Dim newestversion2 As String
#Region "Private Fields"

    ''' <summary>
    ''' Starts at 1 because Load has already started the first download before any completion
    ''' arrives.
    ''' </summary>
    Private fileNumber As Integer = 1
    Private updateUrls As New List(Of String)()
    ''' <summary>
    ''' Downloads run one at a time: each call to the parameterless downloadFile dequeues only the
    ''' head URL.
    ''' </summary>
    Private _downloadUrls As New Queue(Of String)()
    Dim client As New WebClient()
    ''' <summary>
    ''' Keeps the handlers from being attached twice; otherwise each progress and completion event
    ''' would run its handler more than once.
    ''' </summary>
    Private handlersAdded As Boolean

#End Region

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Removes the temp copy of Logos.dll if the form closes before ApplyUpdate deletes it.
        File.Delete(Path.GetTempPath() & "\Logos.dll")
    End Sub
#Region "Private Methods"
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ns = XNamespace.Get("")
        Dim language = ns.GetName("Language")
        Dim NewVersion3 = ns.GetName("NewVersion3")
        Dim YourVersion = ns.GetName("YourVersion")
        Dim LatestVersion = ns.GetName("LatestVersion")
        Dim DlDb = ns.GetName("DlDb")
        Dim xmlsettings As String = String.Format("{0}\MySettings.xml", Application.StartupPath)
        Dim xSettings As XDocument = XDocument.Load(xmlsettings)

        Dim userlanguage = xSettings.Descendants(language).Value
        Dim xmllanguage As String = String.Format("{0}\Languages\{1}.xml", Application.StartupPath, userlanguage)
        Dim xLang As XDocument = XDocument.Load(xmllanguage)

        Label6.Text = xLang.Descendants(NewVersion3).Value
        Label1.Text = xLang.Descendants(YourVersion).Value
        Label2.Text = xLang.Descendants(LatestVersion).Value

        ' Places each value label one pixel to the right of its caption, whose width depends on
        ' the chosen language.
        Label3.Left = Label1.Left + Label1.Width + 1
        Label4.Left = Label2.Left + Label2.Width + 1

        Label7.Left = 0
        Label7.Width = Me.Width

        Dim delfile As String = Path.GetTempPath() & "\Logos.dll"


        ' Clears a Logos.dll left in the temp folder by an earlier run; a failed delete is
        ' ignored.
        If File.Exists(delfile) Then
            Try
                File.Delete(delfile)
            Catch ex As Exception

            End Try
        End If

        'Finds LATEST VERSION
        Dim request As HttpWebRequest = WebRequest.Create("https://updates.example/files/LogosELVersion.txt")
        ' Synchronous request, so the form waits for the latest-version text before the downloads
        ' begin.
        Dim response As HttpWebResponse = request.GetResponse()
        Dim reader As New StreamReader(response.GetResponseStream())

        Dim latest = reader.ReadToEnd()
        reader.Close()
        response.Close()
        Label4.Text = latest
        'Finds your version
        Label3.Text = GetFileVersionInfo(Application.StartupPath + "\Logos\Logos.dll").ToString()
        updateUrls.Add("https://updates.example/files/db.ron")
        updateUrls.Add("https://updates.example/files/Logos.dll")
        downloadFile(updateUrls)


        Label7.Text = xLang.Descendants(DlDb).Value
    End Sub

    Private Sub _DownloadFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)

        Dim ns = XNamespace.Get("")
        Dim language = ns.GetName("Language")
        Dim DlLogos = ns.GetName("DlLogos")
        Dim Apply = ns.GetName("Apply")

        Dim xmlsettings As String = String.Format("{0}\MySettings.xml", Application.StartupPath)
        Dim xSettings As XDocument = XDocument.Load(xmlsettings)

        Dim userlanguage = xSettings.Descendants(language).Value
        Dim xmllanguage As String = String.Format("{0}\Languages\{1}.xml", Application.StartupPath, userlanguage)
        Dim xLang As XDocument = XDocument.Load(xmllanguage)

        ' A cancelled or failed download stops the chain, so ApplyUpdate is never reached.
        If e.Cancelled Then
            client.CancelAsync()
            client.Dispose()

            Return
        End If

        If e.Error IsNot Nothing Then
            client.CancelAsync()
            client.Dispose()
            Label7.Text = e.Error.Message

            Return
        End If
        ' With two URLs, the first completion sees 1 < 2, starts the next download and sets
        ' fileNumber to 2. The second completion sees 2 < 2 as false and applies the update.
        If fileNumber < updateUrls.Count Then
            downloadFile(updateUrls)
            Label5.Text = "0%"
            Label7.Text = xLang.Descendants(DlLogos).Value
            fileNumber += 1
        Else
            Label7.Text = xLang.Descendants(Apply).Value
            ApplyUpdate()

        End If

    End Sub

   

    Private Sub _DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs)
        Label5.Text = e.ProgressPercentage & "%"

    End Sub
#Region "Public Methods"
    Private Sub ApplyUpdate()

        ' Meltemi is closed before the copy, and it is restarted afterwards only if an instance
        ' was running.
        Dim players() As Process = Process.GetProcessesByName("Meltemi")
        For Each myProcess In players
            myProcess.CloseMainWindow()
            ' Meltemi first gets up to 8 seconds to close its window; if it is still running, it
            ' is killed and given another 8 seconds.
            If Not WaitForExit(myProcess, 8000) Then
                myProcess.Kill()
                WaitForExit(myProcess, 8000)
            End If
            myProcess.Close()
        Next myProcess

        ' The True argument overwrites the installed files. The temp copies are deleted afterwards
        ' so that the Disposed handler and the next run find nothing left over.
        My.Computer.FileSystem.CopyFile(Path.GetTempPath() & "\Logos.dll", Application.StartupPath & "\Logos\Logos.dll", True)
        My.Computer.FileSystem.CopyFile(Path.GetTempPath() & "\db.ron", Application.StartupPath & "\Database\db.ron", True)
        My.Computer.FileSystem.DeleteFile(Path.GetTempPath() & "\db.ron")
        My.Computer.FileSystem.DeleteFile(Path.GetTempPath() & "\Logos.dll")
        If players.Length > 0 Then Process.Start(Path.Combine(Application.StartupPath, "Meltemi.exe"))

        Application.Exit()
    End Sub

    ''' <summary>
    ''' Process.WaitForExit(milliseconds) for a process that this one did not start: Mono answers
    ''' that call at once, so this asks HasExited until the time is up.
    ''' </summary>
    Private Function WaitForExit(ByVal watched As Process, ByVal milliseconds As Integer) As Boolean
        Dim waited As Stopwatch = Stopwatch.StartNew()
        ' Polls every 100 ms, so a process that exits during the loop is noticed within about that
        ' long. The result reports the state at timeout rather than whether the full time elapsed.
        Do Until watched.HasExited OrElse waited.ElapsedMilliseconds >= milliseconds
            Threading.Thread.Sleep(100)
        Loop
        Return watched.HasExited
    End Function

    Private Function GetFileVersionInfo(ByVal filename As String) As Version
        Dim versionInfo = FileVersionInfo.GetVersionInfo(filename)
        Return Version.Parse(versionInfo.FileVersion)
    End Function

    Private Sub downloadFile(ByVal urls As IEnumerable(Of String))
        For Each url As String In urls
            _downloadUrls.Enqueue(url)
        Next url


        downloadFile()
    End Sub

    Private Sub downloadFile()
        ' When the queue is empty, nothing is started and no further completion event arrives.
        If _downloadUrls.Any() Then

            If Not handlersAdded Then
                AddHandler client.DownloadProgressChanged, AddressOf _DownloadProgressChanged
                AddHandler client.DownloadFileCompleted, AddressOf _DownloadFileCompleted
                handlersAdded = True
            End If

            Dim download = _downloadUrls.Dequeue()
            ' Keeps the text after the last slash, so ".../files/db.ron" becomes "db.ron".
            Dim filename As String = download.Substring(download.LastIndexOf("/") + 1, download.Length - download.LastIndexOf("/") - 1)

            client.DownloadFileAsync(New Uri(download), Environment.GetEnvironmentVariable("Temp") & "\" & filename)

        End If
    End Sub

#End Region

#End Region
End Class
