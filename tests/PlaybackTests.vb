''' <summary>
''' Tests playback through the player's controls: Instant playback with typed addresses, a
''' double-click on a listed station, and play, pause and stop on KryptonCheckButton5 and
''' KryptonCheckButton4. The status text in TStatuslb1 is the main result. A strm value of 0 is
''' checked after a stop, a refused address or a failed open.
''' </summary>
Public Class PlaybackTests
    Inherits PlayerTest

    ''' <summary>
    ''' The double-click test expects the ARION row to play this same address.
    ''' </summary>
    Private Const Stream As String = "http://www.arionradio.com/stream/arionradio"

    ''' <summary>
    ''' Clicks Instant playback and types the answers into the address box, one each time it asks;
    ''' a warning is closed. Returns the titles of the dialogs in the order they came.
    ''' </summary>
    Private Function InstantPlayback(ByVal ParamArray answers() As String) As List(Of String)
        ' One answer is taken, in order, each time the address box appears.
        Dim asked As New Queue(Of String)(answers)
        Dim seen As New List(Of String)
        ' The timer starts before the click because the click can open a modal dialog that blocks
        ' Raise until it closes. The timer keeps ticking inside that modal loop.
        Answer(Function()
                   ' The warning is closed before the box is looked for, and False keeps the timer
                   ' running so the box that follows is answered too.
                   Dim warning As Form = Dialog("Attention")
                   If warning IsNot Nothing Then
                       seen.Add(warning.Text)
                       warning.Close()
                       Return False
                   End If
                   Dim box As Form = Dialog("Meltemi")
                   If box Is Nothing Then Return False
                   seen.Add(box.Text)
                   ' Single requires the box to hold exactly one TextBox.
                   box.Controls.OfType(Of TextBox)().Single().Text = asked.Dequeue()
                   box.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                   ' The timer stops only once the last answer is typed.
                   Return asked.Count = 0
               End Function)
        Raise(Player.KryptonCheckButton9, "OnClick", EventArgs.Empty)
        ' For example, an ftp address then "" gives Meltemi, Attention, Meltemi.
        Return seen
    End Function

    Private Sub Click(ByVal button As Control, ByVal status As String)
        ' The status is compared right after the click, with no Pump, so the click must set it at
        ' once.
        Raise(button, "OnClick", EventArgs.Empty)
        Assert.Equal(status, Player.TStatuslb1.Text)
    End Sub

    <Fact>
    Public Sub InstantPlaybackPlaysAServedStream()
        InstantPlayback(Stream)
        ' Pump is used because the status can change after the click returns.
        Assert.True(Pump(Function() Player.TStatuslb1.Text = "Playing"))
        Assert.Equal(Stream, Player.Label11.Text)
        Assert.Equal(Stream, Settings.CurrentURL)
        Assert.Equal("Meltemi", Player.Label3.Text)
    End Sub

    <Fact>
    Public Sub ADoubleClickOnAListedStationPlaysItAndThePollFollowsItsFeed()
        Dim arion As DataGridViewRow = Player.DataGridView1.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(0).Value = "ARION")
        Raise(Player.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, arion.Index))
        Assert.True(Pump(Function() Player.TStatuslb1.Text = "Playing"))
        Assert.Equal("ARION", Player.Label3.Text)
        Assert.Equal(Stream, Settings.CurrentURL)
        Assert.True(Pump(Function() Player.textBoxArtist.Text = "SAMPLE ARTIST" AndAlso Player.textBoxTitle.Text = "SAMPLE TITLE"))
    End Sub

    <Fact>
    Public Sub AnAddressOfAnotherKindIsWarnedAboutAndAskedAgain()
        ' The ftp address draws the warning, the box asks again, and "" empties the queue, which
        ' stops the timer.
        Assert.Equal({"Meltemi", "Attention", "Meltemi"}, InstantPlayback("ftp://www.arionradio.com/stream", ""))
        Assert.Equal(0, Player.strm)
    End Sub

    <Fact>
    Public Sub PlayPausesAndResumes()
        ' Setting CurrentURL directly skips the dialog; the play button uses it.
        Settings.CurrentURL = Stream
        Click(Player.KryptonCheckButton5, "Playing")
        Click(Player.KryptonCheckButton5, "Paused")
        Click(Player.KryptonCheckButton5, "Playing")
    End Sub

    <Fact>
    Public Sub StopFreesTheStream()
        Settings.CurrentURL = Stream
        Click(Player.KryptonCheckButton5, "Playing")
        Click(Player.KryptonCheckButton4, "Stopped")
        Assert.Equal(0, Player.strm)
    End Sub

    <Fact>
    Public Sub AnAddressThatDoesNotAnswerShowsTheError()
        Settings.CurrentURL = "http://www.arionradio.com/stream/none"
        ' The click itself must report the failed open in the status text.
        Click(Player.KryptonCheckButton5, "The stream cannot be opened, error 1")
        Assert.Equal(0, Player.strm)
    End Sub

End Class
