''' <summary>
''' Keeps the control's font, fore colour and back colour tied to its parent unless the matching
''' Skip flag is set; all three flags start False. When a flag is clear, the font is the parent's
''' font in regular style, the fore colour comes from the shared gintFontR, gintFontG and gintFontB
''' values, and the back colour is the parent's. The Font and BackColor setters ignore the assigned
''' value unless the matching flag is set. Font and fore colour follow the parent through
''' OnParentChanged and the parent's font and fore-colour events. When the control is disabled,
''' OnPaint replaces the base painting with its own white text.
''' </summary>
Public Class cmpLabel

    Private mblnSkipFontOverride As Boolean
    Private mblnSkipBackColorOverride As Boolean
    Private mblnSkipForeColorOverride As Boolean

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor()
        End Get
        Set(value As Color)
            ' The assigned colour is kept only when SkipBackColorOverride is set; otherwise the
            ' parent's colour replaces it, and with no parent the call changes nothing.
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
            If mblnSkipFontOverride Then
                MyBase.Font = value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other parent events, this one leaves BackColor alone. The back colour is first
    ''' synced only when the parent's back colour or visibility changes or when BackColor is
    ''' assigned.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(e As EventArgs)
        If Parent IsNot Nothing Then
            If Not mblnSkipFontOverride Then
                MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
            End If
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)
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
        ' Example: with the flag clear, a parent font of 9pt Italic becomes 9pt Regular here.
        If Not mblnSkipFontOverride Then
            MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
        End If
        MyBase.OnParentFontChanged(e)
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

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)

        If Not mblnSkipBackColorOverride AndAlso Me.Visible Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Enabled controls paint normally. Disabled ones skip the base painting and get only their
        ' text, drawn in white with the control's current font into a rectangle 5 pixels wider
        ' than the client area.
        If Me.Enabled = True Then
            MyBase.OnPaint(e)
        Else
            Using drawBrush As New SolidBrush(Color.White)
                'Here I use - e.Graphics.DrawString instead of e.DrawString (available is 
                'the TextRenderer class too).
                Dim drawRect As New Rectangle(Me.ClientRectangle.X, Me.ClientRectangle.Y, Me.ClientRectangle.Width + 5, Me.ClientRectangle.Height)
                e.Graphics.DrawString(Text, MyBase.Font, drawBrush, drawRect)
                drawRect = Nothing
            End Using
        End If

    End Sub


End Class
