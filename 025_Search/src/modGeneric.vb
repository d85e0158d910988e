' Shared helpers for search forms. The control helpers fill, clear and enable Windows Forms
' controls by comparing each control's runtime type name with constants. They map a control to a
' record field by dropping the first three characters of the control's name. ShowDockableMsgPnl
' docks a panel through a Crownwood Magic DockingManager. It first calls
' ReadColorSettingsInGlobalVars, which loads the module-level color globals it paints with.
' ContractItem is a ListViewItem that carries contract fields as a row.
Imports System.Windows.Forms
Imports GUI
Imports System.Reflection
Imports Constants.General
Imports Crownwood.Magic.Docking
Imports Utilities

Module modGeneric

    ''' <summary>
    ''' Holds the WindowContent returned by the most recent ShowDockableMsgPnl call and is
    ''' overwritten on each call.
    ''' </summary>
    Dim wc As WindowContent

    ''' <summary>
    ''' The twelve color globals start at 0 (black) and change only when
    ''' ReadColorSettingsInGlobalVars reaches their assignment.
    ''' </summary>
    Public gintMajorGrade1R As Integer = 0
    Public gintMajorGrade1G As Integer = 0
    Public gintMajorGrade1B As Integer = 0

    Public gintMajorGrade2R As Integer = 0
    Public gintMajorGrade2G As Integer = 0
    Public gintMajorGrade2B As Integer = 0

    Public gintMinorR As Integer = 0
    Public gintMinorG As Integer = 0
    Public gintMinorB As Integer = 0

    Public gintFontR As Integer = 0
    Public gintFontG As Integer = 0
    Public gintFontB As Integer = 0

    ''' <summary>
    ''' Walks only the direct children, with no recursion into group boxes, and matches on exact
    ''' type-name strings, so subclasses are skipped. The field name is the control name minus its
    ''' first three characters; for example "txtSymbol" looks up "Symbol" in the given record and
    ''' name row. Any exception ends the loop and is logged, leaving later controls unfilled. The
    ''' Finally block always resets the form cursor to Default.
    ''' </summary>
    Public Sub FillConrolsWithValues(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection, ByVal pintRecordNumber As Integer, ByVal pintNameRow As Integer, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pobjForm As Form)
        Try
            For Each objControl As Control In pobjControls
                If objControl.GetType.ToString = TYPE_TEXT_BOX Then
                    ' Substring(3) throws for a control name shorter than three characters, and
                    ' the catch below then stops filling.
                    objControl.Text = pobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3), pintNameRow)
                End If
                If objControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                    ' This implicit narrowing cast works only because the type name was checked on
                    ' the line above.
                    Dim datetime As DateTimePicker = objControl
                    SetDateControlValue(datetime, pobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3), pintNameRow))
                    objControl = datetime
                End If
                If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                    Dim lobjCheck As CheckBox = objControl
                    SetCheckControlValue(lobjCheck, pobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3), pintNameRow))
                    objControl = lobjCheck
                End If
                ' This custom control is matched by its literal full type name rather than by a
                ' constant.
                If (objControl.GetType.ToString = "ExpiryDateControl.ExpiryDateControl") Then
                    Dim lobjExpiryDateControl As ExpiryDateControl.ExpiryDateControl = objControl
                    ' The raw field string is handed to the control unparsed.
                    lobjExpiryDateControl.ExpiryDate = pobjRecordHelper.getFieldByName(pintRecordNumber, objControl.Name.Substring(3), pintNameRow)
                End If
            Next
        Catch objException As Exception
            Infrastructure.Logger.WriteLog("Error in FillControlsWithValues" & objException.Message)
        Finally
            pobjForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the fill routine, this recurses into group boxes. Text boxes are emptied, check boxes
    ''' are unchecked, and date pickers are unchecked when they show a check box or otherwise set to
    ''' the current time. Combo boxes are left untouched, and exceptions are not caught here.
    ''' </summary>
    Public Sub ResetControls(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)
        For Each objControl As Control In pobjControls
            If objControl.GetType.ToString = TYPE_TEXT_BOX Then
                objControl.Text = ""
            End If
            If objControl.GetType.ToString = TYPE_DATE_TIME_PICKER Then
                If CType(objControl, System.Windows.Forms.DateTimePicker).ShowCheckBox = True Then
                    CType(objControl, System.Windows.Forms.DateTimePicker).Checked = False
                Else
                    CType(objControl, System.Windows.Forms.DateTimePicker).Value = Now
                End If
            End If

            If objControl.GetType.ToString = TYPE_CHECK_BOX Then
                CType(objControl, System.Windows.Forms.CheckBox).Checked = False
            End If

            If objControl.GetType.ToString = TYPE_GROUP_BOX Then
                ResetControls(objControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies only to direct children. Toggling a group box also changes the effective state of
    ''' the controls inside it, through normal Windows Forms parent behaviour. Combo boxes are
    ''' included here although the fill and reset routines ignore them.
    ''' </summary>
    Public Sub EnableDisableControls(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection, ByVal pblnEnable As Boolean)
        For Each objControl As Control In pobjControls
            If objControl.GetType.ToString = TYPE_TEXT_BOX _
           OrElse objControl.GetType.ToString = TYPE_DATE_TIME_PICKER _
           OrElse objControl.GetType.ToString = TYPE_COMBO_BOX _
           OrElse objControl.GetType.ToString = TYPE_GROUP_BOX _
           OrElse objControl.GetType.ToString = "ExpiryDateControl.ExpiryDateControl" _
           OrElse objControl.GetType.ToString = TYPE_CHECK_BOX Then
                objControl.Enabled = pblnEnable
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets Value only when the trimmed text parses as a date. Nothing, "   " or "abc" instead set
    ''' Checked = False, which is visible only when the picker shows its check box.
    ''' </summary>
    Public Sub SetDateControlValue(ByRef pdtpControl As DateTimePicker, ByVal pstrData As String)
        If pstrData IsNot Nothing AndAlso pstrData.Trim <> "" AndAlso IsDate(pstrData.Trim) Then
            pdtpControl.Value = CDate(pstrData)
        Else
            pdtpControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Only text that trims to exactly "1" checks the box; "0", "true", "Y", "" and Nothing all
    ''' leave it unchecked.
    ''' </summary>
    Public Sub SetCheckControlValue(ByRef pchkControl As CheckBox, ByVal pstrData As String)
        If pstrData IsNot Nothing Then
            If pstrData.Trim = "1" Then
                pchkControl.Checked = True
            Else
                pchkControl.Checked = False
            End If
        Else
            pchkControl.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the docking manager is Nothing. Colors are reloaded first so each call
    ''' uses the current theme. All errors are logged rather than raised. When no inner control is
    ''' supplied, the manager keeps its existing one, and the ForeColor line below depends on that
    ''' being set.
    ''' </summary>
    Public Sub ShowDockableMsgPnl(ByRef pobjContainerControl As ContainerControl, ByRef pobjControlOfInterest As cmpPanel, ByVal pstrTitle As String, ByVal dockstyle As Integer, ByRef pobjInnerControl As cmpPanel, ByRef pobjdockmanger As Crownwood.Magic.Docking.DockingManager)
        Try
            ReadColorSettingsInGlobalVars()
            If pobjdockmanger IsNot Nothing Then
                If pobjInnerControl IsNot Nothing Then
                    pobjdockmanger.InnerControl = pobjInnerControl
                End If
                Dim lobjContent As Crownwood.Magic.Docking.Content
                lobjContent = New Crownwood.Magic.Docking.Content(pobjdockmanger)
                lobjContent.Control = pobjControlOfInterest
                lobjContent.Title = pstrTitle
                lobjContent.FullTitle = pstrTitle
                lobjContent.CloseButton = False
                ' CType to Byte throws OverflowException for a theme value outside 0–255. For
                ' example, a minor red of 300 ends the call here, before the content is added to
                ' the manager.
                lobjContent.Control.BackColor = System.Drawing.Color.FromArgb(CType(gintMinorR, Byte), CType(gintMinorG, Byte), CType(gintMinorB, Byte))
                ' The docked and auto-hide sizes are 245×100, and the floating size is 245×450.
                lobjContent.AutoHideSize = New System.Drawing.Size(245, 100)
                lobjContent.DisplaySize = New System.Drawing.Size(245, 100)
                lobjContent.FloatingSize = New System.Drawing.Size(245, 450)
                lobjContent.Docked = True
                pobjdockmanger.Contents.Add(lobjContent)
                pobjdockmanger.BackColor = System.Drawing.Color.FromArgb(CType(gintMajorGrade1R, Byte), CType(gintMajorGrade1G, Byte), CType(gintMajorGrade1B, Byte))
                pobjdockmanger.InactiveTextColor = System.Drawing.Color.FromArgb(CType(gintFontR, Byte), CType(gintFontG, Byte), CType(gintFontB, Byte))
                pobjdockmanger.ActiveTextColor = System.Drawing.Color.FromArgb(CType(gintFontR, Byte), CType(gintFontG, Byte), CType(gintFontB, Byte))
                pobjdockmanger.Container.ForeColor = System.Drawing.Color.FromArgb(CType(gintFontR, Byte), CType(gintFontG, Byte), CType(gintFontB, Byte))
                pobjdockmanger.InnerControl.ForeColor = System.Drawing.Color.FromArgb(CType(gintFontR, Byte), CType(gintFontG, Byte), CType(gintFontB, Byte))

                ' The dockstyle integer chooses the dock state. The returned WindowContent is kept
                ' in wc, and the content is then placed into it.
                wc = pobjdockmanger.AddContentWithState(lobjContent, dockstyle)
                pobjdockmanger.AddContentToWindowContent(lobjContent, wc)

                ' Dock the content added by this call.
                lobjContent.Docked = True

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in ShowDockableMsgPnl : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The theme string is expected to hold nine pipe-separated numbers, in the order minor RGB,
    ''' major grade 1 RGB, major grade 2 RGB. The font string is expected to hold three. Each string
    ''' part is converted implicitly to Integer. A non-numeric part or too few parts throws and is
    ''' logged, and the globals assigned before the failure keep their new values. For example,
    ''' "10|20|30" sets the minor color and then fails at index 3.
    ''' </summary>
    Public Sub ReadColorSettingsInGlobalVars()
        Dim lobjThemeSetting As New Utilities.UtilityThemeSetting
        Try
            lobjThemeSetting.ReadSettings()
            Dim lstrSplitRGBValues() As String = lobjThemeSetting.StrThemeRGBs.Split("|"c)
            gintMinorR = lstrSplitRGBValues(0)
            gintMinorG = lstrSplitRGBValues(1)
            gintMinorB = lstrSplitRGBValues(2)
            gintMajorGrade1R = lstrSplitRGBValues(3)
            gintMajorGrade1G = lstrSplitRGBValues(4)
            gintMajorGrade1B = lstrSplitRGBValues(5)
            gintMajorGrade2R = lstrSplitRGBValues(6)
            gintMajorGrade2G = lstrSplitRGBValues(7)
            gintMajorGrade2B = lstrSplitRGBValues(8)

            ' The font colors are read only after all nine theme values have converted without
            ' error.
            Dim lstrSplitFontRGBValues() As String = lobjThemeSetting.StrThemeFontRGBs.Split("|"c)

            gintFontR = lstrSplitFontRGBValues(0)
            gintFontG = lstrSplitFontRGBValues(1)
            gintFontB = lstrSplitFontRGBValues(2)

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in ReadThemeSettingsInGlobalVars : " & ex.Message)
        Finally
            lobjThemeSetting = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The item's Text is Id, followed by six subitems in this order: Symbol, Instrument,
    ''' ExpiryDate, StrikePrice, OptionType, Token. The ListView's columns must follow that order.
    ''' Setting a property later changes only the stored field, not the displayed text.
    ''' </summary>
    Public Class ContractItem
        Inherits System.Windows.Forms.ListViewItem
        Private mstrId As String
        Private mstrSymbol As String
        Private mstrInstrument As String
        Private mstrExpiryDate As String
        Private mstrStrikePrice As String
        Private mstrOptionType As String
        Private mstrToken As String

        Public Property Id() As String
            Get
                Return mstrId
            End Get
            Set(ByVal value As String)
                mstrId = value
            End Set
        End Property
        Public Property Symbol() As String
            Get
                Return mstrSymbol
            End Get
            Set(ByVal value As String)
                mstrSymbol = value
            End Set
        End Property
        Public Property Instrument() As String
            Get
                Return mstrInstrument
            End Get
            Set(ByVal value As String)
                mstrInstrument = value
            End Set
        End Property
        Public Property ExpiryDate() As String
            Get
                Return mstrExpiryDate
            End Get
            Set(ByVal value As String)
                mstrExpiryDate = value
            End Set
        End Property
        Public Property StrikePrice() As String
            Get
                Return mstrStrikePrice
            End Get
            Set(ByVal value As String)
                mstrStrikePrice = value
            End Set
        End Property
        Public Property OptionType() As String
            Get
                Return mstrOptionType
            End Get
            Set(ByVal value As String)
                mstrOptionType = value
            End Set
        End Property
        Public Property Token() As String
            Get
                Return mstrToken
            End Get
            Set(ByVal value As String)
                mstrToken = value
            End Set
        End Property

        Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrToken As String)
            mstrId = pstrId
            mstrSymbol = pstrSymbol
            mstrInstrument = pstrInstrument
            mstrExpiryDate = pstrExpiryDate
            mstrStrikePrice = pstrStrikePrice
            mstrOptionType = pstrOptionType
            mstrToken = pstrToken
            Me.Text = pstrId
            Me.SubItems.Add(pstrSymbol)
            Me.SubItems.Add(pstrInstrument)
            Me.SubItems.Add(pstrExpiryDate)
            Me.SubItems.Add(pstrStrikePrice)
            Me.SubItems.Add(pstrOptionType)
            Me.SubItems.Add(pstrToken)
        End Sub
    End Class

End Module

''' <summary>Dock position (3) the contract and security forms give their search panel.</summary>
Public Enum FormDockManager
    epnlSearchCriteria = 3
End Enum

Public Enum EnumWindows
    SearchContractWindow = 3
End Enum
