Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

''' <summary>
''' Flat combo box that paints its own border, gradient button and arrow. It keeps a white
''' background, can ignore typing when read-only, and restores its selection after the dropdown
''' closes.
''' </summary>
Public Class cmpCombobox


    Private ArrowBrush As Brush = New SolidBrush(Color.Black)
    Private DropDownBoarderColor As Color = Color.FromArgb(GUImodMDI.gintMajorGrade2R, GUImodMDI.gintMajorGrade2G, GUImodMDI.gintMajorGrade2B)
    Private DropDownBGColor1 As Color = Color.FromArgb(GUImodMDI.gintMajorGrade1R, GUImodMDI.gintMajorGrade1G, GUImodMDI.gintMajorGrade1B)
    Private DropDownBGColor As Color = Color.White
    Private DropDownHoverColor As Color = Color.FromArgb(255, 255, 255)
    Private DropDownHoverBoarderColor As Color = Color.FromArgb(255, 255, 255)
    Private DropButtonBrush As Brush = New SolidBrush(Color.FromArgb(GUImodMDI.gintMinorR, GUImodMDI.gintMinorG, GUImodMDI.gintMinorB))
    ''' <summary>
    ''' Last index recorded from selection events; -1 until one arrives.
    ''' </summary>
    Dim _windows7CorrectedSelectedIndex As Integer = -1

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base handles the message first, so the border and button below are painted over its
        ' output.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case 15
                Dim DrawComboBox As Graphics = Me.CreateGraphics
                Dim DrawComboBoard As New Pen(DropDownBoarderColor, 1)
                Dim DrawComboLeft As New Point(0, 0)
                Dim DrawComboDown As New Point(0, Me.ClientRectangle.Height)

                With DrawComboBox
                    ' DrawRectangle covers width plus one pixel, so Width - 1 keeps the right and
                    ' bottom edges inside the control.
                    .DrawRectangle(DrawComboBoard, 0, 0, Me.Width - 1, Me.Height - 1)
                    ' For a 121 x 21 control the button starts at x 104, and its outline below
                    ' spans 17 x 20 from the top.
                    Dim DrawComboButton As Rectangle = New Rectangle(Me.Width - 17, 4, 15, Me.Height - 6)
                    Dim DrawButtonBackGroundGradient As LinearGradientBrush = New LinearGradientBrush(DrawComboLeft, DrawComboDown, DropDownBGColor, DropDownBGColor1)

                    Using DrawButtonBackGroundGradient
                        .FillRectangle(DrawButtonBackGroundGradient, Me.Width - 17, 0, 15, Me.Height)
                    End Using
                    .DrawRectangle(DrawComboBoard, DrawComboButton.X, DrawComboButton.Y - 4, DrawComboButton.Width + 2, DrawComboButton.Height + 5)
                    If Me.Focused = True Then

                    Else

                    End If

                    Dim DrawPath As New Drawing2D.GraphicsPath
                    ' The two lines form a triangle that FillPath closes. For 121 x 21 the corners
                    ' are (107, 9.5), (115, 9.5) and (111, 12.5).
                    Dim DrawButtonLeftPoint As New PointF(Me.Width - 14, (Me.Height - 2) / 2)
                    Dim DrawButtonRightPoint As New PointF(Me.Width - 6, (Me.Height - 2) / 2)
                    Dim DrawButtonDownPoint As New PointF(Me.Width - 10, (Me.Height + 4) / 2)

                    DrawPath.AddLine(DrawButtonLeftPoint, DrawButtonRightPoint)
                    DrawPath.AddLine(DrawButtonRightPoint, DrawButtonDownPoint)
                    .SmoothingMode = Drawing2D.SmoothingMode.HighQuality

                    ' The arrow turns dark grey while the list is open.
                    If DroppedDown Then
                        ArrowBrush = New SolidBrush(Color.DarkGray)
                    Else
                        ArrowBrush = New SolidBrush(Color.Black)
                    End If
                    .FillPath(ArrowBrush, DrawPath)

                    DrawComboButton = Nothing
                    DrawButtonLeftPoint = Nothing
                    DrawButtonRightPoint = Nothing
                    DrawButtonDownPoint = Nothing

                    ' A new brush is made on every paint, so it is released here each time.
                    ArrowBrush.Dispose()
                    ArrowBrush = Nothing
                    DrawPath.Dispose()
                    DrawPath = Nothing
                    DrawComboBox.Dispose()
                    DrawComboBox = Nothing
                    DrawComboBoard.Dispose()
                    DrawComboBoard = Nothing
                End With

        End Select

    End Sub

    'bug fix - dont trust combobox.selectedindex
    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
        ' The index is captured here and on index changes made while the list is closed, so the
        ' value restored on close follows the latest committed change.
        _windows7CorrectedSelectedIndex = SelectedIndex
        MyBase.OnSelectionChangeCommitted(e)
    End Sub
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        If Not DroppedDown Then
            _windows7CorrectedSelectedIndex = SelectedIndex
        End If
        MyBase.OnSelectedIndexChanged(e)
    End Sub
    Protected Overrides Sub OnDropDownClosed(ByVal e As EventArgs)
        MyBase.OnDropDownClosed(e)


        ' Any exception while restoring is swallowed so closing the list never throws.
        Try
            ' An index past the end, for example after items were removed, is left alone. -1
            ' passes and clears the selection.
            If Items.Count <= _windows7CorrectedSelectedIndex Then
                Exit Sub
            End If

            ' Setting SelectedIndex raises OnSelectedIndexChanged, which records the same value,
            ' so this does not repeat.
            If SelectedIndex <> _windows7CorrectedSelectedIndex Then
                SelectedIndex = _windows7CorrectedSelectedIndex
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Draws the button in the hover colours once; the next paint replaces it with the normal
    ''' colours.
    ''' </summary>
    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        Dim DrawComboLeft As New Point(0, 0)
        Dim DrawComboDown As New Point(0, Me.ClientRectangle.Height)
        Dim DrawComboBox As Graphics = Me.CreateGraphics
        Dim DrawComboBoard As New Pen(DropDownHoverBoarderColor, 1)

        With DrawComboBox
            .DrawRectangle(DrawComboBoard, 0, 0, Me.Width - 1, Me.Height - 1)
            Dim DrawComboButton As Rectangle = New Rectangle(Me.Width - 17, 4, 15, Me.Height - 6)
            Dim DrawButtonBackGroundGradient As LinearGradientBrush = New LinearGradientBrush(DrawComboLeft, DrawComboDown, Color.White, DropDownHoverColor)

            Using DrawButtonBackGroundGradient
                .FillRectangle(DrawButtonBackGroundGradient, Me.Width - 17, 0, 15, Me.Height)
            End Using
            .DrawRectangle(DrawComboBoard, DrawComboButton.X, DrawComboButton.Y - 4, DrawComboButton.Width + 2, DrawComboButton.Height + 5)

            Dim DrawPath As New Drawing2D.GraphicsPath
            Dim DrawButtonLeftPoint As New PointF(Me.Width - 14, (Me.Height - 2) / 2)
            Dim DrawButtonRightPoint As New PointF(Me.Width - 6, (Me.Height - 2) / 2)
            Dim DrawButtonDownPoint As New PointF(Me.Width - 10, (Me.Height + 4) / 2)

            DrawPath.AddLine(DrawButtonLeftPoint, DrawButtonRightPoint)
            DrawPath.AddLine(DrawButtonRightPoint, DrawButtonDownPoint)
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            If DroppedDown Then
                ArrowBrush = New SolidBrush(Color.DarkGray)
            Else
                ArrowBrush = New SolidBrush(Color.Black)
            End If
            .FillPath(ArrowBrush, DrawPath)

            DrawComboButton = Nothing
            DrawButtonLeftPoint = Nothing
            DrawButtonRightPoint = Nothing
            DrawButtonDownPoint = Nothing
            ArrowBrush.Dispose()
            ArrowBrush = Nothing
            DrawPath.Dispose()
            DrawPath = Nothing
            DrawComboBox.Dispose()
            DrawComboBox = Nothing
            DrawComboBoard.Dispose()
            DrawComboBoard = Nothing
        End With

    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)

        If Not Me.Parent Is Nothing Then
            MyBase.ForeColor = Me.Parent.ForeColor
            MyBase.BackColor = Color.White

            ' A parent whose text colour is white would give white-on-white text, so black is used
            ' instead.
            If MyBase.ForeColor.ToArgb = MyBase.BackColor.ToArgb Then
                MyBase.ForeColor = Color.Black
            End If

            MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
        End If

        MyBase.OnParentChanged(e)

    End Sub

    Protected Overrides Sub OnParentFontChanged(ByVal e As System.EventArgs)

        If Not Me.Parent Is Nothing Then
            MyBase.Font = New Font(Me.Parent.Font, FontStyle.Regular)
        End If

        MyBase.OnParentFontChanged(e)
    End Sub

    Protected Overrides Sub OnParentBackColorChanged(ByVal e As System.EventArgs)
        If Not Me.Parent Is Nothing Then
            ' The background stays white whatever the parent's colour.
            MyBase.BackColor = Color.White
        End If
        MyBase.OnParentBackColorChanged(e)
    End Sub

    ''' <summary>
    ''' Makes the whole combobox (box + dropdown list) read only
    ''' </summary>
    ''' <remarks>This control has no flash-type readonly property. The original GUI
    ''' handled read only comboboxes by setting a bunch of flags and using some
    ''' logic in the combo_change event to prevent changes from being written
    ''' to flash. This is essentially the same thing. Additionally, when read
    ''' only, all press events to the control itself are ignored. This prevents any
    ''' characters from being entered or the dropdown list being accessed.</remarks>
    Public Property IS_ReadOnly As Boolean

    ''' <summary>
    ''' Prevents pipes or tildes from being entered when merge field, global selectors used
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Handle all key presses when in read only.
        ' The pipe is a hard-coded delimiter used for Envision applications.


        If Me.IS_ReadOnly = Nothing OrElse Me.IS_ReadOnly = False Then

            If e.KeyChar = "|" OrElse e.KeyChar = "~" Then
                e.Handled = True
            End If
        Else
            ' In read-only mode every character is marked handled, so none reaches the text.
            e.Handled = True
        End If


        MyBase.OnKeyPress(e)
    End Sub

    ''' <summary>
    ''' set disabled comboboxes to show the disabled backcolor 
    ''' the combobox's default behavior is to set the backcolor to white and grey out the box during disabled mode
    ''' this leads to confusing the user when he/she only sees a white box in disable mode and wonders what it is.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        If Me.Enabled Then
            MyBase.BackColor = Color.White
        Else
            MyBase.BackColor = Color.LightGray
        End If
        MyBase.OnEnabledChanged(e)
    End Sub
End Class
