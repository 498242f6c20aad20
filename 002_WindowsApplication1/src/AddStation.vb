''' <summary>
''' The station dialog that PictureBox17_Click shows: it opens filled with the selected station,
''' and OK hands the fields back to Form1; closed any other way, it leaves them empty.
''' </summary>
Public Class AddStation

    Private Sub AddStation_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Form1.newname = "" : Form1.newgenre = "" : Form1.newcity = ""
        Form1.newcountry = "" : Form1.newlogo = "" : Form1.newurl = ""
        TextBox1.Text = Form1.StationToDelete
        TextBox2.Text = Form1.GenreToEdit
        TextBox3.Text = Form1.CityToEdit
        TextBox4.Text = Form1.CountryToEdit
        TextBox5.Text = Form1.LogoToDelete
        TextBox6.Text = Form1.URLToEdit
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.newname = TextBox1.Text
        Form1.newgenre = TextBox2.Text
        Form1.newcity = TextBox3.Text
        Form1.newcountry = TextBox4.Text
        Form1.newlogo = TextBox5.Text
        Form1.newurl = TextBox6.Text
        Close()
    End Sub

End Class
