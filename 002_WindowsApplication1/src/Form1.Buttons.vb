' Backs the main window's toolbar and record buttons: editing a station entry in the user database
' file and grid, starting playback of a typed stream URL, and setting localized tooltips. Each
' handler reads the Language element from MySettings.xml beside the executable and loads the
' matching file under Languages for its text, so the text follows the current setting each time
' the event fires. The edit path keeps userdb.ron and the dtPeople table in step by removing the
' old line and row and appending the new record to both. The instant-playback path stores the URL
' in My.Settings, and BackgroundWorker6 then waits for the bwresult flag to clear before calling
' the Play/Pause handler. The delegate types at the end each pair one control with one value.
Imports System.Threading
Imports System.ComponentModel
Imports System.IO
Imports System.Object
Imports System.Data.OleDb
Imports System.Windows.Forms.ToolTip
Imports System.Xml
Imports System.Xml.Linq

Partial Public Class Form1
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Replaces the station named by StationToDelete with the values left after the AddStation
    ''' dialog closes, in both userdb.ron and dtPeople. The delete and edit picture boxes are
    ''' disabled afterwards whether or not anything changed.
    ''' </summary>
    Private Sub PictureBox17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        Dim editrec As XNamespace = XNamespace.Get("")
        Dim language As XName = editrec + "Language"
        Dim elementName As XName = editrec + "EditRecord"
        Dim stationColumn As XName = editrec + "Station"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        ' Both XML files are read anew on every click, so a changed Language takes effect without
        ' a restart. The VB Value extension returns the first matching element's text, or Nothing
        ' when there is none; a missing Language element gives the path Languages\.xml.
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        AddStation.Text = xLang.Descendants(elementName).Value
        ' ShowDialog blocks until AddStation closes, so the values tested next are read only after
        ' the dialog is done.
        AddStation.ShowDialog()

        ' Plain And evaluates every operand. newurl is not among the required values, so an empty
        ' URL still passes. If any one value is empty the whole edit is skipped, but CountDB and
        ' the button reset below still run.
        If newcity <> "" And newcountry <> "" And newgenre <> "" And newlogo <> "" And newname <> "" Then

            Dim lineIndex As Integer = 0
            Dim userDbFile As String = Application.StartupPath & "\Database\userdb.ron"
            ' The reader is closed after the loop, before RemoveAtLine and the append writer open
            ' the same file.
            Dim reader As StreamReader = New StreamReader(userDbFile)
            Dim lineFound As Boolean = False
            Dim lineStation As String
            Do
                lineStation = reader.ReadLine()
                If lineStation Is Nothing Then Exit Do
                ' The key is the text before the first comma, which is the name field the append
                ' below writes first; for "X,Pop,..." it is "X". A line with no comma makes
                ' IndexOf return -1 and Substring throw.
                lineStation = lineStation.Substring(0, lineStation.IndexOf(","))
                ' The scan stops at the first matching line, so lineIndex refers to the earliest
                ' line with that name.
                If lineStation = StationToDelete Then
                    lineFound = True
                    Exit Do
                End If
                ' lineIndex is the zero-based line number of the match; a station on the third line
                ' gives lineIndex = 2.
                lineIndex = lineIndex + 1
            Loop While lineStation IsNot Nothing
            reader.Close()

            ' When the name is not in the file nothing is removed, yet the edited record is still
            ' appended below, so the edit adds a record instead of replacing one.
            If lineFound = True Then
                ' Finds the station's row in dtPeople; its line in the file is lineIndex.
                Dim index As Integer = 0
                Dim rowIndex As Integer = 0
                For Each dr As DataRow In dtPeople.Rows
                    ' The column is looked up by the language file's Station text, so the table's
                    ' column name must equal that text in the current language; a name with no
                    ' such column makes Item throw.
                    If dr.Item(xLang.Descendants(stationColumn).Value).ToString = StationToDelete Then
                        ' A later matching row overwrites rowIndex, so with duplicate names the last
                        ' row wins.
                        rowIndex = index
                    End If
                    index += 1
                Next


                ' The file line is removed before the edited record is appended, so lineIndex still
                ' points at the old line; reversing the order would remove the wrong line. With
                ' the append below, the edited station moves to the end of both the file and the
                ' grid.
                RemoveAtLine(userDbFile, lineIndex)
                dtPeople.Rows(rowIndex).Delete()
            End If

            If File.Exists(userDbFile) = False Then
                ' Dispose closes the handle File.Create opens, so the StreamWriter can open the
                ' file next.
                File.Create(userDbFile).Dispose()
            End If
            ' True opens the file in append mode, so the record goes after the last existing line.
            Dim sw As New StreamWriter(userDbFile, True)
            ' Fields are joined with bare commas in the order name, genre, city, country, logo,
            ' url, the same order as grid columns 0 to 5. Commas inside a value are not escaped: a
            ' name "A,B" would be read back as "A" by the line parse above.
            sw.WriteLine(newname & "," & newgenre & "," & newcity & "," & newcountry & "," & newlogo & "," & newurl)
            sw.Close()


            ' Columns are set by position, matching the field order written to the file.
            Dim editrow As DataRow = dtPeople.NewRow()
            editrow(0) = newname
            editrow(1) = newgenre
            editrow(2) = newcity
            editrow(3) = newcountry
            editrow(4) = newlogo
            editrow(5) = newurl
            dtPeople.Rows.Add(editrow)
            DataGridView1.ClearSelection()
        End If
        ' Runs on both paths, so the count is refreshed even when the dialog was cancelled or left
        ' a value empty.
        CountDB()
        PictureBox16.Enabled = False
        PictureBox16.Image = New Bitmap(My.Resources.disdelrec)
        PictureBox17.Enabled = False
        PictureBox17.Image = New Bitmap(My.Resources.diseditrec)
    End Sub

    ''' <summary>
    ''' Asks for a stream URL and starts playing it. It runs the Stop button's handler, writes
    ''' placeholder station details to My.Settings with the URL as CurrentURL, and hands the start
    ''' to BackgroundWorker6. An invalid entry re-prompts, and Cancel or an empty entry only
    ''' unchecks the button.
    ''' </summary>
    Private Sub KryptonCheckButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckButton9.Click

        Dim instantPlayback As XNamespace = XNamespace.Get("")
        Dim language As XName = instantPlayback + "Language"
        Dim Insert As XName = instantPlayback + "InsertURL"
        Dim Incorect As XName = instantPlayback + "IncorrectURL"
        Dim Attention As XName = instantPlayback + "Attention"
        Dim Wait As XName = instantPlayback + "Wait"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
' GoTo Again jumps here; VB labels are case-insensitive, so it matches this label, and each pass
' prompts again.
again:
        ' These locals hide the same-named values used by PictureBox17_Click, so instant playback
        ' leaves the edit dialog's values as they were.
        Dim newurl As Object = "-"
        artist = "-"
        title = "-"
        ' InputBox returns an empty string on Cancel or empty input, which takes the Else branch
        ' at the end.
        Dim newname As Object = InputBox(xLang.Descendants(Insert).Value, "Meltemi")
        If newname <> "" Then
            If newname.ToString.StartsWith("http://") Or newname.ToString.StartsWith("mms://") Then
                ' The Stop button's handler runs before any setting is stored, and then
                ' m_oVisPanel is repainted.
                KryptonCheckButton4_Click(sender, e)
                m_oVisPanel.Refresh()
                textBoxArtist.Text = "-"
                textBoxTitle.Text = "-"
                textBoxComment.Text = "-"
                TSinfo.Text = "-"
                Label3.Text = "Meltemi"
                ' The Current* settings describe the playing station; with no database entry they
                ' get placeholders, and both CurrentGenre and CurrentURL receive the typed URL.
                My.Settings.CurrentCity = "AA"
                My.Settings.CurrentCountry = "-"
                My.Settings.CurrentGenre = newname
                My.Settings.CurrentLogo = "-"
                My.Settings.CurrentName = "Meltemi"
                My.Settings.CurrentURL = newname

                SetLabel_ThreadSafe(TStatuslb1, xLang.Descendants(Wait).Value)
                Try
                    ' RunWorkerAsync throws InvalidOperationException while the worker is still
                    ' busy. The empty Catch drops it, so a request made during a wait changes only
                    ' the settings above.
                    BackgroundWorker6.RunWorkerAsync()
                Catch
                End Try
            Else : MessageBox.Show(xLang.Descendants(Incorect).Value, xLang.Descendants(Attention).Value, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Returns to the prompt, so the question repeats until a valid URL is entered or
                ' the user cancels.
                GoTo Again

            End If
            PictureBox4.Focus()
            KryptonCheckButton9.Checked = False
            ' Reached only with a valid URL, since an invalid one jumps back to the prompt and an
            ' empty one takes the Else branch.
            Label11.Text = newname
        Else
            PictureBox4.Focus()
            KryptonCheckButton9.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Each hover handler here reloads MySettings.xml and the language file, then sets the
    ''' control's tooltip from the element named after it. A missing element yields Nothing and
    ''' leaves no tooltip text.
    ''' </summary>
    Private Sub KryptonDropButton1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonDropButton1.MouseHover
        Dim favorites As XNamespace = XNamespace.Get("")
        Dim language As XName = favorites + "Language"
        Dim elementName As XName = favorites + "Favorites"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonDropButton1, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub KryptonDropButton2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonDropButton2.MouseHover
        Dim history As XNamespace = XNamespace.Get("")
        Dim language As XName = history + "Language"
        Dim elementName As XName = history + "History"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonDropButton2, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub KryptonCheckButton5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton5.MouseHover
        Dim Play As XNamespace = XNamespace.Get("")
        Dim language As XName = Play + "Language"
        Dim elementName As XName = Play + "PlayPause"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton5, xLang.Descendants(elementName).Value)
    End Sub

    ''' <summary>
    ''' The Stop text belongs to KryptonCheckButton4, whose click handler instant playback also
    ''' calls.
    ''' </summary>
    Private Sub KryptonCheckButton4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton4.MouseHover
        Dim stop1 As XNamespace = XNamespace.Get("")
        Dim language As XName = stop1 + "Language"
        Dim elementName As XName = stop1 + "Stop"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton4, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub KryptonCheckButton3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton3.MouseHover
        Dim recording As XNamespace = XNamespace.Get("")
        Dim language As XName = recording + "Language"
        Dim elementName As XName = recording + "Recording"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton3, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub KryptonCheckButton1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton1.MouseHover

        ' This tooltip text is a fixed literal and is not read from the language file.
        ToolTip1.SetToolTip(KryptonCheckButton1, "DSP")
    End Sub

    Private Sub KryptonCheckButton2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton2.MouseHover
        Dim visualizations As XNamespace = XNamespace.Get("")
        Dim language As XName = visualizations + "Language"
        Dim elementName As XName = visualizations + "Visualizations"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton2, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub KryptonCheckButton7_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton7.MouseHover
        Dim mute As XNamespace = XNamespace.Get("")
        Dim language As XName = mute + "Language"
        Dim elementName As XName = mute + "Mute"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton7, xLang.Descendants(elementName).Value)
    End Sub

    ''' <summary>
    ''' KryptonCheckButton8.MouseHover also runs KryptonCheckButton8_MouseHover1, which disposes
    ''' buttonToolTip; this handler sets ToolTip1, a separate component.
    ''' </summary>
    Private Sub KryptonCheckButton8_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton8.MouseHover

        Dim search As XNamespace = XNamespace.Get("")
        Dim language As XName = search + "Language"
        Dim elementName As XName = search + "Search"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton8, xLang.Descendants(elementName).Value)

    End Sub

    Private Sub KryptonCheckButton9_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton9.MouseHover
        Dim instantPlayback As XNamespace = XNamespace.Get("")
        Dim language As XName = instantPlayback + "Language"
        Dim elementName As XName = instantPlayback + "InstantPlayback"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton9, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub KryptonCheckButton6_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton6.MouseHover
        Dim options As XNamespace = XNamespace.Get("")
        Dim language As XName = options + "Language"
        Dim elementName As XName = options + "Options"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(KryptonCheckButton6, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub PictureBox17_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox17.MouseHover
        Dim editrecord As XNamespace = XNamespace.Get("")
        Dim language As XName = editrecord + "Language"
        Dim elementName As XName = editrecord + "EditRecord"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(PictureBox17, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub PictureBox16_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox16.MouseHover
        Dim deleterecord As XNamespace = XNamespace.Get("")
        Dim language As XName = deleterecord + "Language"
        Dim elementName As XName = deleterecord + "DeleteRecord"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(PictureBox16, xLang.Descendants(elementName).Value)
    End Sub

    Private Sub PictureBox14_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox14.MouseHover
        Dim newrecord As XNamespace = XNamespace.Get("")
        Dim language As XName = newrecord + "Language"
        Dim elementName As XName = newrecord + "NewRecord"
        Dim settingsfile As String = Application.StartupPath & "\MySettings.xml"
        Dim xSettings As XDocument = XDocument.Load(settingsfile)
        Dim language2 As String = xSettings.Descendants(language).Value
        Dim myfile As String = Application.StartupPath & "\Languages\" & language2 & ".xml"
        Dim xLang As XDocument = XDocument.Load(myfile)
        ToolTip1.SetToolTip(PictureBox14, xLang.Descendants(elementName).Value)
    End Sub

    ''' <summary>
    ''' Polls the form's bwresult flag without sleeping and continues only once it is False, then
    ''' calls the Play/Pause handler. That call runs on the worker's thread, and the sender and
    ''' DoWorkEventArgs passed on come from the worker, not from a button.
    ''' </summary>
    Private Sub BackgroundWorker6_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker6.DoWork
        ' The constant 1 converts to True, so the loop ends only through Exit While.
        While 1
            If bwresult = False Then Exit While
        End While
        KryptonCheckButton5_Click(sender, e)

    End Sub

    Private Sub PictureBox6_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox6.MouseHover
        ' Runs on every hover over PictureBox6, not only the first.
        buttonToolTip1.Dispose()
    End Sub

    Private Sub KryptonCheckButton8_MouseHover1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonCheckButton8.MouseHover
        buttonToolTip.Dispose()
    End Sub

    Private Sub ContextMenuStrip2_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub KryptonDropButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KryptonDropButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Clicking the label acts like clicking the search button. Calling the handler directly does
    ''' not toggle Checked, so the handler runs first and sees the old value, and Checked is flipped
    ''' afterwards.
    ''' </summary>
    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

        If KryptonCheckButton8.Checked = True Then
            KryptonCheckButton8_Click(sender, e)
            KryptonCheckButton8.Checked = False
        Else
            KryptonCheckButton8_Click(sender, e)
            KryptonCheckButton8.Checked = True
        End If
    End Sub

    Private Sub textBoxTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Form1_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each delegate takes one control and one value, the shape Control.Invoke needs when another
    ''' thread must update that control.
    ''' </summary>
    Public Delegate Sub SetKryptonButtonEnable_Delegate(ByVal KryptonCheckButton As ComponentFactory.Krypton.Toolkit.KryptonCheckButton, ByVal enabled As Boolean)
    Public Delegate Sub SetLabelText_Delegate(ByVal Label As System.Windows.Forms.ToolStripStatusLabel, ByVal text As String)
    Public Delegate Sub SetLabel_Delegate(ByVal Label As System.Windows.Forms.Label, ByVal text As String)
    Public Delegate Sub SetPictureEnable_Delegate(ByVal PictureBox As System.Windows.Forms.PictureBox, ByVal enabled As Boolean)
    Public Delegate Sub SetPictureFocus_Delegate(ByVal PictureBox As System.Windows.Forms.PictureBox, ByVal focus As Boolean)
    Public Delegate Sub SetPictureRefresh_Delegate(ByVal PictureBox As System.Windows.Forms.PictureBox, ByVal refresh As Boolean)
    Public Delegate Sub SetPictureVisible_Delegate(ByVal Label As System.Windows.Forms.PictureBox, ByVal color As Boolean)
    Public Delegate Sub SetProgressBar_Delegate(ByVal Progress As EasyProgressBar.EasyProgressBar, ByVal position As Integer)
    Public Delegate Sub SetProgress_Delegate(ByVal ProgressBar As EasyProgressBar.EasyProgressBar, ByVal value As Integer)
    Public Delegate Sub SetTimerEnable_Delegate(ByVal timer As System.Windows.Forms.Timer, ByVal enabled As Boolean)
    Public Delegate Sub UpdateMessageDelegate(ByVal txt As String)
    Public Delegate Sub UpdateTagDelegate()
    Private Delegate Sub delCreateNewForm()
End Class
