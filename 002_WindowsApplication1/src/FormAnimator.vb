' Plays a user32 AnimateWindow effect on a wrapped Form each time it loads, changes visibility or
' closes. Assigning the form to the WithEvents field in the constructor wires up the Handles
' clauses, so no further calls are needed. Each handler ORs the method and direction values with
' an activate or hide flag and passes the duration in milliseconds. The properties can be changed
' at any time, and the next event uses the new values. Forms with an MDI parent skip Blend on load
' and close, and skip visibility-change animation entirely.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
 
Public NotInheritable Class FormAnimator
    ' Constants
    Private Const AW_HIDE As Integer = &H10000
    Private Const AW_ACTIVATE As Integer = &H20000
    ''' <summary>
    ''' Animation time in milliseconds, used when the caller gives only the form.
    ''' </summary>
    Private Const DEFAULT_DURATION As Integer = 250
 
    ' P/Invokes
    <DllImport("user32")> _
    Private Shared Function AnimateWindow(ByVal hWnd As IntPtr, ByVal dwTime As Integer, ByVal dwFlags As Integer) As Boolean
    End Function
 
#Region "Private Fields"
    Private WithEvents _form As Form
    Private _method As AnimationMethod
    Private _direction As AnimationDirection
    Private _duration As Integer
#End Region
 
#Region "Properties"
    Public Property Method() As AnimationMethod
        Get
            Return _method
        End Get
        Set(ByVal value As AnimationMethod)
            _method = value
        End Set
    End Property
 
    Public Property Direction() As AnimationDirection
        Get
            Return _direction
        End Get
        Set(ByVal value As AnimationDirection)
            _direction = value
        End Set
    End Property
 
    Public Property Duration() As Integer
        Get
            Return _duration
        End Get
        Set(ByVal value As Integer)
            _duration = value
        End Set
    End Property
 
    Public ReadOnly Property Form() As Form
        Get
            Return _form
        End Get
    End Property
#End Region
 
#Region "Constructors"
    Public Sub New(ByVal form As Form)
        _form = form    ' this triggers the wireup to the form's events
        _duration = DEFAULT_DURATION
    End Sub
 
    ''' <summary>
    ''' Direction keeps its default of 0 here, so only the method bits and the activate or hide flag
    ''' reach AnimateWindow.
    ''' </summary>
    Public Sub New(ByVal form As Form, ByVal method As AnimationMethod, ByVal duration As Integer)
        Me.New(form)
        _method = method
        _duration = duration
    End Sub
 
    Public Sub New(ByVal form As Form, ByVal method As AnimationMethod, ByVal direction As AnimationDirection, ByVal duration As Integer)
        Me.New(form, method, duration)
        _direction = direction
    End Sub
#End Region
 
#Region "Event Handlers"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles _form.Load
        ' First time open - animates
        If _form.MdiParent Is Nothing OrElse _method <> AnimationMethod.Blend Then
            ' Example: Slide with direction Down gives the flags AW_ACTIVATE Or &H40000 Or 4.
            AnimateWindow(_form.Handle, _duration, AW_ACTIVATE Or CInt(_method) Or CInt(_direction))
        End If
    End Sub
 
    Private Sub Form_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _form.VisibleChanged
        If _form.MdiParent Is Nothing Then
            ' Roll is 0, so it adds no bit and only the direction bits remain.
            Dim flags As Integer = CInt(_method) Or CInt(_direction)
            If _form.Visible Then
                flags = flags Or AW_ACTIVATE
            Else
                flags = flags Or AW_HIDE
            End If
 
            AnimateWindow(_form.Handle, _duration, flags)
        End If
    End Sub
 
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _form.Closing
        ' If another Closing handler has already cancelled the close, the window stays open and is
        ' not animated away.
        If Not e.Cancel Then
            If _form.MdiParent Is Nothing OrElse _method <> AnimationMethod.Blend Then
                AnimateWindow(_form.Handle, _duration, AW_HIDE Or CInt(_method) Or CInt(_direction))
            End If
        End If
    End Sub
#End Region
 
#Region "Enumerations"
    ''' <summary>
    ''' These values are ORed straight into the flags argument of AnimateWindow.
    ''' </summary>
    Public Enum AnimationMethod
        Roll = 0
        Centre = &H10
        Slide = &H40000
        Blend = &H80000
    End Enum
 
    ''' <summary>
    ''' Directions can be combined; for example, Right Or Down is 5.
    ''' </summary>
    <FlagsAttribute()> _
    Public Enum AnimationDirection
        Right = 1
        Left = 2
        Down = 4
        Up = 8
    End Enum
#End Region
 
End Class
