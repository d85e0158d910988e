''' <summary>
''' Keeps the control's font, fore colour and back colour tied to its parent unless the matching
''' Skip flag is set; all three flags start False. When a flag is clear, the font becomes the
''' parent's font in regular style, the fore colour is built from gintFontR, gintFontG and
''' gintFontB, and the back colour copies the parent's. All three are applied when a parent is
''' assigned and again on the parent's font, fore-colour and back-colour changes; the back colour is
''' also copied when the parent's visibility changes. The class also hides the base FlatStyle with
''' an Overloads property whose getter returns the base value.
''' </summary>
Public Class cmpRadioButton

    Private mblnSkipFontOverride As Boolean
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor()
        End Get
        Set(value As Color)
            If mblnSkipBackColorOverride Then
                MyBase.BackColor = value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.BackColor = Me.Parent.BackColor
                End If
            End If
        End Set
    End Property

    Public Overrides Property Font() As Drawing.Font
        Get
            Return MyBase.Font()
        End Get
        Set(value As Drawing.Font)
            ' Unlike the parent event handlers, this setter copies the parent font with its style
            ' unchanged. A bold parent therefore gives a bold font here, but a regular one after
            ' OnParentChanged or a parent font change.
            If mblnSkipFontOverride Then
                MyBase.Font = value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.Font = Me.Parent.Font
                End If
            End If
        End Set
    End Property

    Public Overloads Property FlatStyle As System.Windows.Forms.FlatStyle
        Get
            Return MyBase.FlatStyle()
        End Get
        Set(value As System.Windows.Forms.FlatStyle)
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(e As EventArgs)
        If Me.Parent IsNot Nothing Then
            If Not mblnSkipFontOverride Then
                MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
            End If
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)
            End If
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Me.Parent.BackColor
            End If
        End If
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(e As EventArgs)
        If Not mblnSkipBackColorOverride Then
            ' This assigns through this class's BackColor setter rather than MyBase. With the flag
            ' clear, that setter copies the parent colour, so the result matches the other
            ' handlers.
            Me.BackColor = Me.Parent.BackColor
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentForeColorChanged(e As EventArgs)
        If Not mblnSkipForeColorOverride Then
            MyBase.ForeColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)
        End If
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(e As EventArgs)
        If Not mblnSkipFontOverride Then
            MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
        End If
        MyBase.OnParentFontChanged(e)
    End Sub
    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)

        ' Runs after the base handler and only while Visible, so the back colour is copied again
        ' once the control and all its parents are shown.
        If Not mblnSkipBackColorOverride AndAlso Me.Visible Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
    End Sub

    Public Property SkipFontOverride() As Boolean
        Get
            Return mblnSkipFontOverride
        End Get
        Set(value As Boolean)
            mblnSkipFontOverride = value
        End Set
    End Property

    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(value As Boolean)
            mblnSkipBackColorOverride = value
        End Set
    End Property

    Public Property SkipForeColorOverride() As Boolean
        Get
            Return mblnSkipForeColorOverride
        End Get
        Set(value As Boolean)
            mblnSkipForeColorOverride = value
        End Set
    End Property

End Class
