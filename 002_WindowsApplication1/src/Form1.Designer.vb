Partial Public Class Form1

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.KryptonCheckButton1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton2 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton3 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton4 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton5 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton6 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton7 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton8 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonCheckButton9 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonDropButton1 = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.KryptonDropButton2 = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.textBoxArtist = New System.Windows.Forms.Label()
        Me.textBoxTitle = New System.Windows.Forms.Label()
        Me.textBoxComment = New System.Windows.Forms.Label()
        Me.TSinfo = New System.Windows.Forms.Label()
        Me.TStatuslb1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.m_oVisPanel = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.bsPeople = New System.Windows.Forms.BindingSource(Me.components)
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker6 = New System.ComponentModel.BackgroundWorker()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsPeople, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonCheckButton1
        '
        Me.KryptonCheckButton1.Location = New System.Drawing.Point(8, 8)
        Me.KryptonCheckButton1.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton1.Text = "DSP"
        Me.KryptonCheckButton1.Name = "KryptonCheckButton1"
        '
        'KryptonCheckButton2
        '
        Me.KryptonCheckButton2.Location = New System.Drawing.Point(64, 8)
        Me.KryptonCheckButton2.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton2.Text = "Vis"
        Me.KryptonCheckButton2.Name = "KryptonCheckButton2"
        '
        'KryptonCheckButton3
        '
        Me.KryptonCheckButton3.Location = New System.Drawing.Point(120, 8)
        Me.KryptonCheckButton3.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton3.Text = "Rec"
        Me.KryptonCheckButton3.Name = "KryptonCheckButton3"
        '
        'KryptonCheckButton4
        '
        Me.KryptonCheckButton4.Location = New System.Drawing.Point(176, 8)
        Me.KryptonCheckButton4.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton4.Text = "Stop"
        Me.KryptonCheckButton4.Name = "KryptonCheckButton4"
        '
        'KryptonCheckButton5
        '
        Me.KryptonCheckButton5.Location = New System.Drawing.Point(232, 8)
        Me.KryptonCheckButton5.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton5.Text = "Play"
        Me.KryptonCheckButton5.Name = "KryptonCheckButton5"
        '
        'KryptonCheckButton6
        '
        Me.KryptonCheckButton6.Location = New System.Drawing.Point(288, 8)
        Me.KryptonCheckButton6.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton6.Text = "Opt"
        Me.KryptonCheckButton6.Name = "KryptonCheckButton6"
        '
        'KryptonCheckButton7
        '
        Me.KryptonCheckButton7.Location = New System.Drawing.Point(344, 8)
        Me.KryptonCheckButton7.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton7.Text = "Mute"
        Me.KryptonCheckButton7.Name = "KryptonCheckButton7"
        '
        'KryptonCheckButton8
        '
        Me.KryptonCheckButton8.Location = New System.Drawing.Point(400, 8)
        Me.KryptonCheckButton8.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton8.Text = "Find"
        Me.KryptonCheckButton8.Name = "KryptonCheckButton8"
        '
        'KryptonCheckButton9
        '
        Me.KryptonCheckButton9.Location = New System.Drawing.Point(456, 8)
        Me.KryptonCheckButton9.Size = New System.Drawing.Size(52, 28)
        Me.KryptonCheckButton9.Text = "URL"
        Me.KryptonCheckButton9.Name = "KryptonCheckButton9"
        '
        'KryptonDropButton1
        '
        Me.KryptonDropButton1.Location = New System.Drawing.Point(512, 8)
        Me.KryptonDropButton1.Size = New System.Drawing.Size(70, 28)
        Me.KryptonDropButton1.Text = "Favorites"
        Me.KryptonDropButton1.Name = "KryptonDropButton1"
        '
        'KryptonDropButton2
        '
        Me.KryptonDropButton2.Location = New System.Drawing.Point(586, 8)
        Me.KryptonDropButton2.Size = New System.Drawing.Size(70, 28)
        Me.KryptonDropButton2.Text = "History"
        Me.KryptonDropButton2.Name = "KryptonDropButton2"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 44)
        Me.Label3.Size = New System.Drawing.Size(380, 18)
        Me.Label3.Text = "Meltemi"
        Me.Label3.Name = "Label3"
        '
        'textBoxArtist
        '
        Me.textBoxArtist.Location = New System.Drawing.Point(8, 64)
        Me.textBoxArtist.Size = New System.Drawing.Size(380, 18)
        Me.textBoxArtist.Text = "-"
        Me.textBoxArtist.Name = "textBoxArtist"
        '
        'textBoxTitle
        '
        Me.textBoxTitle.Location = New System.Drawing.Point(8, 84)
        Me.textBoxTitle.Size = New System.Drawing.Size(380, 18)
        Me.textBoxTitle.Text = "-"
        Me.textBoxTitle.Name = "textBoxTitle"
        '
        'textBoxComment
        '
        Me.textBoxComment.Location = New System.Drawing.Point(8, 104)
        Me.textBoxComment.Size = New System.Drawing.Size(380, 18)
        Me.textBoxComment.Text = "-"
        Me.textBoxComment.Name = "textBoxComment"
        '
        'TSinfo
        '
        Me.TSinfo.Location = New System.Drawing.Point(8, 124)
        Me.TSinfo.Size = New System.Drawing.Size(380, 18)
        Me.TSinfo.Text = "-"
        Me.TSinfo.Name = "TSinfo"
        '
        'TStatuslb1
        '
        Me.TStatuslb1.Location = New System.Drawing.Point(8, 144)
        Me.TStatuslb1.Size = New System.Drawing.Size(380, 18)
        Me.TStatuslb1.Text = "-"
        Me.TStatuslb1.Name = "TStatuslb1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 164)
        Me.Label11.Size = New System.Drawing.Size(380, 18)
        Me.Label11.Text = "-"
        Me.Label11.Name = "Label11"
        '
        'm_oVisPanel
        '
        Me.m_oVisPanel.Location = New System.Drawing.Point(400, 44)
        Me.m_oVisPanel.Size = New System.Drawing.Size(220, 120)
        Me.m_oVisPanel.Name = "m_oVisPanel"
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(400, 170)
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.Name = "PictureBox4"
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(430, 170)
        Me.PictureBox6.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox6.Name = "PictureBox6"
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(8, 190)
        Me.PictureBox14.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox14.Name = "PictureBox14"
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(36, 190)
        Me.PictureBox16.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox16.Enabled = False
        Me.PictureBox16.Image = Global.WindowsApplication1.My.Resources.disdelrec
        Me.PictureBox16.Name = "PictureBox16"
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(64, 190)
        Me.PictureBox17.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox17.Enabled = False
        Me.PictureBox17.Image = Global.WindowsApplication1.My.Resources.diseditrec
        Me.PictureBox17.Name = "PictureBox17"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(96, 194)
        Me.Label9.Size = New System.Drawing.Size(60, 18)
        Me.Label9.Text = "Search"
        Me.Label9.Name = "Label9"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(160, 190)
        Me.TextBox1.Size = New System.Drawing.Size(200, 20)
        Me.TextBox1.Visible = False
        Me.TextBox1.Name = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(470, 194)
        Me.Label10.Size = New System.Drawing.Size(150, 18)
        Me.Label10.Text = ""
        Me.Label10.Name = "Label10"
        '
        'DataGridView1
        '
        Me.DataGridView1.Location = New System.Drawing.Point(8, 220)
        Me.DataGridView1.Size = New System.Drawing.Size(612, 250)
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Name = "DataGridView1"
        '
        'Timer3: the now-playing poll
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 478)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.m_oVisPanel)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TStatuslb1)
        Me.Controls.Add(Me.TSinfo)
        Me.Controls.Add(Me.textBoxComment)
        Me.Controls.Add(Me.textBoxTitle)
        Me.Controls.Add(Me.textBoxArtist)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KryptonDropButton2)
        Me.Controls.Add(Me.KryptonDropButton1)
        Me.Controls.Add(Me.KryptonCheckButton9)
        Me.Controls.Add(Me.KryptonCheckButton8)
        Me.Controls.Add(Me.KryptonCheckButton7)
        Me.Controls.Add(Me.KryptonCheckButton6)
        Me.Controls.Add(Me.KryptonCheckButton5)
        Me.Controls.Add(Me.KryptonCheckButton4)
        Me.Controls.Add(Me.KryptonCheckButton3)
        Me.Controls.Add(Me.KryptonCheckButton2)
        Me.Controls.Add(Me.KryptonCheckButton1)
        Me.Name = "Form1"
        Me.Text = "Meltemi"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsPeople, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
