''' <summary>
''' Wraps the user32 AnimateWindow call. Callers set a window handle, and optionally the duration,
''' style and direction, then call AnimateWindow to play the effect on that window. The defaults are
''' a 200 ms slide in the negative horizontal direction.
''' </summary>
Public Class WindowAnimator

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Enum AnimateStyles
        Slide = &H40000
        Activate = &H20000
        Blend = &H80000
        Hide = &H10000
        Center = &H10
    End Enum

    ''' <summary>
    ''' Style and direction values are separate bit flags, so one of each can be OR-ed into a single
    ''' flags argument.
    ''' </summary>
    Enum AnimateDirection
        Horizontal_Positive = 1
        Horizontal_Negative = 2
        Vertical_Positive = 4
        Vertical_Negative = 8
    End Enum

    Private Declare Ansi Function AnimateWindow Lib "user32" ( _
    ByVal hwnd As IntPtr, _
    ByVal time As Integer, _
    ByVal flags As Integer) As Boolean

    Private AniTime As Int32 = 200
    Private WinHandle As IntPtr
    Private AniStyle As AnimateStyles = AnimateStyles.Slide
    Private AniDirection As AnimateDirection = AnimateDirection.Horizontal_Negative

    Property AnimationTime() As Int32
        Get
            Return Me.AniTime
        End Get
        Set(ByVal Value As Integer)
            Me.AniTime = Value
        End Set
    End Property
    Property WindowHandle() As IntPtr
        Get
            Return Me.WinHandle
        End Get
        Set(ByVal Value As IntPtr)
            Me.WinHandle = Value
        End Set
    End Property
    Property AnimationStyle() As AnimateStyles
        Get
            Return Me.AniStyle
        End Get
        Set(ByVal Value As AnimateStyles)
            Me.AniStyle = Value
        End Set
    End Property
    Property AnimationDirection() As AnimateDirection
        Get
            Return Me.AniDirection
        End Get
        Set(ByVal Value As AnimateDirection)
            Me.AniDirection = Value
        End Set
    End Property

    Function AnimateWindow() As Integer
        ' Inside this function the three-argument call binds to the user32 declaration. With the
        ' defaults the flags are &H40000 Or 2 = &H40002. The Boolean result is discarded, so this
        ' method always returns 0.
        AnimateWindow(Me.WindowHandle, Me.AniTime, Me.AniDirection Or Me.AniStyle)
        AnimateWindow = 0
    End Function

End Class
