''' <summary>
''' Checks that Module1.Main opens Form1 with ShowInTaskbar set to False when StatusIcon is False.
''' An Application.Idle handler closes the window once it is visible and records its taskbar flag,
''' which lets Main return.
''' </summary>
<Collection("Player")>
Public Class StartTests

    <Fact>
    Public Sub MainOpensTheMainWindowWithTheTaskbarSetting()
        ' Set before Main runs, so Main reads the new value.
        Global.WindowsApplication1.My.MySettings.Default.StatusIcon = False
        Dim main As Global.WindowsApplication1.Form1 = Nothing
        ' Starts True, so a window that is never shown fails the last assertion.
        Dim shownInTaskbar As Boolean = True
        Dim closeWhenShown As EventHandler =
            Sub()
                main = Application.OpenForms.OfType(Of Global.WindowsApplication1.Form1)().FirstOrDefault()
                If main IsNot Nothing AndAlso main.Visible Then
                    shownInTaskbar = main.ShowInTaskbar
                    main.Close()
                End If
            End Sub
        AddHandler Application.Idle, closeWhenShown
        Try
            Global.WindowsApplication1.Module1.Main()
        Finally
            ' Removed even on failure, so no later test's window gets closed by this handler.
            RemoveHandler Application.Idle, closeWhenShown
            ' Reset so that StatusIcon = False does not carry into other tests.
            Global.WindowsApplication1.My.MySettings.Default.Reset()
        End Try
        Assert.NotNull(main)
        Assert.False(shownInTaskbar)
    End Sub

End Class
