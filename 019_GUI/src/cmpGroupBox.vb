''' <summary>
''' Ties the control's font, fore colour and back colour to its parent unless the matching Skip flag
''' is set; all three flags start False. When a flag is clear, the font becomes the parent's font in
''' regular style, the fore colour is built from the shared gintFontR, gintFontG and gintFontB
''' values, and the back colour copies the parent's. These values are applied when the control gets
''' a parent and again when the parent's font, colours or visibility change. The Font and BackColor
''' setters drop the value they are given in favour of the parent's. Changing a flag does not
''' reapply anything by itself; it takes effect at the next parent event or property set.
''' </summary>
Public Class cmpGroupBox

    Private mblnSkipFontOverride As Boolean
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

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

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            ' With the flag clear, the assigned colour is discarded and the parent's colour is
            ' copied; with no parent, nothing changes. Either way, the base handler for a parent
            ' back-colour change then runs directly, bypassing this class's override.
            If mblnSkipBackColorOverride Then
                MyBase.BackColor = value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.BackColor = Me.Parent.BackColor
                End If
            End If
            MyBase.OnParentBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    Public Overrides Property Font() As Drawing.Font
        Get
            Return MyBase.Font()
        End Get
        Set(value As Drawing.Font)
            ' Example: a parent using 10pt Bold gives this control 10pt Regular, whatever font was
            ' assigned, unless SkipFontOverride is True.
            If mblnSkipFontOverride Then
                MyBase.Font = value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
                End If
            End If
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(e As EventArgs)
        If Parent IsNot Nothing Then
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
            MyBase.BackColor = Me.Parent.BackColor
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

        ' Runs after the base handler, and only while Visible, which is False whenever a parent is
        ' hidden. This way the back colour is copied again once the control can actually be shown.
        If Not mblnSkipBackColorOverride AndAlso Me.Visible Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
    End Sub
End Class
