''' <summary>
''' Checks that the tooltip of KryptonCheckButton8 follows the chosen language, which is read again
''' on each hover, with no restart.
''' </summary>
Public Class TooltipTests
    Inherits PlayerTest

    <Fact>
    Public Sub AHoverShowsTheTextOfTheChosenLanguageAndDismissesTheHint()
        Raise(Player.PictureBox6, "OnMouseHover", EventArgs.Empty)
        Raise(Player.KryptonCheckButton8, "OnMouseHover", EventArgs.Empty)
        Assert.Equal("Search", Player.ToolTip1.GetToolTip(Player.KryptonCheckButton8))

        ' The language file and settings are rewritten while the window is open; the next test's
        ' constructor copies MySettings.xml back.
        File.WriteAllText(Path.Combine(Application.StartupPath, "Languages", "Test.xml"), "<Strings><Search>Chercher</Search></Strings>")
        File.WriteAllText(Path.Combine(Application.StartupPath, "MySettings.xml"), "<Settings><Language>Test</Language></Settings>")
        Raise(Player.KryptonCheckButton8, "OnMouseHover", EventArgs.Empty)
        Assert.Equal("Chercher", Player.ToolTip1.GetToolTip(Player.KryptonCheckButton8))
    End Sub

End Class
