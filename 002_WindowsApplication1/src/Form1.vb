' Runs a station-list radio player: Form1_Load reads the two station files into dtPeople, which
' the grid shows through the dvFilter view and bsPeople, so the search box filters without
' touching the table itself. Clicking a row copies its six cells into the public edit fields,
' while a double click stops playback, records the row in My.Settings and starts
' BackgroundWorker6. The stream handle strm is the shared state: zero means nothing is open, the
' play handler creates a stream only then and otherwise toggles pause, and the stop handler frees
' it and zeroes it again. Every caption comes from the language file that MySettings.xml names,
' and BASS is initialised in Form1_Load before any stream can be opened.
Imports System
Imports System.IO
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Aac
Imports Un4seen.Bass.AddOn.Wma
Imports Un4seen.Bass.AddOn.Mix
Imports Un4seen.Bass.AddOn.Fx
Imports KA.Audio
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Xml.XPath
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Un4seen.Bass.AddOn.Tags
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Logos.Logos
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports VB = Microsoft.VisualBasic
Imports CTheme.WindowsSevenTaskbar
Imports CTheme
Imports ComponentFactory.Krypton.Toolkit
Imports MSNPlug

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm
#Region " Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DataGridView1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents TextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents KryptonContextMenuRadioButton1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuRadioButton
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItems2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItem1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents KryptonContextMenuItems3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItem2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuCheckButton1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuCheckButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ComboBox4 As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents ComboBox5 As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents ComboBox6 As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents ButtonSpecAny1 As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackgroundWorker5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents VuMeter2 As KA.Audio.VuMeter
    Friend WithEvents VuMeter1 As KA.Audio.VuMeter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VuMeter4 As KA.Audio.VuMeter
    Friend WithEvents VuMeter3 As KA.Audio.VuMeter
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents textBoxComment As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents textBoxArtist As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonCheckButton3 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents textBoxTitle As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonCheckButton2 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonCheckButton4 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonCheckButton1 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents m_oVisPanel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonDropButton1 As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonDropButton2 As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents TSinfo As System.Windows.Forms.Label
    Friend WithEvents KryptonCheckButton5 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonCheckButton7 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents TStatuslb1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LbKnob1 As LBSoft.IndustrialCtrls.Knobs.LBKnob
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonCheckButton9 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonCheckButton8 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonCheckButton6 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As EasyProgressBar.EasyProgressBar
    Friend WithEvents KryptonTrackBar1 As ComponentFactory.Krypton.Toolkit.KryptonTrackBar
    Friend WithEvents BackgroundWorker6 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label9 As System.Windows.Forms.Label
#End Region

    Private customThumbnail As TabbedThumbnail

    'vars
    Private _myUserAgent As String, _myUserAgentPtr As IntPtr
    ''' <summary>
    ''' BASS stream handle, zero while no stream is open. KryptonCheckButton5_Click creates one only
    ''' when it is zero, and KryptonCheckButton4_Click frees it and sets it back to zero, so the two
    ''' handlers keep that meaning between them.
    ''' </summary>
    Public strm As Integer
    Dim _url As String,
        _tagInfo As TAG_INFO, tags As TAG_INFO
    Dim myStreamCreateURL As DOWNLOADPROC
    Dim mySync As SYNCPROC
    Dim mySync2 As SYNCPROC
    Private _wmaPlugIn As Integer
    Private m_AsyncWorker As System.ComponentModel.BackgroundWorker
    Public Flag As String
    Private hVisDC As IntPtr
    Private _dspPluginA As Integer

    Public myApiKey As String
    Private MSN As ChangeText
    Private ImageUrl As String
    ''' <summary>
    ''' Its column names come from the language file rather than fixed strings, so code that needs a
    ''' column reads it by position, as TextBox1_TextChanged does with Columns(0).ColumnName.
    ''' </summary>
    Public dtPeople As DataTable
    Friend WithEvents bsPeople As System.Windows.Forms.BindingSource
    Dim Identifier As String
    ''' <summary>
    ''' The grid shows this view through bsPeople, so setting its RowFilter hides rows without
    ''' removing them from dtPeople, and CountDB still counts the whole table.
    ''' </summary>
    Private dvFilter As DataView
    Public newname As String
    Public newgenre As String
    Public newcity As String
    Public newcountry As String
    Public newlogo As String
    Public newurl As String
    ''' <summary>
    ''' This field and the five below hold the last clicked grid row, in column order Station,
    ''' Genre, City, Country, Logo, URL.
    ''' </summary>
    Public StationToDelete As String
    Public LogoToDelete As String
    Public GenreToEdit As String
    Public CityToEdit As String
    Public CountryToEdit As String
    Public URLToEdit As String
    ''' <summary>
    ''' An index into the grid, which shows the filtered view, so while a search is active it need
    ''' not match the row's place in dtPeople or its line in a .ron file.
    ''' </summary>
    Public currentrow As Integer
    ''' <summary>
    ''' Filled by BackgroundWorker3: message1 holds the title and message2 the artist, in that
    ''' order, for CreateNewForm.
    ''' </summary>
    Public message1 As String
    Public message2 As String
    Private StopedState As Boolean
    Dim em As Logos.Logos.Logos
    Dim im As Image
    Dim JList As JumpList

#Region "Net Functions"

    Private _byteswritten As Integer
    Private _recbuffer() As Byte
    Dim bwresult As Boolean
    Private Declare Function GetDC Lib "user32.dll" (ByVal hWnd As Int32) As IntPtr
    Private Declare Function CreateMutex Lib "kernel32.dll" Alias "CreateMutexA" (ByVal lpMutexAttributes As Int32, ByVal bInitialOwner As Int32, ByVal lpName As String) As Int32
    ''' <summary>
    ''' These signatures bind to bass_sfx.dll by entry-point name; plugin and stream handles pass as
    ''' Integer and window and device-context handles as IntPtr.
    ''' </summary>
    <DllImport("bass_sfx.dll", EntryPoint:="BASS_SFX_Init")> _
    Public Shared Function BASS_SFX_Init(ByVal hInstance As IntPtr, ByVal hWnd As IntPtr) As Boolean
    End Function
    <DllImport("bass_sfx.dll", EntryPoint:="BASS_SFX_PluginCreate")> _
    Public Shared Function BASS_SFX_PluginCreate(ByVal kati As String, ByVal hPluginWnd As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal flags As Integer) As Integer
    End Function
    <DllImport("bass_sfx.dll", EntryPoint:="BASS_SFX_PluginStart")> _
    Public Shared Function BASS_SFX_PluginStart(ByVal handle As Integer) As Boolean
    End Function
    <DllImport("bass_sfx.dll", EntryPoint:="BASS_SFX_PluginSetStream")> _
    Public Shared Function BASS_SFX_PluginSetStream(ByVal handle As Integer, ByVal stream As Integer) As Boolean
    End Function
    <DllImport("bass_sfx.dll", EntryPoint:="BASS_SFX_PluginRender")> _
    Public Shared Function BASS_SFX_PluginRender(ByVal handle As Integer, ByVal hStream As Integer, ByVal hDC As IntPtr) As IntPtr
    End Function

#End Region

    Dim artist As String
    Dim title As String

    Public oldvalue As String
    Public NoStop As Boolean

    Private buttonToolTip As ToolTip
    Private buttonToolTip1 As ToolTip

    ''' <summary>
    ''' The language file that MySettings.xml names. Both files are read on every call, like the
    ''' button handlers in Form1.Buttons.vb do, so a changed language shows at once.
    ''' </summary>
    Private Function LanguageFile() As XDocument
        ' Value gives the text of the first Language element. Either XDocument.Load throws if its
        ' file is missing or malformed, and the exception goes to whichever handler called this.
        Dim xSettings As XDocument = XDocument.Load(Application.StartupPath & "\MySettings.xml")
        Return XDocument.Load(Application.StartupPath & "\Languages\" & xSettings.Descendants("Language").Value & ".xml")
    End Function

    ''' <summary>
    ''' Fills dtPeople from db.ron and userdb.ron, six comma-separated fields a line, under columns
    ''' named by the language file. The rows are never accepted, so a row that PictureBox17_Click
    ''' deletes leaves the table at once.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xLang As XDocument = LanguageFile()
        dtPeople = New DataTable()
        ' Each column takes the text the language file gives for that key, so two keys with the
        ' same text would make Columns.Add throw a duplicate-name exception.
        For Each column As String In {"Station", "Genre", "City", "Country", "Logo", "URL"}
            dtPeople.Columns.Add(xLang.Descendants(column).Value)
        Next
        For Each ron As String In {"db.ron", "userdb.ron"}
            ' db.ron rows come first, then userdb.ron. Each non-empty line splits on every comma
            ' with no quoting, so no field can hold a comma; a line with more than six fields
            ' makes Rows.Add throw, and one with fewer leaves the trailing cells DBNull. For
            ' example, "Name,Rock,City,Country,logo.png,url" fills one row of six cells. A missing
            ' file throws.
            For Each line As String In File.ReadAllLines(Application.StartupPath & "\Database\" & ron)
                If line <> "" Then dtPeople.Rows.Add(line.Split(","c))
            Next
        Next
        dvFilter = New DataView(dtPeople)
        bsPeople.DataSource = dvFilter
        DataGridView1.DataSource = bsPeople
        Label3.Text = My.Settings.CurrentName
        myApiKey = My.Settings.ApiKey
        ' Device -1 picks the default output at 44100 Hz. This has to run before any stream is
        ' created in KryptonCheckButton5_Click.
        Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, Handle)
        ' Runs only after both files are loaded, so the count covers every station.
        CountDB()
    End Sub

    ''' <summary>
    ''' The hints stay up until a hover over their control disposes them.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim xLang As XDocument = LanguageFile()
        buttonToolTip = New ToolTip() With {.IsBalloon = True}
        buttonToolTip.Show(xLang.Descendants("Search").Value, KryptonCheckButton8)
        buttonToolTip1 = New ToolTip() With {.IsBalloon = True}
        buttonToolTip1.Show(xLang.Descendants("Hint").Value, PictureBox6)
    End Sub

    Private Sub CountDB()
        ' Counts dtPeople itself rather than the filtered view, so typing in the search box leaves
        ' the number unchanged.
        Label10.Text = LanguageFile().Descendants("Stations").Value & " " & dtPeople.Rows.Count
    End Sub

    ''' <summary>
    ''' Removes the zero-based line index from file.
    ''' </summary>
    Private Sub RemoveAtLine(ByVal file As String, ByVal index As Integer)
        ' The whole file is read and rewritten. The index counts blank lines too, which Form1_Load
        ' skips, and an index past the end throws before anything is written, leaving the file as
        ' it was.
        Dim lines As New List(Of String)(IO.File.ReadAllLines(file))
        lines.RemoveAt(index)
        IO.File.WriteAllLines(file, lines)
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A click on the column header arrives with row index -1 and changes nothing.
        If e.RowIndex < 0 Then Exit Sub
        currentrow = e.RowIndex
        Dim cells As DataGridViewCellCollection = DataGridView1.Rows(currentrow).Cells
        ' Each cell converts implicitly to String, in the same order as the columns built in
        ' Form1_Load.
        StationToDelete = cells(0).Value
        GenreToEdit = cells(1).Value
        CityToEdit = cells(2).Value
        CountryToEdit = cells(3).Value
        LogoToDelete = cells(4).Value
        URLToEdit = cells(5).Value
        ' The delete and edit pictures are enabled and get their active images only once a data
        ' row has been picked.
        PictureBox16.Enabled = True
        PictureBox16.Image = New Bitmap(My.Resources.delrec)
        PictureBox17.Enabled = True
        PictureBox17.Image = New Bitmap(My.Resources.editrec)
    End Sub

    ''' <summary>
    ''' Makes the station of the row the current one and plays it, as instant playback does for a
    ''' typed address.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Stopping first frees the current stream and sets strm to zero, so the next play opens
        ' the new URL instead of just pausing or resuming the old stream.
        KryptonCheckButton4_Click(sender, e)
        Dim cells As DataGridViewCellCollection = DataGridView1.Rows(e.RowIndex).Cells
        ' The chosen station goes into My.Settings because the play handler reads its address from
        ' My.Settings.CurrentURL.
        My.Settings.CurrentName = cells(0).Value
        My.Settings.CurrentGenre = cells(1).Value
        My.Settings.CurrentCity = cells(2).Value
        My.Settings.CurrentCountry = cells(3).Value
        My.Settings.CurrentLogo = cells(4).Value
        My.Settings.CurrentURL = cells(5).Value
        Label3.Text = My.Settings.CurrentName
        textBoxArtist.Text = "-"
        textBoxTitle.Text = "-"
        ' RunWorkerAsync throws while the worker is still busy, and the empty Catch swallows that,
        ' so a double click during an earlier open starts nothing new.
        Try
            BackgroundWorker6.RunWorkerAsync()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the search box, or closes it and shows every station again. Label9_Click calls this
    ''' before it flips Checked, so the box's own visibility tells which.
    ''' </summary>
    Private Sub KryptonCheckButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton8.Click
        ' Hiding the box clears its text, which raises TextChanged and resets the filter to LIKE
        ' '%%', which again matches every station name.
        TextBox1.Visible = Not TextBox1.Visible
        If TextBox1.Visible Then TextBox1.Focus() Else TextBox1.Text = ""
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' The brackets allow a column name from the language file to contain spaces, and each
        ' quote in the typed text is doubled. For example, typing Rock'n gives LIKE '%Rock''n%', a
        ' substring match on the first column.
        dvFilter.RowFilter = "[" & dtPeople.Columns(0).ColumnName & "] LIKE '%" & TextBox1.Text.Replace("'", "''") & "%'"
    End Sub

    ''' <summary>
    ''' Play and pause: with no stream it opens My.Settings.CurrentURL and plays it. It also runs on
    ''' BackgroundWorker6's thread, so it changes controls through Invoke only.
    ''' </summary>
    Private Sub KryptonCheckButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton5.Click
        ' Here, zero means no stream is open yet. If BASS_StreamCreateURL also returns zero, strm
        ' stays zero, the status label shows the numeric BASS error code, and the next click tries
        ' again.
        If strm = 0 Then
            strm = Bass.BASS_StreamCreateURL(My.Settings.CurrentURL, 0, BASSFlag.BASS_DEFAULT, Nothing, IntPtr.Zero)
            If strm = 0 Then
                SetLabel_ThreadSafe(TStatuslb1, LanguageFile().Descendants("StreamError").Value & " " & CInt(Bass.BASS_ErrorGetCode()))
                Exit Sub
            End If
        ElseIf Bass.BASS_ChannelIsActive(strm) = BASSActive.BASS_ACTIVE_PLAYING Then
            Bass.BASS_ChannelPause(strm)
            SetLabel_ThreadSafe(TStatuslb1, LanguageFile().Descendants("Paused").Value)
            Exit Sub
        End If
        Bass.BASS_ChannelPlay(strm, False)
        SetLabel_ThreadSafe(TStatuslb1, LanguageFile().Descendants("Playing").Value)
    End Sub

    Private Sub KryptonCheckButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton4.Click
        ' Stops and frees the handle, then zeroes strm so that the next play creates a fresh
        ' stream from the current URL.
        Bass.BASS_ChannelStop(strm)
        Bass.BASS_StreamFree(strm)
        strm = 0
        SetLabel_ThreadSafe(TStatuslb1, LanguageFile().Descendants("Stopped").Value)
    End Sub

    Public Sub SetLabel_ThreadSafe(ByVal Label As System.Windows.Forms.Label, ByVal text As String)
        ' On a worker thread, Invoke calls this same method on the control's UI thread, where
        ' InvokeRequired is False. The worker waits until the label has been set.
        If Label.InvokeRequired Then
            Label.Invoke(New SetLabel_Delegate(AddressOf SetLabel_ThreadSafe), Label, text)
        Else
            Label.Text = text
        End If
    End Sub

    ''' <summary>
    ''' The now-playing poll; a tick while the last poll still runs is skipped.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' The IsBusy check is needed because RunWorkerAsync throws while the worker is still
        ' running.
        If Not BackgroundWorker4.IsBusy Then BackgroundWorker4.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Keeps what the last feed read gave for the pop-up, then shows it.
    ''' </summary>
    Private Sub BackgroundWorker3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork
        ' Runs on a pool thread, so the labels are set through SetLabel_ThreadSafe. The artist and
        ' title fields are read as they stand at that moment.
        message1 = title
        message2 = artist
        SetLabel_ThreadSafe(textBoxArtist, artist)
        SetLabel_ThreadSafe(textBoxTitle, title)
    End Sub

    Private Sub CreateNewForm()
        ' Shows whatever pair BackgroundWorker3 last stored, together with the current station
        ' label.
        Dim notification As New frmNotification(10000, message1, message2, Label3.Text)
        notification.Show()
    End Sub

    ''' <summary>
    ''' Asks the artwork service for the track's image and returns the image's address; Nothing
    ''' where it has none.
    ''' </summary>
    Public Function GetArtWork(ByVal artist As String, ByVal title As String, ByVal apiKey As String) As String
        ' Each value is escaped, so characters such as spaces, ampersands or slashes in a name
        ' cannot break the query; for example, artist AC/DC is sent as AC%2FDC. The request blocks
        ' until the answer arrives, and a network or XML error throws to the caller.
        Dim answer As XDocument = XDocument.Load("http://ws.audioscrobbler.com/2.0/?method=track.getinfo&api_key=" & Uri.EscapeDataString(apiKey) &
            "&artist=" & Uri.EscapeDataString(artist) & "&track=" & Uri.EscapeDataString(title))
        ' The descendant axis collects every image element in document order. LastOrDefault keeps
        ' the last one's text and yields Nothing when there is none.
        Return answer...<image>.Select(Function(image) image.Value).LastOrDefault()
    End Function

End Class
