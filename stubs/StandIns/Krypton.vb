' Stand-in for ComponentFactory.Krypton.Toolkit (see README): each Krypton control is the plain
' Windows Forms control it resembles, and each context-menu part a bare component.
Namespace ComponentFactory.Krypton.Toolkit

    Public Class KryptonForm
        Inherits Form
    End Class

    ''' <summary>A button that stays pressed while Checked.</summary>
    Public Class KryptonCheckButton
        Inherits CheckBox
        Public Sub New()
            Appearance = Appearance.Button
        End Sub
    End Class

    Public Class KryptonDropButton
        Inherits Button
    End Class

    Public Class KryptonDataGridView
        Inherits DataGridView
    End Class

    Public Class KryptonTextBox
        Inherits TextBox
    End Class

    Public Class KryptonComboBox
        Inherits ComboBox
    End Class

    Public Class KryptonTrackBar
        Inherits TrackBar
    End Class

    Public Class KryptonContextMenuItems
        Inherits ComponentModel.Component
    End Class

    Public Class KryptonContextMenuItem
        Inherits ComponentModel.Component
    End Class

    Public Class KryptonContextMenuRadioButton
        Inherits ComponentModel.Component
    End Class

    Public Class KryptonContextMenuCheckButton
        Inherits ComponentModel.Component
    End Class

    Public Class ButtonSpecAny
        Inherits ComponentModel.Component
    End Class

End Namespace
