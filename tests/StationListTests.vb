''' <summary>
''' Tests the station grid with one user station in userdb.ron. Loading should show both databases
''' under the language's column names. Editing through the AddStation dialog should replace the
''' record in the file and the grid, Cancel should save nothing, and search should filter the list.
''' Edit selects a row with a cell click and answers the dialog from a timer.
''' </summary>
Public Class StationListTests
    Inherits PlayerTest

    ''' <summary>
    ''' The six comma-separated fields match the grid's columns, from Station to URL.
    ''' </summary>
    Private Const MyStation As String = "MY STATION,Jazz,Patra,Greece,mylogo,http://my.example/stream"

    Public Sub New()
        ' The trailing vbCrLf makes the file a single full line, the form File.ReadAllLines is
        ' compared against.
        MyBase.New(MyStation & vbCrLf)
    End Sub

    Private ReadOnly Property Names As List(Of String)
        Get
            ' Cell 0 is the Station column, read in the grid's current row order.
            Return Player.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells(0).Value)).ToList()
        End Get
    End Property

    ''' <summary>Selects the station's row, clicks Edit and answers the dialog with a new name, or Cancel.</summary>
    Private Sub Edit(ByVal station As String, ByVal newName As String)
        ' The row index is looked up in the grid as it is now, so it follows earlier edits.
        Raise(Player.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(0, Names.IndexOf(station)))
        ' The edit button starts disabled, so this confirms the click selected a row.
        Assert.True(Player.PictureBox17.Enabled)
        Dim dialog As Global.WindowsApplication1.AddStation = Global.WindowsApplication1.My.MyProject.Forms.AddStation
        ' The dialog must open showing the station's current name; Nothing means Cancel (Button2),
        ' and any other name means OK (Button1).
        Answer(Function()
                   If Not dialog.Visible Then Return False
                   Assert.Equal(station, dialog.TextBox1.Text)
                   dialog.TextBox1.Text = newName
                   If newName Is Nothing Then dialog.Button2.PerformClick() Else dialog.Button1.PerformClick()
                   Return True
               End Function)
        Raise(Player.PictureBox17, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub LoadShowsBothDatabasesUnderTheLanguagesColumnNames()
        Assert.Equal({"Station", "Genre", "City", "Country", "Logo", "URL"}, Player.DataGridView1.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
        ' 25 rows: the user's one station plus 24 from the built-in database.
        Assert.Equal(25, Player.DataGridView1.Rows.Count)
        Assert.Equal("ARION", Names.First())
        Assert.Equal("MY STATION", Names.Last())
        Assert.Equal("Meltemi", Player.Label3.Text)
        Assert.Equal("Stations: 25", Player.Label10.Text)
        Assert.False(Player.PictureBox17.Enabled)
    End Sub

    <Fact>
    Public Sub EditingAStationReplacesItsRecordInFileAndGridTwiceInARow()
        Edit("MY STATION", "FIRST EDIT")
        ' Exactly one line remains, so the record was replaced and not appended.
        Assert.Equal({"FIRST EDIT,Jazz,Patra,Greece,mylogo,http://my.example/stream"}, File.ReadAllLines(UserDb))
        Assert.Contains("FIRST EDIT", Names)
        Assert.DoesNotContain("MY STATION", Names)
        ' The edit clears the selection, so the edit button is disabled again.
        Assert.False(Player.PictureBox17.Enabled)

        ' The second edit must find the renamed row and again leave the count at 25.
        Edit("FIRST EDIT", "SECOND EDIT")
        Assert.Equal({"SECOND EDIT,Jazz,Patra,Greece,mylogo,http://my.example/stream"}, File.ReadAllLines(UserDb))
        Assert.Equal("SECOND EDIT", Names.Last())
        Assert.DoesNotContain("FIRST EDIT", Names)
        Assert.Equal(25, Names.Count)
        Assert.Equal("Stations: 25", Player.Label10.Text)
    End Sub

    <Fact>
    Public Sub CancelInTheDialogSavesNothing()
        Edit("MY STATION", "FIRST EDIT")
        ' Cancel leaves the file as the first edit wrote it.
        Edit("FIRST EDIT", Nothing)
        Assert.Equal({"FIRST EDIT,Jazz,Patra,Greece,mylogo,http://my.example/stream"}, File.ReadAllLines(UserDb))
        Assert.Equal(25, Names.Count)
        Assert.False(Player.PictureBox17.Enabled)
    End Sub

    <Fact>
    Public Sub SearchOpensFiltersAndClosesShowingEveryStationAgain()
        Raise(Player.Label9, "OnClick", EventArgs.Empty)
        Assert.True(Player.TextBox1.Visible)
        Assert.True(Player.KryptonCheckButton8.Checked)
        ' The names are read right after the text is set, so filtering happens at once and ignores
        ' case.
        Player.TextBox1.Text = "arion"
        Assert.Equal({"ARION", "ARION 2", "ARION LAIKOS", "ARION CHRISTMAS"}, Names)
        ' Closing search must bring back every row.
        Raise(Player.KryptonCheckButton8, "OnClick", EventArgs.Empty)
        Assert.False(Player.TextBox1.Visible)
        Assert.False(Player.KryptonCheckButton8.Checked)
        Assert.Equal(25, Names.Count)
    End Sub

End Class
