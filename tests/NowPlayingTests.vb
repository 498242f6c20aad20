''' <summary>
''' Checks the now-playing poll: it should fill the artist and title boxes for each feed format,
''' show a dash when a feed fails, and open a pop-up with the track's artwork or a logo. Each test
''' runs the poll by hand instead of waiting for a timer. Poll puts the station name in Label3,
''' starts BackgroundWorker4, and waits until both workers are idle, so the results are on screen
''' before any assertion. PopUpOf polls twice and finds the pop-up by its message label.
''' </summary>
Public Class NowPlayingTests
    Inherits PlayerTest

    ''' <summary>Makes station the current one and runs one poll, as Timer3's tick does.</summary>
    Private Sub Poll(ByVal station As String)
        ' Label3 is set before the worker starts, which makes this station the current one for the
        ' run.
        Player.Label3.Text = station
        ' RunWorkerAsync throws if the worker is still busy, so an earlier run must end first;
        ' Pump returns False on timeout, which fails the test instead of hanging it.
        Assert.True(Pump(Function() Not Player.BackgroundWorker4.IsBusy))
        Player.BackgroundWorker4.RunWorkerAsync()
        ' Waiting on BackgroundWorker4 alone could leave a run of BackgroundWorker3 still going
        ' when the text boxes are read.
        Assert.True(Pump(Function() Not Player.BackgroundWorker4.IsBusy AndAlso Not Player.BackgroundWorker3.IsBusy))
        ' Handles any messages still queued after the workers finished, before the caller asserts.
        Application.DoEvents()
    End Sub

    ''' <summary>The pop-up of the title, after two polls of the station: the second shows what the first read.</summary>
    Private Function PopUpOf(ByVal station As String, ByVal title As String) As Global.WindowsApplication1.frmNotification
        Poll(station)
        Poll(station)
        ' First throws when no open pop-up has this title, which fails the test.
        Dim popUp As Global.WindowsApplication1.frmNotification = Application.OpenForms.OfType(Of Global.WindowsApplication1.frmNotification)().First(Function(f) f.Controls("lblMessage1").Text = title)
        ' A pop-up left over from another station's poll would fail here.
        Assert.Equal(station, popUp.Label1.Text)
        Return popUp
    End Function

    <Fact>
    Public Sub APollShowsTheArtistAndTitleOfEachFeedFormat()
        ' Each row holds a station name, the artist expected and the title expected; all rows are
        ' polled one after another in the same window.
        For Each station As String() In {({"ARION", "SAMPLE ARTIST", "SAMPLE TITLE"}),
                                         ({"ATHENS PARTY", "NIGHT DRIVERS", "CITY LIGHTS"}),
                                         ({"EASY 97.2", "EASY BAND", "SLOW MORNING"}),
                                         ({"ATHENS DEEJAY", "DEEJAY CREW", "PARTY TIME"}),
                                         ({"MUSIC 89.2", "MUSIC MAKERS", "RADIO SONG"}),
                                         ({"HYBRID RADIO", "HYBRID SOUND", "ELECTRIC DREAMS"}),
                                         ({"THE POP FM 98.6", "POP STAR", "SUMMER HIT"})}
            Poll(station(0))
            Assert.Equal(station(1), Player.textBoxArtist.Text)
            Assert.Equal(station(2), Player.textBoxTitle.Text)
        Next
    End Sub

    <Fact>
    Public Sub AFeedThatFailsShowsADash()
        ' ARION fills the boxes first, so the dashes after ARION 2 prove the failure overwrote
        ' real values.
        Poll("ARION")
        Poll("ARION 2")
        Assert.Equal("-", Player.textBoxArtist.Text)
        Assert.Equal("-", Player.textBoxTitle.Text)
    End Sub

    <Fact>
    Public Sub APopUpShowsTheTracksArtwork()
        ' Only the width is compared: 32 for the track's artwork, against 16 for the fallback in
        ' the next test.
        Assert.Equal(32, PopUpOf("ARION", "SAMPLE TITLE").PictureBox1.Image.Width)
    End Sub

    <Fact>
    Public Sub APopUpWithoutArtworkFallsBackToTheLogo()
        Assert.Equal(16, PopUpOf("ATHENS PARTY", "CITY LIGHTS").PictureBox1.Image.Width)
    End Sub

    <Fact>
    Public Sub APopUpWithoutArtworkShowsTheStationsLogoFile()
        ' The logo file is named after Settings.CurrentLogo, set below.
        Dim logo As String = Path.Combine(Application.StartupPath, "Logos", "athensparty.jpg")
        Directory.CreateDirectory(Path.GetDirectoryName(logo))
        ' A 24-pixel image differs from both 32 and 16, so its width shows that this file was the
        ' one used.
        Using image As New Bitmap(24, 24)
            image.Save(logo, Imaging.ImageFormat.Jpeg)
        End Using
        Try
            Settings.CurrentLogo = "athensparty"
            Assert.Equal(24, PopUpOf("ATHENS PARTY", "CITY LIGHTS").PictureBox1.Image.Width)
        Finally
            ' Deleted even on failure, so later tests find no logo; the next PlayerTest resets
            ' CurrentLogo.
            File.Delete(logo)
        End Try
    End Sub

End Class
