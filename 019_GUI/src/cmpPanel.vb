''' <summary>
''' Ties the control's back colour to its parent unless SkipBackColorOverride is set, and its fore
''' colour to gintFontR, gintFontG and gintFontB unless SkipForeColorOverride is set; both flags
''' start False. When it gets a parent, it also takes the parent's font in bold, and it takes bold
''' again after every parent font change, with no flag to stop either. The BackColor and ForeColor
''' setters ignore the assigned value unless the matching flag is set, and then run the matching
''' base parent-change handler directly. A parent fore-colour change copies the parent's fore colour
''' as it is, ignoring both the flag and the shared RGB values.
''' </summary>
Public Class cmpPanel

    ''' <summary>Where ShowDockableMsgPnl docks a panel (the docking manager's State values).</summary>
    Public Enum DockPosition
        DockLeft = 3
    End Enum

    Private mblnSkipBackColorOverride As Boolean = False
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor()
        End Get
        Set(value As Color)
            ' Example: with the flag clear and a parent present, assigning any colour leaves the
            ' parent's back colour in place; with no parent the colour stays as it was.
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

    Public Property SkipBackColorOverride() As Boolean
        Get
            Return mblnSkipBackColorOverride
        End Get
        Set(value As Boolean)
            mblnSkipBackColorOverride = value
        End Set
    End Property

    Private mblnSkipForeColorOverride As Boolean = False
    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor()
        End Get
        Set(value As Color)
            ' With the flag clear, an assigned colour is replaced by the colour built from
            ' gintFontR, gintFontG and gintFontB, but only when a parent exists.
            If mblnSkipForeColorOverride Then
                MyBase.ForeColor = value
            Else
                If Me.Parent IsNot Nothing Then
                    MyBase.ForeColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)
                End If
            End If
            MyBase.OnParentForeColorChanged(EventArgs.Empty)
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

    Protected Overrides Sub OnParentChanged(e As EventArgs)
        If Parent IsNot Nothing Then
            If Not mblnSkipBackColorOverride Then
                MyBase.BackColor = Me.Parent.BackColor
            End If
            ' The bold font is reapplied on every parent change; the fore colour is reapplied
            ' unless SkipForeColorOverride is set.
            If Not mblnSkipForeColorOverride Then
                MyBase.ForeColor = Color.FromArgb(gintFontR, gintFontG, gintFontB)
            End If
            MyBase.Font = New Font(Me.Parent.Font, FontStyle.Bold)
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
        MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnParentFontChanged(e As EventArgs)
        ' Example: a parent font of 8pt Regular becomes 8pt Bold on this control.
        MyBase.Font = New Font(Me.Parent.Font, FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub

    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnParentVisibleChanged(e)

        If Not mblnSkipBackColorOverride AndAlso Me.Visible Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
    End Sub

End Class
