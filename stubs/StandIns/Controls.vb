' Stand-ins for the outside controls and helpers that the player declares (see README): each is
' the plain Windows Forms control it resembles, or an empty class where nothing calls it.
Namespace KA.Audio
    Public Class VuMeter
        Inherits Control
    End Class
End Namespace

Namespace LBSoft.IndustrialCtrls.Knobs
    Public Class LBKnob
        Inherits Control
    End Class
End Namespace

Namespace EasyProgressBar
    Public Class EasyProgressBar
        Inherits ProgressBar
    End Class
End Namespace

Namespace MSNPlug
    Public Class ChangeText
    End Class
End Namespace

Namespace Microsoft.WindowsAPICodePack.Taskbar
    Public Class TabbedThumbnail
    End Class

    Public Class JumpList
    End Class
End Namespace
