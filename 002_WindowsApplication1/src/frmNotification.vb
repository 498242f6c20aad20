Imports System.Runtime.InteropServices

''' <summary>
''' A pop-up notification. All open instances share one list, which keeps them stacked above the
''' bottom-right corner of the primary screen.
''' </summary>
Public Class frmNotification

    ''' <summary>
    ''' A list of open forms
    ''' </summary>
    Private Shared openForms As New List(Of frmNotification)()

    ''' <summary>
    ''' This sets or retrieves whether the form can take focus or not
    ''' </summary>
    Private allowFocus As Boolean = False
    Private animator As FormAnimator
    Dim im As Image
    ''' <summary>
    ''' This stores the current foreground window
    ''' </summary>
    Dim currentForegroundWindow As IntPtr

#Region "APIs"
    ''' <summary>
    ''' This api retrieves the current foreground window
    ''' </summary>
    ''' <returns>A pointer to the foreground window</returns>
    <DllImport("user32")> _
    Private Shared Function GetForegroundWindow() As IntPtr

    End Function

    ''' <summary>
    ''' This api sets the foreground window
    ''' </summary>
    ''' <param name="hWnd">Pointer to the window that should be set foreground</param>
    ''' <returns>If the function succeeds, it returns true, else false.</returns>
    <DllImport("user32")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean

    End Function

#End Region
    Public Sub New(ByVal lifeTime As Integer, ByVal message1 As String, ByVal message2 As String, ByVal message3 As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' The lifetime is in milliseconds, and the form closes on the first tick.
        lifeTimer.Interval = lifeTime

        lblMessage1.Text = message1
        lblMessage2.Text = message2
        Label1.Text = message3

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' Any failure in the artwork lookup, download or image decode falls through to the
            ' station logo.
            Dim artworkUrl As String = Form1.GetArtWork(message2, message1, Form1.myApiKey)
            PictureBox1.Image = New Bitmap(New IO.MemoryStream(New System.Net.WebClient().DownloadData(artworkUrl)))
        Catch ex As Exception
            Try
                Try
                    ' Try the embedded logo named by CurrentLogo, then a .jpg in the Logos folder
                    ' beside the executable, then the embedded Radion.png.
                    im = Logos.Logos.Logos.GetImageByResourceName(My.Settings.CurrentLogo & ".jpg")
                    PictureBox1.Image = New Bitmap(im)
                Catch
                    PictureBox1.Image = New Bitmap(IO.Path.Combine(Application.StartupPath, "Logos", My.Settings.CurrentLogo & ".jpg"))
                End Try
            Catch ex2 As Exception
                im = Logos.Logos.Logos.GetImageByResourceName("Radion.png")
                PictureBox1.Image = New Bitmap(im)
            End Try
        End Try
        ' Blend over 500 ms. The direction is set later, in Shown.
        animator = New FormAnimator(Me, FormAnimator.AnimationMethod.Blend, 500)
    End Sub

    Public Overloads Sub Show()
        ' Remember the current foreground window before showing, so Activated can hand focus back
        ' to it.
        currentForegroundWindow = GetForegroundWindow()

        MyBase.Show()
    End Sub

    Private Sub NotificationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the position
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) - 5, (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) - 5)
        ' Each older pop-up rises by this one's height plus a 5-pixel gap. With a height of 100,
        ' each moves up 105 pixels.
        For Each N As frmNotification In openForms
            N.Top -= (Me.Height + 5)
        Next
        ' Add it to the list
        openForms.Add(Me)

        ' Start the timer
        lifeTimer.Start()
        Using notbg As Bitmap = My.Resources.notbg
            Me.BackgroundImage = New System.Drawing.Bitmap(notbg)
        End Using
    End Sub

    Private Sub NotificationForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Until Shown sets allowFocus, activation returns focus to the previous window, so the
        ' pop-up does not take keyboard focus.
        If Not allowFocus Then
            SetForegroundWindow(currentForegroundWindow)
        End If
    End Sub

    Private Sub NotificationForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        allowFocus = True

        animator.Direction = FormAnimator.AnimationDirection.Down
    End Sub

    Private Sub NotificationForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Move any forms above this one down.

        For Each N As frmNotification In openForms
            ' The list is ordered oldest first. Only pop-ups added before this one sit above it,
            ' so the loop stops here.
            If N Is Me Then
                Exit For
            End If
            N.Top += Me.Height + 5
        Next

        ' Remove the form from the list
        openForms.Remove(Me)
    End Sub

    ''' <summary>
    ''' Neither the form nor its picture box disposes the bitmaps it shows.
    ''' </summary>
    Private Sub NotificationForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If Me.BackgroundImage IsNot Nothing Then Me.BackgroundImage.Dispose()
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        If im IsNot Nothing Then im.Dispose()
    End Sub

    Private Sub lifeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lifeTimer.Tick
        ' Close self, which triggers the FormClosed event, which moves other forms down and
        ' removes self from the list.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering over any pop-up pauses every pop-up's timer, not just this one.
    ''' </summary>
    Private Sub NotificationForm_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover, lblMessage1.MouseHover, lblMessage2.MouseHover
        ' Stop all timers so we don't lose a form while trying to read it.
        For Each N As frmNotification In openForms
            N.lifeTimer.Stop()
        Next
    End Sub

    ''' <summary>
    ''' Each timer restarts with its full interval, not the time that was left.
    ''' </summary>
    Private Sub NotificationForm_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, lblMessage1.MouseLeave, lblMessage2.MouseLeave
        ' Restart the timers
        For Each N As frmNotification In openForms
            N.lifeTimer.Start()
        Next
    End Sub

    ''' <summary>
    ''' A click closes the form, and FormClosed then restacks the rest.
    ''' </summary>
    Private Sub NotificationForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, lblMessage1.Click, lblMessage2.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub


End Class
