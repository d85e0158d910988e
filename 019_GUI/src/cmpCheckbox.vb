' Makes a CheckBox that takes its look from its container rather than from values assigned to it.
' The Font and BackColor setters, and each parent event handler, replace the value with the
' parent's font in regular style, the parent's back color, or the fore color built from the
' GUImodMDI RGB fields. Each of the three Skip flags turns off one of these replacements, and
' values assigned after that are kept as given. Set a flag before assigning its property, because
' an assignment made while the flag is off is replaced, or dropped if there is no parent yet.
Option Strict Off
Option Explicit On

Public Class cmpCheckbox

    ''' <summary>
    ''' When True, the Font setter keeps the assigned font and parent font changes are not copied.
    ''' </summary>
    Private mblnSkipFontOverride As Boolean
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        ' Visual-style background drawing would otherwise paint over the BackColor copied from the
        ' parent.
        Me.UseVisualStyleBackColor = False

        MyBase.ForeColor = Color.FromArgb(GUImodMDI.gintFontR, GUImodMDI.gintFontG, GUImodMDI.gintFontB)

        Me.ForeColor = Color.FromArgb(GUImodMDI.gintFontR, GUImodMDI.gintFontG, GUImodMDI.gintFontB)

    End Sub

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' With the flag off, the assigned Value is never used, and with no parent the call
            ' leaves the color unchanged.
            If mblnSkipBackColorOverride = True Then
                MyBase.BackColor = Value
            Else
                If Not Me.Parent Is Nothing Then
                    MyBase.BackColor = Me.Parent.BackColor
                End If
            End If
        End Set
    End Property

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            If mblnSkipFontOverride = True Then
                MyBase.Font = Value
            Else
                If Not Me.Parent Is Nothing Then
                    ' Keeps the parent's family and size but drops its style, so a bold 9pt parent
                    ' font gives a regular 9pt font here.
                    MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter is empty, so assigning FlatStyle leaves the base value unchanged.
    ''' </summary>
    Public Shadows Property FlatStyle() As System.Windows.Forms.FlatStyle
        Get
            Return MyBase.FlatStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.FlatStyle)

        End Set
    End Property

    ''' <summary>
    ''' Runs when the control is added to a container, applying every override that is not skipped
    ''' before the base raises ParentChanged.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Not Me.Parent Is Nothing Then

            If mblnSkipFontOverride = False Then
                MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
            End If

            If mblnSkipForeColorOverride = False Then

                MyBase.ForeColor = Color.FromArgb(GUImodMDI.gintFontR, GUImodMDI.gintFontG, GUImodMDI.gintFontB)
            End If

            If mblnSkipBackColorOverride = False Then
                MyBase.BackColor = Me.Parent.BackColor
            End If
        End If

        MyBase.OnParentChanged(e)

    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If mblnSkipBackColorOverride = False Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If mblnSkipForeColorOverride = False Then

            MyBase.ForeColor = Color.FromArgb(GUImodMDI.gintFontR, GUImodMDI.gintFontG, GUImodMDI.gintFontB)
        End If
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)

        If mblnSkipFontOverride = False Then
            MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
        End If

        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' The base handler runs first, then the back color is copied again only while this control is
    ''' visible.
    ''' </summary>
    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)

        If mblnSkipBackColorOverride = False AndAlso Me.Visible = True Then
            MyBase.BackColor = Me.Parent.BackColor
        End If

    End Sub


    ''' <summary>
    ''' Read by the Font setter, OnParentChanged and OnParentFontChanged.
    ''' </summary>
    Public Property SkipFontOverride() As Boolean
        Get
            Return mblnSkipFontOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipFontOverride = Value
        End Set
    End Property

    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipBackColorOverride = Value
        End Set
    End Property

    Public Property SkipForeColorOverride() As Boolean
        Get
            Return mblnSkipForeColorOverride
        End Get
        Set(ByVal Value As Boolean)
            mblnSkipForeColorOverride = Value
        End Set
    End Property

End Class
