' Polls a radio station's now-playing feed on a background thread and reacts when the song
' changes. The worker handler uses the station name shown in Label3 to pick a feed address and one
' of seven parsers. Every parser fetches the feed and writes the form's shared artist and title
' fields. Each returns a two-item list, artist then title, with "-" for both when anything fails.
' When the fetched title differs from textBoxTitle, the handler starts BackgroundWorker3; when
' textBoxTitle differs from the value last remembered in oldvalue, it runs CreateNewForm on the UI
' thread and then records that value.
Imports System.Net
Imports System.IO

Partial Public Class Form1
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Runs on BackgroundWorker4's thread each time that worker is started. It compares Label3.Text
    ''' exactly, case included, against one station name after another and takes the first match. A
    ''' label that matches no name leaves the handler doing nothing. Every branch has the same four
    ''' steps: snapshot the shown title, fetch artist and title, start BackgroundWorker3 when the
    ''' titles differ, and show the new form once per distinct shown title.
    ''' </summary>
    Private Sub BackgroundWorker4_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork

        ' Holds the title shown before this poll's fetch, so the test below asks whether the feed
        ' has moved on from what the form displays.
        Dim scrolltext As String = String.Empty
        ' Replaced by a parser's list, which always has exactly two items: index 0 is the artist
        ' and index 1 is the title. Every parser fills both items even on failure, so the
        ' namelists(1) reads below never fall outside the list.
        Dim namelists As New List(Of String)

        ' Exact, case-sensitive match against the station caption; this station and three others
        ' further down use GetNameArion, whose artist end is found from the URL label.
        If Label3.Text = "ARION" Then

            ' Each branch hard-codes its own feed address, so adding a station means adding one
            ' more nested branch with its own address and parser choice.
            Dim linkurl = "http://www.arionradio.com/whatson/arionradio/NowOnAir.xml"
            ' Snapshot taken before the network request, so the comparison uses the title that was
            ' shown when this poll began.
            scrolltext = textBoxTitle.Text
            ' Blocks this worker thread for the whole HTTP request; the wait happens here rather
            ' than on the UI thread.
            namelists = GetNameArion(linkurl)


            ' A failed fetch yields "-", which differs from any shown title other than "-", so a
            ' failure also takes this branch. Example: the form shows "SONG A" and the feed gives
            ' "SONG B", so BackgroundWorker3 is started.
            If scrolltext <> namelists(1) Then

                'Begin the background thread
                Try
                    ' RunWorkerAsync throws InvalidOperationException while BackgroundWorker3 is
                    ' still busy. The empty Catch drops that start, so the change is only acted on
                    ' again the next time this handler runs and finds the titles still different.
                    BackgroundWorker3.RunWorkerAsync()

                Catch
                    ' error detected
                End Try
            End If

            ' oldvalue is a form-level field shared by every run and every branch. It holds the
            ' textBoxTitle value for which CreateNewForm last ran, so the form is created once per
            ' distinct shown title rather than once per poll. The textbox is read afresh here, so
            ' it sees any change made since the snapshot above.
            If oldvalue <> textBoxTitle.Text Then
                ' CreateNewForm builds UI, which has to run on the thread that owns the form; the
                ' delegate carries the call across to it.
                Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                'the "Invoke" is the key here
                Invoke(invoker1)

                ' Set only after Invoke returns, because Invoke blocks until CreateNewForm
                ' finishes on the UI thread. If CreateNewForm throws, the exception leaves DoWork
                ' before this line, so oldvalue keeps its previous value and BackgroundWorker4
                ' reports the error through RunWorkerCompleted.
                oldvalue = textBoxTitle.Text

            End If

        Else  'else for ARION

            ' The match is exact, so this name does not collide with the first branch despite the
            ' shared prefix.
            If Label3.Text = "ARION 2" Then

                Dim linkurl = "http://www.arionradio.com/whatson/arion2/NowOnAir.xml"
                scrolltext = textBoxTitle.Text
                ' Same offset parser as the first branch, so this feed has to carry the same
                ' labels with the same spacing around them.
                namelists = GetNameArion(linkurl)


                ' Same test as the first branch: start BackgroundWorker3 when the fetched title
                ' differs from the snapshot.
                If scrolltext <> namelists(1) Then

                    'Begin the background thread
                    Try
                        BackgroundWorker3.RunWorkerAsync()

                    Catch
                        ' error detected
                    End Try
                End If

                ' Same once-per-title guard as the first branch, sharing the one oldvalue field
                ' across all stations.
                If oldvalue <> textBoxTitle.Text Then
                    Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                    'the "Invoke" is the key here
                    Invoke(invoker1)

                    oldvalue = textBoxTitle.Text

                End If

            Else  'else for ARION 2

                ' Third station read with GetNameArion; the branches after it mostly switch to
                ' GetNameArion2.
                If Label3.Text = "ARION LAIKOS" Then

                    Dim linkurl = "http://www.arionradio.com/whatson/arionlaikos/NowOnAir.xml"
                    scrolltext = textBoxTitle.Text
                    ' If this feed's layout drifts from the expected labels, the parser returns
                    ' "-" for both fields instead of throwing.
                    namelists = GetNameArion(linkurl)


                    If scrolltext <> namelists(1) Then

                        'Begin the background thread
                        Try
                            BackgroundWorker3.RunWorkerAsync()

                        Catch
                            ' error detected
                        End Try
                    End If

                    If oldvalue <> textBoxTitle.Text Then
                        Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                        'the "Invoke" is the key here
                        Invoke(invoker1)

                        oldvalue = textBoxTitle.Text

                    End If

                Else  'else for ARION LAIKOS

                    ' From here most stations use GetNameArion2, which differs from GetNameArion
                    ' only in how it finds where the artist ends.
                    If Label3.Text = "ATHENS PARTY" Then

                        Dim linkurl = "http://www.arionradio.com/whatson/athensparty/NowOnAir.xml"
                        scrolltext = textBoxTitle.Text
                        ' GetNameArion2 ends the artist 12 characters before the first "ist>" in
                        ' the text instead of two characters before the first URL label.
                        namelists = GetNameArion2(linkurl)


                        ' A station switch also lands here: the snapshot still holds the previous
                        ' station's title, so a different title starts BackgroundWorker3 at once.
                        If scrolltext <> namelists(1) Then

                            'Begin the background thread
                            Try
                                BackgroundWorker3.RunWorkerAsync()

                            Catch
                                ' error detected
                            End Try
                        End If

                        If oldvalue <> textBoxTitle.Text Then
                            Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                            'the "Invoke" is the key here
                            Invoke(invoker1)

                            oldvalue = textBoxTitle.Text

                        End If

                    Else  'else for ATHENS PARTY

                        ' Exact match, so this name and the one before it, which share a prefix,
                        ' each reach only their own branch.
                        If Label3.Text = "ATHENS PARTY RNB" Then

                            Dim linkurl = "http://www.arionradio.com/whatson/athenspartyrnb/NowOnAir.xml"
                            scrolltext = textBoxTitle.Text
                            ' Same GetNameArion2 offsets as the previous branch.
                            namelists = GetNameArion2(linkurl)


                            If scrolltext <> namelists(1) Then

                                'Begin the background thread
                                Try
                                    BackgroundWorker3.RunWorkerAsync()

                                Catch
                                    ' error detected
                                End Try
                            End If

                            If oldvalue <> textBoxTitle.Text Then
                                Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                'the "Invoke" is the key here
                                Invoke(invoker1)

                                oldvalue = textBoxTitle.Text

                            End If

                        Else  'else for ATHENS PARTY RNB

                            ' Its feed lives on a different host from the branches around it but
                            ' uses the same layout, so GetNameArion2 serves it too.
                            If Label3.Text = "RADIO GOLD" Then

                                Dim linkurl = "http://www.radiogold.gr/NowOnAir.xml"
                                scrolltext = textBoxTitle.Text
                                namelists = GetNameArion2(linkurl)


                                If scrolltext <> namelists(1) Then

                                    'Begin the background thread
                                    Try
                                        BackgroundWorker3.RunWorkerAsync()

                                    Catch
                                        ' error detected
                                    End Try
                                End If

                                If oldvalue <> textBoxTitle.Text Then
                                    Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                    'the "Invoke" is the key here
                                    Invoke(invoker1)

                                    oldvalue = textBoxTitle.Text

                                End If

                            Else  'else for RADIO GOLD

                                ' Uses GetNameArion like the first three branches, so its artist
                                ' has to end two characters before the first URL label in the
                                ' text.
                                If Label3.Text = "ARION CHRISTMAS" Then

                                    Dim linkurl = "http://www.arionradio.com/whatson/arionchristmas/NowOnAir.xml"
                                    scrolltext = textBoxTitle.Text
                                    ' A mismatch between this feed and the URL-label rule shows up
                                    ' as "-" for both fields rather than as an error.
                                    namelists = GetNameArion(linkurl)


                                    If scrolltext <> namelists(1) Then

                                        'Begin the background thread
                                        Try
                                            BackgroundWorker3.RunWorkerAsync()

                                        Catch
                                            ' error detected
                                        End Try
                                    End If

                                    If oldvalue <> textBoxTitle.Text Then
                                        Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                        'the "Invoke" is the key here
                                        Invoke(invoker1)

                                        oldvalue = textBoxTitle.Text

                                    End If

                                Else  'else for ARION CHRISTMAS

                                    ' Back to GetNameArion2 for this and the following stations.
                                    If Label3.Text = "VELVET.FM" Then

                                        Dim linkurl = "http://www.arionradio.com/whatson/velvetfm/NowOnAir.xml"
                                        scrolltext = textBoxTitle.Text
                                        namelists = GetNameArion2(linkurl)


                                        If scrolltext <> namelists(1) Then

                                            'Begin the background thread
                                            Try
                                                BackgroundWorker3.RunWorkerAsync()

                                            Catch
                                                ' error detected
                                            End Try
                                        End If

                                        If oldvalue <> textBoxTitle.Text Then
                                            Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                            'the "Invoke" is the key here
                                            Invoke(invoker1)

                                            oldvalue = textBoxTitle.Text

                                        End If

                                    Else  'else for VELVET.FM

                                        ' This and the next several branches fetch from one shared
                                        ' host, each feed at its own path, all parsed by
                                        ' GetNameArion2.
                                        If Label3.Text = "AKOUS. PALKO" Then

                                            Dim linkurl = "http://www.akous.gr/whatson/akouspalko/NowOnAir.xml"
                                            scrolltext = textBoxTitle.Text
                                            ' Any layout change on that shared host affects all of
                                            ' these stations at once, since they share one parser.
                                            namelists = GetNameArion2(linkurl)


                                            If scrolltext <> namelists(1) Then

                                                'Begin the background thread
                                                Try
                                                    BackgroundWorker3.RunWorkerAsync()

                                                Catch
                                                    ' error detected
                                                End Try
                                            End If

                                            If oldvalue <> textBoxTitle.Text Then
                                                Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                'the "Invoke" is the key here
                                                Invoke(invoker1)

                                                oldvalue = textBoxTitle.Text

                                            End If

                                        Else  'else for AKOUS. PALKO

                                            ' Same shared host and parser as the branch above.
                                            If Label3.Text = "AKOUS. GAZI" Then

                                                Dim linkurl = "http://www.akous.gr/whatson/akousgazi/NowOnAir.xml"
                                                scrolltext = textBoxTitle.Text
                                                namelists = GetNameArion2(linkurl)


                                                If scrolltext <> namelists(1) Then

                                                    'Begin the background thread
                                                    Try
                                                        BackgroundWorker3.RunWorkerAsync()

                                                    Catch
                                                        ' error detected
                                                    End Try
                                                End If

                                                If oldvalue <> textBoxTitle.Text Then
                                                    Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                    'the "Invoke" is the key here
                                                    Invoke(invoker1)

                                                    oldvalue = textBoxTitle.Text

                                                End If

                                            Else  'else for AKOUS. GAZI

                                                ' Same shared host and parser; only the feed path
                                                ' differs.
                                                If Label3.Text = "AKOUS. BREEZE" Then

                                                    Dim linkurl = "http://www.akous.gr/whatson/akousbreeze/NowOnAir.xml"
                                                    scrolltext = textBoxTitle.Text
                                                    namelists = GetNameArion2(linkurl)


                                                    If scrolltext <> namelists(1) Then

                                                        'Begin the background thread
                                                        Try
                                                            BackgroundWorker3.RunWorkerAsync()

                                                        Catch
                                                            ' error detected
                                                        End Try
                                                    End If

                                                    If oldvalue <> textBoxTitle.Text Then
                                                        Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                        'the "Invoke" is the key here
                                                        Invoke(invoker1)

                                                        oldvalue = textBoxTitle.Text

                                                    End If

                                                Else  'else for AKOUS. BREEZE

                                                    ' The caption differs from the feed path's last
                                                    ' segment, so the two have to be kept in step by
                                                    ' hand.
                                                    If Label3.Text = "AKOUS. DOMOTEL DELUXE" Then

                                                        Dim linkurl = "http://www.akous.gr/whatson/akousdeluxe/NowOnAir.xml"
                                                        scrolltext = textBoxTitle.Text
                                                        namelists = GetNameArion2(linkurl)


                                                        If scrolltext <> namelists(1) Then

                                                            'Begin the background thread
                                                            Try
                                                                BackgroundWorker3.RunWorkerAsync()

                                                            Catch
                                                                ' error detected
                                                            End Try
                                                        End If

                                                        If oldvalue <> textBoxTitle.Text Then
                                                            Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                            'the "Invoke" is the key here
                                                            Invoke(invoker1)

                                                            oldvalue = textBoxTitle.Text

                                                        End If

                                                    Else  'else for AKOUS. DOMOTEL DELUXE

                                                        ' Same pattern: exact caption match, fixed address,
                                                        ' GetNameArion2.
                                                        If Label3.Text = "AKOUS. 80s" Then

                                                            Dim linkurl = "http://www.akous.gr/whatson/akous80s/NowOnAir.xml"
                                                            scrolltext = textBoxTitle.Text
                                                            namelists = GetNameArion2(linkurl)


                                                            If scrolltext <> namelists(1) Then

                                                                'Begin the background thread
                                                                Try
                                                                    BackgroundWorker3.RunWorkerAsync()

                                                                Catch
                                                                    ' error detected
                                                                End Try
                                                            End If

                                                            If oldvalue <> textBoxTitle.Text Then
                                                                Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                'the "Invoke" is the key here
                                                                Invoke(invoker1)

                                                                oldvalue = textBoxTitle.Text

                                                            End If

                                                        Else  'else for AKOUS. 80s

                                                            ' Same pattern as the neighbouring branches on the
                                                            ' shared host.
                                                            If Label3.Text = "AKOUS. STAGE" Then

                                                                Dim linkurl = "http://www.akous.gr/whatson/akousstage/NowOnAir.xml"
                                                                scrolltext = textBoxTitle.Text
                                                                namelists = GetNameArion2(linkurl)


                                                                If scrolltext <> namelists(1) Then

                                                                    'Begin the background thread
                                                                    Try
                                                                        BackgroundWorker3.RunWorkerAsync()

                                                                    Catch
                                                                        ' error detected
                                                                    End Try
                                                                End If

                                                                If oldvalue <> textBoxTitle.Text Then
                                                                    Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                    'the "Invoke" is the key here
                                                                    Invoke(invoker1)

                                                                    oldvalue = textBoxTitle.Text

                                                                End If

                                                            Else  'else for AKOUS. STAGE

                                                                ' Same shared host and GetNameArion2 offsets.
                                                                If Label3.Text = "AKOUS. INLOVE" Then

                                                                    Dim linkurl = "http://www.akous.gr/whatson/akousinlove/NowOnAir.xml"
                                                                    scrolltext = textBoxTitle.Text
                                                                    namelists = GetNameArion2(linkurl)


                                                                    If scrolltext <> namelists(1) Then

                                                                        'Begin the background thread
                                                                        Try
                                                                            BackgroundWorker3.RunWorkerAsync()

                                                                        Catch
                                                                            ' error detected
                                                                        End Try
                                                                    End If

                                                                    If oldvalue <> textBoxTitle.Text Then
                                                                        Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                        'the "Invoke" is the key here
                                                                        Invoke(invoker1)

                                                                        oldvalue = textBoxTitle.Text

                                                                    End If

                                                                Else  'else for AKOUS. INLOVE

                                                                    ' Same shared host and GetNameArion2 offsets.
                                                                    If Label3.Text = "AKOUS. MUSICES" Then

                                                                        Dim linkurl = "http://www.akous.gr/whatson/akousmusices/NowOnAir.xml"
                                                                        scrolltext = textBoxTitle.Text
                                                                        namelists = GetNameArion2(linkurl)


                                                                        If scrolltext <> namelists(1) Then

                                                                            'Begin the background thread
                                                                            Try
                                                                                BackgroundWorker3.RunWorkerAsync()

                                                                            Catch
                                                                                ' error detected
                                                                            End Try
                                                                        End If

                                                                        If oldvalue <> textBoxTitle.Text Then
                                                                            Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                            'the "Invoke" is the key here
                                                                            Invoke(invoker1)

                                                                            oldvalue = textBoxTitle.Text

                                                                        End If

                                                                    Else  'else for AKOUS. MUSICES

                                                                        ' Last of the stations on the shared host.
                                                                        If Label3.Text = "AKOUS. JAZZIN" Then

                                                                            Dim linkurl = "http://www.akous.gr/whatson/akousjazzin/NowOnAir.xml"
                                                                            scrolltext = textBoxTitle.Text
                                                                            namelists = GetNameArion2(linkurl)


                                                                            If scrolltext <> namelists(1) Then

                                                                                'Begin the background thread
                                                                                Try
                                                                                    BackgroundWorker3.RunWorkerAsync()

                                                                                Catch
                                                                                    ' error detected
                                                                                End Try
                                                                            End If

                                                                            If oldvalue <> textBoxTitle.Text Then
                                                                                Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                'the "Invoke" is the key here
                                                                                Invoke(invoker1)

                                                                                oldvalue = textBoxTitle.Text

                                                                            End If

                                                                        Else  'else for AKOUS. JAZZIN

                                                                            ' A feed on another host in the same layout, so
                                                                            ' GetNameArion2 applies.
                                                                            If Label3.Text = "LOCO RADIO" Then

                                                                                Dim linkurl = "http://onair.e-radioplayer.com/whatson/locoradio/NowOnAir.xml"
                                                                                scrolltext = textBoxTitle.Text
                                                                                namelists = GetNameArion2(linkurl)


                                                                                If scrolltext <> namelists(1) Then

                                                                                    'Begin the background thread
                                                                                    Try
                                                                                        BackgroundWorker3.RunWorkerAsync()

                                                                                    Catch
                                                                                        ' error detected
                                                                                    End Try
                                                                                End If

                                                                                If oldvalue <> textBoxTitle.Text Then
                                                                                    Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                    'the "Invoke" is the key here
                                                                                    Invoke(invoker1)

                                                                                    oldvalue = textBoxTitle.Text

                                                                                End If

                                                                            Else  'else for LOCO RADIO


                                                                                ' Last station read with GetNameArion2; the branches
                                                                                ' after it each have a parser of their own.
                                                                                If Label3.Text = "1055 ROCK" Then

                                                                                    Dim linkurl = "http://www.1055rock.gr/player/NowOnAir.xml"
                                                                                    scrolltext = textBoxTitle.Text
                                                                                    namelists = GetNameArion2(linkurl)


                                                                                    If scrolltext <> namelists(1) Then

                                                                                        'Begin the background thread
                                                                                        Try
                                                                                            BackgroundWorker3.RunWorkerAsync()

                                                                                        Catch
                                                                                            ' error detected
                                                                                        End Try
                                                                                    End If

                                                                                    If oldvalue <> textBoxTitle.Text Then
                                                                                        Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                        'the "Invoke" is the key here
                                                                                        Invoke(invoker1)

                                                                                        oldvalue = textBoxTitle.Text

                                                                                    End If

                                                                                Else  'else for 1055 Rock


                                                                                    ' This station's feed is read as XML by element name
                                                                                    ' through GetNameADJ, so spacing inside the feed
                                                                                    ' does not matter.
                                                                                    If Label3.Text = "ATHENS DEEJAY" Then

                                                                                        Dim linkurl = "http://www.athensdeejay.gr/adjscroller/data.php"
                                                                                        scrolltext = textBoxTitle.Text
                                                                                        ' GetNameADJ takes the first artist and title
                                                                                        ' elements anywhere in the document.
                                                                                        namelists = GetNameADJ(linkurl)


                                                                                        If scrolltext <> namelists(1) Then

                                                                                            'Begin the background thread
                                                                                            Try
                                                                                                BackgroundWorker3.RunWorkerAsync()

                                                                                            Catch
                                                                                                ' error detected
                                                                                            End Try
                                                                                        End If

                                                                                        If oldvalue <> textBoxTitle.Text Then
                                                                                            Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                            'the "Invoke" is the key here
                                                                                            Invoke(invoker1)

                                                                                            oldvalue = textBoxTitle.Text

                                                                                        End If

                                                                                    Else  'else for Athens Deejay


                                                                                        ' This station's feed is JSON, read by key through
                                                                                        ' GetNameMusic.
                                                                                        If Label3.Text = "MUSIC 89.2" Then

                                                                                            Dim linkurl = "http://www.music892.gr/getlastsong"
                                                                                            scrolltext = textBoxTitle.Text
                                                                                            ' A missing artist or title key makes GetNameMusic
                                                                                            ' return "-" for both.
                                                                                            namelists = GetNameMusic(linkurl)


                                                                                            If scrolltext <> namelists(1) Then

                                                                                                'Begin the background thread
                                                                                                Try
                                                                                                    BackgroundWorker3.RunWorkerAsync()

                                                                                                Catch
                                                                                                    ' error detected
                                                                                                End Try
                                                                                            End If

                                                                                            If oldvalue <> textBoxTitle.Text Then
                                                                                                Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                                'the "Invoke" is the key here
                                                                                                Invoke(invoker1)

                                                                                                oldvalue = textBoxTitle.Text

                                                                                            End If

                                                                                        Else  'else for Music 89.2

                                                                                            ' This station's feed is a single line of plain
                                                                                            ' text, split on " - " by GetNameHybrid.
                                                                                            If Label3.Text = "HYBRID RADIO" Then

                                                                                                Dim linkurl = "http://www.hybridradio.gr/code/nowplaying.php"
                                                                                                scrolltext = textBoxTitle.Text
                                                                                                ' A line without " - " makes GetNameHybrid return
                                                                                                ' "-" for both.
                                                                                                namelists = GetNameHybrid(linkurl)


                                                                                                If scrolltext <> namelists(1) Then

                                                                                                    'Begin the background thread
                                                                                                    Try
                                                                                                        BackgroundWorker3.RunWorkerAsync()

                                                                                                    Catch
                                                                                                        ' error detected
                                                                                                    End Try
                                                                                                End If

                                                                                                If oldvalue <> textBoxTitle.Text Then
                                                                                                    Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                                    'the "Invoke" is the key here
                                                                                                    Invoke(invoker1)

                                                                                                    oldvalue = textBoxTitle.Text

                                                                                                End If

                                                                                            Else  'else for Hybrid Radio

                                                                                                ' Located by text offsets again, but from the
                                                                                                ' songName, songTitle and songNext labels, through
                                                                                                ' GetNameEasy.
                                                                                                If Label3.Text = "EASY 97.2" Then

                                                                                                    Dim linkurl = "http://easy972.gr/song-feed/"
                                                                                                    scrolltext = textBoxTitle.Text
                                                                                                    ' GetNameEasy needs those labels in that order, or a
                                                                                                    ' length turns negative and the result is "-".
                                                                                                    namelists = GetNameEasy(linkurl)


                                                                                                    If scrolltext <> namelists(1) Then

                                                                                                        'Begin the background thread
                                                                                                        Try
                                                                                                            BackgroundWorker3.RunWorkerAsync()

                                                                                                        Catch
                                                                                                            ' error detected
                                                                                                        End Try
                                                                                                    End If

                                                                                                    If oldvalue <> textBoxTitle.Text Then
                                                                                                        Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                                        'the "Invoke" is the key here
                                                                                                        Invoke(invoker1)

                                                                                                        oldvalue = textBoxTitle.Text

                                                                                                    End If

                                                                                                Else  'else for Easy 97.2

                                                                                                    ' Last station in the chain. A Label3 value matched
                                                                                                    ' neither here nor earlier falls through every Else,
                                                                                                    ' and the handler returns without fetching anything.
                                                                                                    If Label3.Text = "THE POP FM 98.6" Then

                                                                                                        Dim linkurl = "http://www.kiss1013.gr/NowPlaying.aspx/"
                                                                                                        scrolltext = textBoxTitle.Text
                                                                                                        ' GetNamePop reads both values from attributes on
                                                                                                        ' the feed's root element.
                                                                                                        namelists = GetNamePop(linkurl)


                                                                                                        If scrolltext <> namelists(1) Then

                                                                                                            'Begin the background thread
                                                                                                            Try
                                                                                                                BackgroundWorker3.RunWorkerAsync()

                                                                                                            Catch
                                                                                                                ' error detected
                                                                                                            End Try
                                                                                                        End If

                                                                                                        If oldvalue <> textBoxTitle.Text Then
                                                                                                            Dim invoker1 As New delCreateNewForm(AddressOf CreateNewForm)

                                                                                                            'the "Invoke" is the key here
                                                                                                            Invoke(invoker1)

                                                                                                            oldvalue = textBoxTitle.Text

                                                                                                        End If


                                                                                                    End If


                                                                                                End If

                                                                                            End If

                                                                                        End If

                                                                                    End If

                                                                                End If

                                                                            End If

                                                                        End If

                                                                    End If

                                                                End If
                                                            End If

                                                        End If
                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Fetches the feed as raw text and cuts the artist and title out by fixed character offsets
    ''' from the Song title, Artist name and URL labels, without parsing it as XML. It is declared
    ''' without an As clause, so it returns Object and the caller's assignment turns that back into
    ''' the list. It writes the form's artist and title fields and returns them as artist, title;
    ''' any exception from the request or the cutting sets both to "-".
    ''' </summary>
    Public Function GetNameArion(ByVal linkurl As String)

        ' Both Adds sit at the end of the Try, after everything that can throw, so the list
        ' returned always has exactly two items from either path.
        Dim namelists As New List(Of String)

        Try

            Dim XMLRequest As HttpWebRequest
            Dim XMLResponse As HttpWebResponse
            Dim responseStream As Stream
            Dim reader As StreamReader
            Dim HTMLSource As String

            Dim titleLength As Integer
            Dim artistStart As Integer
            Dim artistLength As Integer
            Dim titleStart As Integer

            ' GetResponse throws WebException for connection failures and for HTTP error statuses;
            ' either lands in the Catch and gives "-" for both fields.
            XMLRequest = CType(WebRequest.Create(linkurl), HttpWebRequest)
            XMLResponse = CType(XMLRequest.GetResponse, HttpWebResponse)
            Using XMLResponse
                responseStream = XMLResponse.GetResponseStream
                reader = New StreamReader(responseStream)
                ' The whole body is read into one string, and every offset below indexes into it.
                HTMLSource = reader.ReadToEnd

                ' These are reached only when the read succeeds; when it fails, Using still closes
                ' the response. The parsing below works on the string already in memory.
                reader.Close()
                responseStream.Close()
                XMLResponse.Close()
            End Using

            ' Skips the 10-character Song title label and the next two characters. Example: the
            ' label at 100 gives titleStart 112.
            titleStart = HTMLSource.IndexOf("Song title") + 12

            ' For now this is the absolute end of the title, 8 characters before the Artist name
            ' label; the subtraction below turns it into a length. Example: the label at 140 gives
            ' 132.
            titleLength = HTMLSource.IndexOf("Artist name") - 8

            ' Skips the 11-character Artist name label and two more characters. Example: the label
            ' at 140 gives 153.
            artistStart = HTMLSource.IndexOf("Artist name") + 13

            ' Absolute end of the artist, two characters before the first URL anywhere in the
            ' text. Example: URL at 180 gives 178.
            artistLength = HTMLSource.IndexOf("URL") - 2

            artistLength = artistLength - artistStart
            titleLength = titleLength - titleStart

            ' A missing label makes IndexOf return -1, which puts a start near the front of the
            ' text. Substring throws ArgumentOutOfRangeException only when a length comes out
            ' negative or runs past the end, and that lands in the Catch.
            title = HTMLSource.Substring(titleStart, titleLength).ToUpper
            artist = HTMLSource.Substring(artistStart, artistLength).ToUpper

            ' Artist first, then title; the caller reads only index 1.
            namelists.Add(artist)
            namelists.Add(title)

        Catch ex As Exception

            ' The fallback also overwrites the shared fields, so after a failed poll artist and
            ' title both hold "-" for any other code that reads them.
            artist = "-"
            title = "-"

            namelists.Add(artist)
            namelists.Add(title)

        End Try

        Return namelists

    End Function

    ''' <summary>
    ''' Uses the same request and offset cutting as GetNameArion, except that the artist ends 12
    ''' characters before the first "ist&gt;" in the text rather than two before the first URL. It
    ''' returns Object holding artist then title, writes the shared fields, and gives "-" for both
    ''' on any failure.
    ''' </summary>
    Public Function GetNameArion2(ByVal linkurl As String)

        Dim namelists As New List(Of String)

        Try

            Dim XMLRequest As HttpWebRequest
            Dim XMLResponse As HttpWebResponse
            Dim responseStream As Stream
            Dim reader As StreamReader
            Dim HTMLSource As String

            Dim titleLength As Integer
            Dim artistStart As Integer
            Dim artistLength As Integer
            Dim titleStart As Integer

            XMLRequest = CType(WebRequest.Create(linkurl), HttpWebRequest)
            ' Connection failures and HTTP error statuses throw here and take the Catch path.
            XMLResponse = CType(XMLRequest.GetResponse, HttpWebResponse)
            Using XMLResponse
                responseStream = XMLResponse.GetResponseStream
                reader = New StreamReader(responseStream)
                ' The full body is held in memory before any offset is computed.
                HTMLSource = reader.ReadToEnd

                reader.Close()
                responseStream.Close()
                XMLResponse.Close()
            End Using

            ' The title offsets match GetNameArion: from 12 past the Song title label to 8 before
            ' the Artist name label.
            titleStart = HTMLSource.IndexOf("Song title") + 12

            titleLength = HTMLSource.IndexOf("Artist name") - 8

            artistStart = HTMLSource.IndexOf("Artist name") + 13

            ' IndexOf searches from the start of the text, so the first "ist>" anywhere sets the
            ' end. Example: "ist>" at 190 gives an end of 178; with artistStart 153 the artist is
            ' 25 characters. If that end lies before artistStart, the length goes negative and
            ' Substring throws into the Catch.
            artistLength = HTMLSource.IndexOf("ist>") - 12

            ' The artist length uses the end just found; the title length uses the end taken from
            ' the Artist name label.
            artistLength = artistLength - artistStart
            titleLength = titleLength - titleStart

            ' The title is cut before the artist here, but the list below still holds the artist
            ' first.
            title = HTMLSource.Substring(titleStart, titleLength).ToUpper
            artist = HTMLSource.Substring(artistStart, artistLength).ToUpper

            ' Reached only when both Substring calls succeed, so the pair is never half filled.
            namelists.Add(artist)
            namelists.Add(title)

        Catch ex As Exception

            ' Both shared fields get "-" together, whichever step failed.
            artist = "-"
            title = "-"

            namelists.Add(artist)
            namelists.Add(title)

        End Try

        Return namelists

    End Function

    ''' <summary>
    ''' Fetches the feed as raw text and cuts the artist and title out by fixed offsets from three
    ''' labels in order: songName, songTitle, songNext. The artist runs from 10 past songName to 15
    ''' before songTitle, and the title runs from 11 past songTitle to 15 before songNext. It
    ''' returns Object holding artist then title, writes the shared fields, and gives "-" for both
    ''' on any failure.
    ''' </summary>
    Public Function GetNameEasy(ByVal linkurl As String)

        Dim namelists As New List(Of String)

        Try

            Dim XMLRequest As HttpWebRequest
            Dim XMLResponse As HttpWebResponse
            Dim responseStream As Stream
            Dim reader As StreamReader
            Dim HTMLSource As String

            Dim artistLength As Integer
            Dim titleStart As Integer
            Dim titleLength As Integer
            Dim artistStart As Integer

            XMLRequest = CType(WebRequest.Create(linkurl), HttpWebRequest)
            ' A failed connection or HTTP error status throws here and gives "-" for both.
            XMLResponse = CType(XMLRequest.GetResponse, HttpWebResponse)
            Using XMLResponse
                responseStream = XMLResponse.GetResponseStream
                reader = New StreamReader(responseStream)
                ' All three labels are searched in this one string.
                HTMLSource = reader.ReadToEnd

                reader.Close()
                responseStream.Close()
                XMLResponse.Close()
            End Using

            ' The artist starts at the label position + 10. Example: "songName" at 50
            ' gives 60.
            artistStart = HTMLSource.IndexOf("songName") + 10

            ' End of the artist, 15 characters before the songTitle label. Example: songTitle at
            ' 90 gives 75.
            artistLength = HTMLSource.IndexOf("songTitle") - 15

            ' The title starts at the "songTitle" label + 11. Example: 90 gives 101.
            titleStart = HTMLSource.IndexOf("songTitle") + 11

            ' End of the title, 15 characters before songNext. Example: songNext at 140 gives 125.
            titleLength = HTMLSource.IndexOf("songNext") - 15

            ' Example lengths: 125 - 101 = 24 for the title and 75 - 60 = 15 for the artist.
            titleLength = titleLength - titleStart
            artistLength = artistLength - artistStart

            ' If songTitle or songNext is missing, or the labels are out of order, a length goes
            ' negative and Substring throws into the Catch.
            artist = HTMLSource.Substring(artistStart, artistLength).ToUpper
            title = HTMLSource.Substring(titleStart, titleLength).ToUpper

            ' The artist goes first even though it is cut from later offsets here, keeping the
            ' order every caller expects.
            namelists.Add(artist)
            namelists.Add(title)

        Catch ex As Exception

            ' Both shared fields are reset together, so they never hold one real value and one
            ' "-".
            artist = "-"
            title = "-"

            namelists.Add(artist)
            namelists.Add(title)

        End Try

        Return namelists

    End Function


    ''' <summary>
    ''' Reads a feed of artist and title elements, &lt;artist&gt;ARTIST&lt;/artist&gt;&lt;title&gt;TITLE&lt;/title&gt;.
    ''' Same shape as the other parsers: artist then title, "-" for both on any failure.
    ''' </summary>
    Public Function GetNameADJ(ByVal linkurl As String)

        ' Unlike the offset parsers, the two Adds come after the Try, so both paths share them and
        ' the list always has two items.
        Dim namelists As New List(Of String)

        Try

            ' XDocument.Load fetches the address itself, so network errors and malformed XML both
            ' throw here and reach the Catch.
            Dim feed As XDocument = XDocument.Load(linkurl)
            ' The ... axis finds artist elements at any depth. Value gives the first match's text,
            ' or Nothing when there is none, and ToUpper on Nothing throws into the Catch.
            artist = feed...<artist>.Value.ToUpper
            ' Matched on its own, independent of the artist, so the first title element anywhere
            ' in the document is used.
            title = feed...<title>.Value.ToUpper

        Catch ex As Exception

            ' Resets both fields even when the artist was read and only the title failed, so the
            ' pair never mixes a real value with "-".
            artist = "-"
            title = "-"

        End Try

        ' Adds whatever the shared fields hold after the Try or the Catch, so this is either the
        ' pair just read or "-" twice.
        namelists.Add(artist)
        namelists.Add(title)

        Return namelists

    End Function

    ''' <summary>
    ''' Reads a feed in JSON, {"artist":"ARTIST","title":"TITLE"}.
    ''' Same shape as the other parsers: artist then title, "-" for both on any failure.
    ''' </summary>
    Public Function GetNameMusic(ByVal linkurl As String)

        ' The list is built after the Try, so both outcomes reach the same two Adds.
        Dim namelists As New List(Of String)

        Try

            ' DownloadString throws WebException on network or HTTP errors; the body is treated as
            ' one JSON object.
            Dim feed As String = New WebClient().DownloadString(linkurl)
            ' Deserializing into a dictionary of string to Object needs no matching class and
            ' ignores any keys it is not asked for; a malformed body throws here.
            Dim song As Dictionary(Of String, Object) = New System.Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(feed)
            ' A missing key throws KeyNotFoundException and a null value throws on ToString, both
            ' reaching the Catch; a numeric value becomes its text.
            artist = song("artist").ToString.ToUpper
            ' Read after the artist, so if only the title fails, the Catch still replaces the
            ' artist already stored.
            title = song("title").ToString.ToUpper

        Catch ex As Exception

            ' Both fields become "-" together whichever key failed.
            artist = "-"
            title = "-"

        End Try

        ' Artist at index 0, title at index 1, on both paths.
        namelists.Add(artist)
        namelists.Add(title)

        Return namelists

    End Function

    ''' <summary>
    ''' Reads a feed of one line of text, ARTIST - TITLE.
    ''' Same shape as the other parsers: artist then title, "-" for both on any failure.
    ''' </summary>
    Public Function GetNameHybrid(ByVal linkurl As String)

        Dim namelists As New List(Of String)

        Try

            ' Network and HTTP errors throw here; the whole response is taken as the single line
            ' to split.
            Dim feed As String = New WebClient().DownloadString(linkurl)
            ' Trim drops surrounding whitespace such as a trailing newline. The count of 2 splits
            ' only at the first " - ", so a title that contains the separator stays whole.
            ' Example: "A - B - C" gives artist "A" and title "B - C".
            Dim parts() As String = feed.Trim.Split(New String() {" - "}, 2, StringSplitOptions.None)
            artist = parts(0).ToUpper
            ' With no separator, parts has one item and parts(1) throws IndexOutOfRangeException,
            ' so both fields become "-".
            title = parts(1).ToUpper

        Catch ex As Exception

            ' Replaces the artist already set by the line above when only the title step failed.
            artist = "-"
            title = "-"

        End Try

        ' Shared by both paths, so the caller's read of index 1 always finds an item.
        namelists.Add(artist)
        namelists.Add(title)

        Return namelists

    End Function

    ''' <summary>
    ''' Reads a feed of one element with artist and title attributes, &lt;song artist="ARTIST" title="TITLE" /&gt;.
    ''' Same shape as the other parsers: artist then title, "-" for both on any failure.
    ''' </summary>
    Public Function GetNamePop(ByVal linkurl As String)

        Dim namelists As New List(Of String)

        Try

            ' Load reads the address and parses the response; the root element itself carries both
            ' values.
            Dim feed As XDocument = XDocument.Load(linkurl)
            ' Attribute returns Nothing when the attribute is absent, so .Value throws
            ' NullReferenceException into the Catch.
            artist = feed.Root.Attribute("artist").Value.ToUpper
            ' Read from the same root element; a missing title attribute fails the same way and
            ' resets the artist too.
            title = feed.Root.Attribute("title").Value.ToUpper

        Catch ex As Exception

            ' Both fields get "-", including an artist that had already been read.
            artist = "-"
            title = "-"

        End Try

        ' Both paths reach these Adds, so the caller always gets the artist at index 0 and the
        ' title at index 1.
        namelists.Add(artist)
        namelists.Add(title)

        Return namelists

    End Function


End Class
