' A flat, bold-font button that paints itself with a vertical two-colour gradient built from the
' global gintMajorGrade and gintFont colour values. The shared ShowBackCustomizedColor flag turns
' this drawing on or off for every instance at once and also blocks background images. OnPaint
' draws the normal look. OnMouseHover and OnGotFocus draw a different look straight onto the
' control, so it lasts only until the next paint. Several setters ignore the value given:
' ForeColor is forced to white, TextAlign to middle-centre, Font to a bold copy of the parent's
' font, and BackColor stores nothing. Drawing errors are logged, not thrown.
Imports Infrastructure

Public Class cmpButton
    Inherits Button
    ''' <summary>
    ''' Set only while InitializeComponent runs in the constructor, so the BackgroundImage setter
    ''' can accept designer-assigned images when custom colours are off.
    ''' </summary>
    Dim mblnInitializeComponent As Boolean = False
    Dim mblnChangeBackGroundImageAtRunTime As Boolean
    ''' <summary>
    ''' Set while hover or focus drawing runs, and left set after focus drawing. OnPaint skips its
    ''' custom drawing while it is true.
    ''' </summary>
    Dim mblnHovering As Boolean
    Dim mblnFocus As Boolean
    Dim mblnOverrideForeColor As Boolean
    ''' <summary>
    ''' These fields are Shared, so every cmpButton shares one flag and one set of colours. The Grad
    ''' colours start from the global values when the type loads, and the paint methods read those
    ''' globals again on each draw.
    ''' </summary>
    Private Shared mblnShowBackCustomizedColor As Boolean = True
    Private Shared mobjSelectedBackColorGrad1 As Color = Color.White
    Private Shared mobjDeSelectedBackColorGrad1 As Color = Color.FromArgb(gintMajorGrade1R, gintMajorGrade1G, gintMajorGrade1B)
    Private Shared mobjSelectedBackColorGrad2 As Color = Color.FromArgb(gintMajorGrade2R, gintMajorGrade2G, gintMajorGrade2B)
    Private Shared mobjDeSelectedBackColorGrad2 As Color = Color.FromArgb(gintMajorGrade2R, gintMajorGrade2G, gintMajorGrade2B)
    Private Shared mobjDeselectedBorderColor As Color = Color.FromArgb(gintMajorGrade1R, gintMajorGrade1G, gintMajorGrade1B)
    Private Shared mobjOnMouseBorderColor As Color = Color.FromArgb(255, 255, 255)
    Private Shared mobjForeColor As Color = Color.White


    ''' <summary>
    ''' This constructor is for the designer: it runs the default constructor, then registers the
    ''' button with the container so it is disposed along with it.
    ''' </summary>
    Public Sub New(ByVal Container As ComponentModel.IContainer)
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.new()

        mblnInitializeComponent = True

        'This call is required by the Component Designer.
        InitializeComponent()
        mblnInitializeComponent = False
        ' Any image set during InitializeComponent is dropped here. An image therefore only stays
        ' when it is set later, with custom colours off and ChangeBackGroundImageAtRunTime on.
        MyBase.BackgroundImage = Nothing
    End Sub

    Public Shared Property ShowBackCustomizedColor() As Boolean
        Get
            Return mblnShowBackCustomizedColor
        End Get
        Set(ByVal value As Boolean)
            mblnShowBackCustomizedColor = value
        End Set
    End Property
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            ' Nothing is stored, so BackColor keeps its inherited value.
            If (Not Parent Is Nothing) Then
            End If
        End Set
    End Property
    Public Property OverrideForeColor() As Boolean
        Get
            Return mblnOverrideForeColor
        End Get
        Set(ByVal value As Boolean)
            mblnOverrideForeColor = value
        End Set
    End Property
    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            ' The incoming value is ignored; the text colour is always the shared white.
            MyBase.ForeColor = mobjForeColor
        End Set
    End Property
    Public Overrides Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As Image)
            ' With custom colours on, every assignment clears the image. With them off, a new
            ' image is taken only during InitializeComponent or when
            ' ChangeBackGroundImageAtRunTime is true; otherwise the current image stays.
            If mblnShowBackCustomizedColor = False Then
                If mblnInitializeComponent = True OrElse mblnChangeBackGroundImageAtRunTime = True Then
                    MyBase.BackgroundImage = value
                End If
            Else
                MyBase.BackgroundImage = Nothing
            End If
        End Set
    End Property
    Public Property ChangeBackGroundImageAtRunTime() As Boolean
        Get
            Return mblnChangeBackGroundImageAtRunTime
        End Get
        Set(ByVal value As Boolean)
            mblnChangeBackGroundImageAtRunTime = value
        End Set
    End Property
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            ' The value is ignored: the font becomes a bold copy of the parent's font, and with no
            ' parent nothing changes.
            If Not Parent Is Nothing Then
                MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
            End If
        End Set
    End Property
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Parent Is Nothing Then
            ' Taking the parent's font again here keeps the button bold and in step whenever it is
            ' moved to another container.
            MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = New Font(Parent.Font, FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub
    Protected Overrides Sub OnStyleChanged(ByVal e As System.EventArgs)
        ' The style is forced back to Flat on every style change.
        Me.FlatStyle = Windows.Forms.FlatStyle.Flat
        MyBase.OnStyleChanged(e)
    End Sub
    Public Overrides Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            MyBase.TextAlign = ContentAlignment.MiddleCenter
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The text brush is created before Try so that Finally can always dispose it.
        Dim lpBrushText As New System.Drawing.SolidBrush(Color.FromArgb(gintFontR, gintFontG, gintFontB))
        ' The base button is drawn first; the custom drawing below then covers the whole client
        ' area.
        MyBase.OnPaint(e)
        Try
            ' While the flag is set, that is from OnGotFocus until OnLostFocus, this drawing is
            ' skipped and the base look shows.
            If mblnShowBackCustomizedColor = True AndAlso mblnHovering = False Then
                Dim rct As Rectangle = Me.ClientRectangle
                Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat()
                sf.Alignment = System.Drawing.StringAlignment.Center
                sf.LineAlignment = System.Drawing.StringAlignment.Center
                e.Graphics.Clear(Me.BackColor)
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim rctSrc As New Point(0, 0)
                Dim rctDest As New Point(0, rct.Height)
                mobjSelectedBackColorGrad2 = Color.FromArgb(gintMajorGrade2R, gintMajorGrade2G, gintMajorGrade2B)
                ' The gradient runs from (0,0) to (0,height), so it goes top to bottom, from white
                ' to the global grade 2 colour.
                Dim lpBrushBack As New System.Drawing.Drawing2D.LinearGradientBrush(rctSrc, rctDest, mobjSelectedBackColorGrad1, mobjSelectedBackColorGrad2)

                e.Graphics.FillRectangle(lpBrushBack, rct)

                ' HotkeyPrefix.Show turns "&" mnemonics into underlines instead of printing the
                ' ampersand.
                sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
                mobjDeselectedBorderColor = Color.FromArgb(gintMajorGrade1R, gintMajorGrade1G, gintMajorGrade1B)
                ' The border is drawn in the shared white colour.
                ControlPaint.DrawBorder(e.Graphics, rct, mobjOnMouseBorderColor, ButtonBorderStyle.Solid)
                e.Graphics.DrawString(Me.Text, Me.Font, lpBrushText, rct, sf)

                rctSrc = Nothing
                rctDest = Nothing
                lpBrushBack.Dispose()
                lpBrushBack = Nothing
            End If


        Catch ex As Exception
            ' The error is logged and swallowed, so a painting failure never escapes OnPaint.
            Logger.WriteLog("Error in Button Painting." & ex.Message)
        Finally
            lpBrushText.Dispose()
        End Try

    End Sub
    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)

        Dim lpBrushText As System.Drawing.SolidBrush = Nothing
        Dim lpGraphics As Graphics = Nothing

        Try
            If mblnShowBackCustomizedColor Then
                Dim rct As Rectangle = Me.ClientRectangle
                Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat()
                sf.Alignment = System.Drawing.StringAlignment.Center
                sf.LineAlignment = System.Drawing.StringAlignment.Center
                mblnHovering = True
                ' CreateGraphics draws outside the paint cycle, so this look disappears at the
                ' next repaint. The Graphics object is disposed in Finally.
                lpGraphics = Me.CreateGraphics()
                lpGraphics.Clear(Me.BackColor)
                lpGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim rctSrc As New Point(0, 0)
                Dim rctDest As New Point(0, rct.Height)

                ' The text colour depends only on the red part of the global font colour: a value
                ' of 0 gives white, anything else gives black.
                If gintFontR = 0 Then
                    lpBrushText = New System.Drawing.SolidBrush(Color.White)
                Else
                    lpBrushText = New System.Drawing.SolidBrush(Color.Black)
                End If
                mobjDeSelectedBackColorGrad1 = Color.FromArgb(gintMajorGrade1R, gintMajorGrade1G, gintMajorGrade1B)
                mobjDeSelectedBackColorGrad2 = Color.FromArgb(gintMajorGrade2R, gintMajorGrade2G, gintMajorGrade2B)

                ' Unlike the normal look, which starts from white, this gradient runs from grade 1
                ' to grade 2 of the global colours.
                Dim lpBrushBack As New System.Drawing.Drawing2D.LinearGradientBrush(rctSrc, rctDest, mobjDeSelectedBackColorGrad1, mobjDeSelectedBackColorGrad2)
                lpGraphics.FillRectangle(lpBrushBack, rct)

                ControlPaint.DrawBorder(lpGraphics, rct, mobjOnMouseBorderColor, ButtonBorderStyle.Solid)
                ' Ampersands are removed because this StringFormat keeps the default hotkey
                ' handling, which would print "&" literally.
                lpGraphics.DrawString(Me.Text.Replace("&", ""), Me.Font, lpBrushText, rct, sf)

                ' The flag is reset before returning, so hovering never stops the next OnPaint
                ' from drawing the normal look.
                mblnHovering = False
                mblnFocus = False


                rctSrc = Nothing
                rctDest = Nothing
                lpBrushBack.Dispose()
                lpBrushBack = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in OnMouseHover." & ex.Message)
        Finally
            If lpBrushText IsNot Nothing Then
                lpBrushText.Dispose()
            End If
            If lpGraphics IsNot Nothing Then
                lpGraphics.Dispose()
            End If

        End Try
        MyBase.OnMouseHover(e)

    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        Dim lpBrushText As System.Drawing.SolidBrush = Nothing
        Dim lpGraphics As Graphics = Nothing
        ' The base focus handling runs first, so the drawing below comes after the repaint it
        ' causes.
        MyBase.OnGotFocus(e)
        ' The base repaint it asks for is done now, so the focus look drawn below stays on screen.
        Me.Update()

        Try
            If mblnShowBackCustomizedColor Then
                Dim rct As Rectangle = Me.ClientRectangle
                Dim sf As System.Drawing.StringFormat = New System.Drawing.StringFormat()
                sf.Alignment = System.Drawing.StringAlignment.Center
                sf.LineAlignment = System.Drawing.StringAlignment.Center
                ' Unlike the hover path, the flag is not reset here. It stays true until
                ' OnLostFocus, so paints in between show the base look.
                mblnHovering = True
                lpGraphics = Me.CreateGraphics()
                lpGraphics.Clear(Me.BackColor)
                lpGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                Dim rctSrc As New Point(0, 0)
                Dim rctDest As New Point(0, rct.Height)

                If gintFontR = 0 Then
                    lpBrushText = New System.Drawing.SolidBrush(Color.White)
                Else
                    lpBrushText = New System.Drawing.SolidBrush(Color.Black)
                End If
                mobjDeSelectedBackColorGrad1 = Color.FromArgb(gintMajorGrade1R, gintMajorGrade1G, gintMajorGrade1B)
                mobjDeSelectedBackColorGrad2 = Color.FromArgb(gintMajorGrade2R, gintMajorGrade2G, gintMajorGrade2B)

                Dim lpBrushBack As New System.Drawing.Drawing2D.LinearGradientBrush(rctSrc, rctDest, mobjDeSelectedBackColorGrad1, mobjDeSelectedBackColorGrad2)
                lpGraphics.FillRectangle(lpBrushBack, rct)

                ControlPaint.DrawBorder(lpGraphics, rct, mobjOnMouseBorderColor, ButtonBorderStyle.Solid)
                lpGraphics.DrawString(Me.Text.Replace("&", ""), Me.Font, lpBrushText, rct, sf)

                rctSrc = Nothing
                rctDest = Nothing
                lpBrushBack.Dispose()
                lpBrushBack = Nothing
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in OnMouseHover." & ex.Message)
        Finally
            If lpBrushText IsNot Nothing Then
                lpBrushText.Dispose()
            End If
            If lpGraphics IsNot Nothing Then
                lpGraphics.Dispose()
            End If

        End Try

    End Sub
    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        ' Clearing the flags lets the next OnPaint draw the custom gradient again.
        mblnHovering = False
        mblnFocus = False
        MyBase.OnLostFocus(e)
    End Sub
End Class
