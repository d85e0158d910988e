' Custom Windows Forms controls that take their colours and font from whatever container they sit
' in. The tab control inspects reflected notify messages in WndProc and finds the tab under the
' mouse cursor. It then raises SelectedIndexChanging with a TabPageChangeEventArgs and vetoes the
' switch when a handler sets Cancel or the target page is disabled. Tab pages, text boxes and user
' controls override the parent-changed hooks, so back colour, fore colour and font are copied
' again whenever the parent or one of its properties changes. The gradient colours live in shared
' fields, so one setting applies to every tab control in the process.
Option Strict On
Option Explicit On
Option Infer Off

Imports Infrastructure
Imports Infrastructure.Interface
Imports System.Drawing.Drawing2D

Public Class cmpTabControl
    Inherits Vs2010TabControlLibrary.Controls.Vs2010TabControl

    ''' <summary>
    ''' Field order and widths mirror the native notify header so PtrToStructure can read it: the
    ''' window and control id are pointer wide. Only code is used.
    ''' </summary>
    Private Structure NMHDR
        Public HWND As IntPtr
        Public idFrom As IntPtr
        Public code As Int32
        Public Shadows Function ToString() As String
            Return String.Format("Hwnd: {0}, ControlID: {1}, Code: {2}", _
            HWND, idFrom, code)
        End Function
    End Structure
    ''' <summary>
    ''' Tab notification codes are offsets below TCN_FIRST, so TCN_SELCHANGING works out to -552.
    ''' The native control sends it before the selection moves, which is what lets WndProc veto the
    ''' change.
    ''' </summary>
    Private Const TCN_FIRST As Integer = -550
    Private Const TCN_SELCHANGING As Integer = TCN_FIRST - 2
    Private Const WM_USER As Integer = &H400
    Private Const WM_NOTIFY As Integer = &H4E
    ''' <summary>
    ''' A WM_NOTIFY that the parent reflects back to the child arrives as WM_REFLECT + WM_NOTIFY,
    ''' that is &amp;H400 + &amp;H1C00 + &amp;H4E = &amp;H204E, the value WndProc compares against.
    ''' </summary>
    Private Const WM_REFLECT As Integer = WM_USER + &H1C00

#Region "Object Initialization"
    ''' <summary>
    ''' Turns on user painting with double buffering, so the control draws all of itself during
    ''' WM_PAINT without a separate background erase and repaints fully on resize.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.UserPaint Or _
                    ControlStyles.ResizeRedraw Or _
                    ControlStyles.DoubleBuffer, True)
    End Sub
    ''' <summary>
    ''' Only this overload wires the base TabClosing event to BaseTabClosing, so TabPageRemoved
    ''' fires only for instances built through it.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        ' Registers the control with the container, so disposing the container also disposes this
        ' control.
        Container.Add(Me)
        InitializeComponent()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.UserPaint Or _
                    ControlStyles.ResizeRedraw Or _
                    ControlStyles.DoubleBuffer, True)
        AddHandler MyBase.TabClosing, AddressOf BaseTabClosing
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub
    ''' <summary>
    ''' Last colour applied by the BackColor setter. Color.Empty means none was set, which
    ''' ShouldSerializeBackColor reads to decide whether the designer writes the property.
    ''' </summary>
    Private m_Backcolor As Color = Color.Empty
#End Region

#Region "Horizontal Properties"
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("The background color used to display text and graphics in a control.")> _
    Public Overrides Property BackColor() As Color
        Get
            If Me.Parent Is Nothing Then
                Return MyBase.BackColor
            Else
                Return Me.Parent.BackColor
            End If
        End Get
        Set(ByVal value As Color)
            ' Example: with a parent whose colour is Blue, setting Red stores Blue in m_Backcolor
            ' and applies Blue to the base. Setting Red again passes this check, because Red
            ' differs from the stored Blue, and Blue is applied once more.
            If m_Backcolor.Equals(value) Then Exit Property
            If Not Me.Parent Is Nothing Then
                m_Backcolor = Me.Parent.BackColor
            Else
                m_Backcolor = value
            End If
            MyBase.BackColor = m_Backcolor
        End Set
    End Property
    ''' <summary>
    ''' Designer convention: returning False keeps the property out of generated code, which happens
    ''' while m_Backcolor is still Color.Empty.
    ''' </summary>
    Public Function ShouldSerializeBackColor() As Boolean
        Return m_Backcolor.Equals(Color.Empty) = False
    End Function
    ''' <summary>
    ''' Clears the stored colour so ShouldSerializeBackColor returns False. The base colour is left
    ''' as it is and only a repaint is requested.
    ''' </summary>
    Public Overrides Sub ResetBackColor()
        m_Backcolor = Color.Empty
        Invalidate()
    End Sub

#End Region

#Region "Gradient Colors"
    ''' <summary>
    ''' These are shared fields, so changing any of these settings affects every cmpTabControl in
    ''' the process, not just one instance.
    ''' </summary>
    Private Shared mblnShowTabControlBackColor As Boolean = True
    Public Shared Property ShowTabControlBackColor() As Boolean
        Get
            Return mblnShowTabControlBackColor
        End Get
        Set(ByVal value As Boolean)
            mblnShowTabControlBackColor = value
        End Set
    End Property
    Private Shared mobjSelectedBackColorGrad1 As Color = Color.Red
    Public Shared Property SelectedBackColorGradient1() As Color
        Get
            Return mobjSelectedBackColorGrad1
        End Get
        Set(ByVal value As Color)
            mobjSelectedBackColorGrad1 = value
        End Set
    End Property
    Private Shared mobjSelectedBackColorGrad2 As Color = Color.Yellow
    Public Shared Property SelectedBackColorGradient2() As Color
        Get
            Return mobjSelectedBackColorGrad2
        End Get
        Set(ByVal value As Color)
            mobjSelectedBackColorGrad2 = value
        End Set
    End Property
    Private Shared mobjDeSelectedBackColorGrad1 As Color = Color.Green
    Public Shared Property DeSelectedBackColorGradient1() As Color
        Get
            Return mobjDeSelectedBackColorGrad1
        End Get
        Set(ByVal value As Color)
            mobjDeSelectedBackColorGrad1 = value
        End Set
    End Property
    Private Shared mobjDeSelectedBackColorGrad2 As Color = Color.Yellow
    Public Shared Property DeSelectedBackColorGradient2() As Color
        Get
            Return mobjDeSelectedBackColorGrad2
        End Get
        Set(ByVal value As Color)
            mobjDeSelectedBackColorGrad2 = value
        End Set
    End Property

    Public Overrides Property Active() As Boolean
        Get
            Return MyBase.Active
        End Get
        Set(ByVal value As Boolean)
            MyBase.Active = value
        End Set
    End Property
#End Region

#Region "Proxy Properties"
    Public Overrides Property TabTextAlignment() As StringAlignment
        Get
            Return MyBase.TabTextAlignment
        End Get
        Set(ByVal value As StringAlignment)
            MyBase.TabTextAlignment = value
        End Set
    End Property
#End Region

#Region "Custom Events"
    ''' <summary>
    ''' Raised from WndProc before the native control changes tab. Handlers set Cancel on the
    ''' argument to keep the current tab.
    ''' </summary>
    <System.ComponentModel.Description("Occurs as a tab is being changed.")> _
    Public Event SelectedIndexChanging As SelectedTabPageChangeEventHandler
#End Region

#Region "Proxy Events"
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Only reflected notifications are inspected. Every other message, and any notification
        ' that is not vetoed, falls through to the base WndProc below.
        If m.Msg = WM_REFLECT + WM_NOTIFY Then
            ' LParam points at a native notify header. Only its code field is read, to pick out
            ' the selection-changing notification.
            Dim nmHdr As NMHDR = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, GetType(NMHDR)), NMHDR)
            If (nmHdr.code = TCN_SELCHANGING) Then
                ' The notification does not carry the target tab, so it is found by hit-testing
                ' the cursor position in client coordinates. When the cursor is over no tab,
                ' TestTab returns Nothing and the change goes ahead without the event.
                Dim mpg As TabPage = TestTab(Me.PointToClient(Cursor.Position))
                If mpg IsNot Nothing Then
                    ' The type test is an exact match. A tab control whose parent is exactly
                    ' cmpTabPage raises no SelectedIndexChanging and vetoes nothing, not even a
                    ' switch to a disabled page.
                    If Me.Parent IsNot Nothing AndAlso Me.Parent.GetType.Equals(GetType(cmpTabPage)) Then
                        'Do not raise the events
                    Else
                        ' SelectedTab is the page being left and mpg the page being entered. Both
                        ' casts assume the pages are cmpTabPage instances, and CType throws for a
                        ' page of another type.
                        Dim pobjEvntArg As New TabPageChangeEventArgs(CType(Me.SelectedTab, cmpTabPage), CType(mpg, cmpTabPage))
                        RaiseEvent SelectedIndexChanging(Me, pobjEvntArg)
                        If pobjEvntArg.Cancel = True OrElse mpg.Enabled = False Then
                            ' A non-zero result for TCN_SELCHANGING tells the native tab control
                            ' to keep the current selection. Returning here skips the base
                            ' WndProc, so the message is not handled a second time.
                            m.Result = New IntPtr(1)
                            Return
                        End If
                    End If
                End If
            End If
        End If
        Try
            MyBase.WndProc(m)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Linear hit test over the tab header rectangles. The first tab whose rectangle contains the
    ''' point is returned, and Nothing comes back when the point is outside every header or there
    ''' are no tabs.
    ''' </summary>
    Private Function TestTab(ByVal pt As Point) As TabPage
        For i As Integer = 0 To Me.TabCount - 1
            If GetTabRect(i).Contains(pt.X, pt.Y) Then Return TabPages(i)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Capture the TabPage Removal Event
    ''' Captured the event and raise the same event 
    ''' </summary>
    Private Sub BaseTabClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        ' The cast assumes the closing page is a cmpTabPage. The Cancel flag on e is never touched
        ' here, so raising TabPageRemoved does not stop the close.
        RaiseEvent TabPageRemoved(CType(e.TabPage, cmpTabPage))
    End Sub


    ''' <summary>
    ''' On reparenting, colours and font are copied from the new parent, with the font forced to the
    ''' regular style. When the control is detached and Parent is Nothing, the current values are
    ''' kept.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            MyBase.BackColor = Me.Parent.BackColor
            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Keeps m_Backcolor in step with the parent, so the equality check in the BackColor setter
    ''' compares against the colour actually shown.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.BackColor = Me.Parent.BackColor
        m_Backcolor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub
    ''' <summary>
    ''' A new Font object is built on every parent font change, always in the regular style, even
    ''' when the parent's font is bold or italic.
    ''' </summary>
    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
        MyBase.OnParentFontChanged(e)
    End Sub

    ''' <summary>
    ''' The parameter is ByRef, but BaseTabClosing passes a cast expression, so a page reference a
    ''' handler assigns is not written back anywhere.
    ''' </summary>
    Public Event TabPageRemoved(ByRef pobjTabPage As cmpTabPage)
#End Region

    Private Function IsInDesignerMode() As Boolean
        If Process.GetCurrentProcess().ProcessName.Trim().ToUpper() = "DEVENV" Then
            Return True
        End If
        Return False
    End Function

    Private Sub cmpTabControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    ''' <summary>
    ''' Copies the new selection into the inherited _HotTrackIndex after each change, so that index
    ''' follows the selected tab.
    ''' </summary>
    Private Sub cmpTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        _HotTrackIndex = Me.SelectedIndex
    End Sub

End Class
''' <summary>
''' Carries the page being left and the page being requested to SelectedIndexChanging handlers.
''' Cancel is a plain public field that handlers set to True, and cmpTabControl reads it after the
''' event returns.
''' </summary>
Public Class TabPageChangeEventArgs
    Inherits EventArgs

    Public Sub New(ByVal CurrentTab As cmpTabPage, ByVal NextTab As cmpTabPage)
        _Selected = CurrentTab
        ' _PreSelected holds the requested target page, and NextTab returns it.
        _PreSelected = NextTab
    End Sub
    Private _Selected As cmpTabPage
    Private _PreSelected As cmpTabPage
    Public Cancel As Boolean
    Public ReadOnly Property CurrentTab() As cmpTabPage
        Get
            Return _Selected
        End Get
    End Property
    Public ReadOnly Property NextTab() As cmpTabPage
        Get
            Return _PreSelected
        End Get
    End Property
End Class
''' <summary>
''' Tab page that follows its parent's colours like cmpTabControl but uses a bold font. It pads its
''' displayed caption with trailing spaces and keeps the unpadded text in MyText.
''' </summary>
Public Class cmpTabPage
    Inherits Vs2010TabControlLibrary.cmpTabPage

#Region "Dispose and Ctor"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.FixedHeight And ControlStyles.SupportsTransparentBackColor And _
                ControlStyles.Opaque And ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.ContainerControl, True)
    End Sub
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Mirror of the last ShowCloseButton value. The Text setter reads it to choose how much
    ''' padding to add.
    ''' </summary>
    Private mblnShowCloseButton As Boolean = False
    ''' <summary>
    ''' Unpadded caption. The Text setter fills it before padding, so callers can read back what
    ''' they assigned without the trailing spaces.
    ''' </summary>
    Private mstrMyText As String = ""
#End Region
    Public Property MyText() As String
        Get
            Return mstrMyText
        End Get
        Set(ByVal value As String)
            mstrMyText = value
        End Set
    End Property
    ''' <summary>
    ''' Set this before Text for the padding to match, because Text applies padding only at the
    ''' moment it is assigned.
    ''' </summary>
    Public Overrides Property ShowCloseButton() As Boolean
        Get
            Return MyBase.ShowCloseButton
        End Get
        Set(ByVal value As Boolean)
            mblnShowCloseButton = value
            MyBase.ShowCloseButton = value
        End Set
    End Property
#Region "General Methods"
    ''' <summary>
    ''' Uses the background color of the parent as the back color of the tabpage
    ''' </summary>
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            If Me.Parent IsNot Nothing Then
                Return Me.Parent.BackColor
            Else
                Return MyBase.BackColor
            End If
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' The assigned value is not used. The parent's colour is applied when there is a
            ' parent, otherwise the colour stays as it was, and the base parent-colour
            ' notification is raised in both cases.
            If Me.Parent IsNot Nothing Then MyBase.BackColor = Me.Parent.BackColor
            MyBase.OnParentBackColorChanged(EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Font will be set to Parent(ParentForm) Font 
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            MyBase.BackColor = Me.Parent.BackColor
            MyBase.ForeColor = Me.Parent.ForeColor
            ' Pages take the parent font in the bold style, whereas the tab control and the user
            ' control force the regular style.
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.BackColor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Bold)
        MyBase.OnParentFontChanged(e)
    End Sub
#End Region

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' Example: with the close button off, assigning "  Orders " stores that string in
            ' MyText and sets the base text to "Orders" plus three spaces. With it on, the value
            ' is kept untrimmed and five spaces are appended instead.
            mstrMyText = value
            If mblnShowCloseButton = True Then
                MyBase.Text = value & "     "
            Else
                ' With the close button off, a Nothing value leaves the previous caption in place,
                ' although MyText has already been set to Nothing.
                If value IsNot Nothing Then MyBase.Text = value.Trim() & "   "
            End If
        End Set
    End Property

End Class
''' <summary>
''' Text box with a single-line border and a white background. It paints its own one-pixel border
''' after each repaint and rejects the | and ~ keystrokes.
''' </summary>
Public Class cmpTextbox
    Inherits TextBox
    Private mblnSkipFontOverride As Boolean
    ''' <summary>
    ''' Border colour built from three colour components read from GUImodMDI when the box is
    ''' constructed. Later changes to those values do not affect a box that already exists.
    ''' </summary>
    Private TextBoxBorderColor As Color = Color.FromArgb(GUImodMDI.gintMajorGrade1R, GUImodMDI.gintMajorGrade1G, GUImodMDI.gintMajorGrade1B)
    Private TextBoxHoverBorderColor As Color = Color.FromArgb(255, 255, 255)
    Private mblnHovering As Boolean
#Region "Dispose and Ctor"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
    End Sub
#End Region

    ''' <summary>
    ''' Any font assigned while parented is replaced by the parent's font in the regular style.
    ''' Without a parent, the assignment changes nothing.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            If Me.Parent IsNot Nothing Then
                MyBase.Font = New Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared Overloads rather than Overrides, so this setter runs only when the box is accessed
    ''' through a cmpTextbox reference. Both states end with a white background and black text.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            If value = False Then
                Me.BackColor = Color.White
                Me.ForeColor = Color.Black
            Else
                Me.BackColor = Color.White
                Me.ForeColor = Color.Black
            End If
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base paints first, so the border drawn afterwards lies on top of the system-drawn
        ' edge.
        MyBase.WndProc(m)
        Select Case m.Msg
            ' &HF is WM_PAINT. Example: a 120 by 20 box gets a rectangle from (0,0) spanning 119
            ' by 19, so its right and bottom lines fall on the last pixel column and row.
            Case &HF
                Dim g As Graphics = Me.CreateGraphics, P As New Pen(TextBoxBorderColor, 1)
                g.DrawRectangle(P, 0, 0, Me.Width - 1, Me.Height - 1)
                ' The Graphics and the Pen hold GDI resources and are disposed straight after use,
                ' because this code runs on every repaint.
                g.Dispose()
                g = Nothing
                P.Dispose()
                P = Nothing
            Case Else
        End Select
    End Sub
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnParentEnabledChanged(e)
        If Me.Parent IsNot Nothing Then
            If Me.Parent.Enabled = False Then
                MyBase.BackColor = Color.White
                MyBase.ForeColor = Color.Black
            Else
                MyBase.BackColor = Color.White
                MyBase.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' The fore colour comes from the parent while the background is fixed white. If the parent's
    ''' fore colour has the same ARGB value as white, black is used instead so the text stays
    ''' visible.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.Parent IsNot Nothing Then
            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.BackColor = Color.White
            If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
                MyBase.ForeColor = Color.Black
            End If
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    ''' <summary>
    ''' This handler and the two below it do not call the base method, so the base class's own
    ''' handling of the parent change does not run.
    ''' </summary>
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        MyBase.ForeColor = Me.Parent.ForeColor
        If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
            MyBase.ForeColor = Color.Black
        End If
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' The background stays white whatever colour the parent changes to.
    ''' </summary>
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        MyBase.BackColor = Color.White
    End Sub


    ''' <summary>
    ''' Any style change puts the border style back to FixedSingle, so the drawn frame always sits
    ''' on a single-line border.
    ''' </summary>
    Protected Overrides Sub OnStyleChanged(ByVal e As System.EventArgs)
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' | and ~ are marked handled before the base sees the key, so they cannot be typed. Text
        ' that arrives without a key press is not filtered here.
        If (e.KeyChar = "|") OrElse (e.KeyChar = "~") Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class
''' <summary>
''' User control base that copies its parent's colours and regular-style font unless SkipOverride is
''' True. With SkipOverride on, BackColor assignments go straight through and parent changes leave
''' the control alone.
''' </summary>
Public Class cmpUserControl
    Inherits System.Windows.Forms.UserControl
    Private mblnSkipOverride As Boolean
#Region "Dispose and Ctor"
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Name = "cmpUserControl"
        Me.Size = New System.Drawing.Size(584, 128)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
    End Sub
#End Region
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            ' With SkipOverride off, the assigned value is discarded and the parent's colour is
            ' used instead. In both cases the base parent-colour notification is raised
            ' afterwards.
            If mblnSkipOverride Then
                MyBase.BackColor = value
            Else
                If Me.Parent IsNot Nothing Then MyBase.BackColor = Me.Parent.BackColor
            End If
            MyBase.OnParentBackColorChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' As in cmpTextbox, an assigned font is replaced by the parent's regular-style font whatever
    ''' SkipOverride says, and nothing changes without a parent.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            If Me.Parent IsNot Nothing Then
                MyBase.Font = New Font(Me.Parent.Font, System.Drawing.FontStyle.Regular)
            End If
        End Set
    End Property

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride AndAlso Me.Parent IsNot Nothing Then
            MyBase.BackColor = Me.Parent.BackColor
            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
        End If
        MyBase.OnParentChanged(e)
    End Sub
    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then MyBase.BackColor = Me.Parent.BackColor
        MyBase.OnParentBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentForeColorChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then MyBase.ForeColor = Me.Parent.ForeColor
        MyBase.OnParentForeColorChanged(e)
    End Sub
    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)
        If Not mblnSkipOverride Then
            Try
                ' A regular-style copy can throw when the family has no regular face. The fallback
                ' rebuilds the font from the parent's family name and size alone.
                MyBase.Font = New System.Drawing.Font(Me.Parent.Font, FontStyle.Regular)
            Catch ex As Exception
                MyBase.Font = New System.Drawing.Font(Me.Parent.Font.FontFamily.Name, Me.Parent.Font.Size)
            End Try
        End If
        MyBase.OnParentFontChanged(e)
    End Sub
    Protected Overrides Sub OnParentVisibleChanged(ByVal e As System.EventArgs)
        ' Runs after the base handler. When the parent's visibility changes while this control is
        ' visible and SkipOverride is off, the parent's colour is applied again, replacing
        ' anything set in between.
        MyBase.OnParentVisibleChanged(e)
        If mblnSkipOverride = False AndAlso Me.Visible = True Then
            MyBase.BackColor = Me.Parent.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Get or Set to skip repainting the background color
    ''' </summary>
    Public Property SkipOverride() As Boolean
        Get
            Return mblnSkipOverride
        End Get
        Set(ByVal value As Boolean)
            mblnSkipOverride = value
        End Set
    End Property

    Private Sub cmpUserControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
End Class
