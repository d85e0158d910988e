' Gives the application's forms a shared colour, font and icon theme read from the exe's
' appSettings, keeps each form's window bounds in a shared table keyed by upper-cased form Name,
' and hosts forms as tab pages of an MDI parent or owner window. The shared constructor loads the
' theme once per process. Each instance constructor then runs the designer code with the colour
' and font overrides open, and applies the theme through the base properties, so later assignments
' are dropped unless a Skip flag allows them. Per-form context menus are built on demand from the
' shared FormsHash table, and both menu clicks and their key combinations are passed by late-bound
' reflection calls to the MDI parent, owner, multi-form owner or ApplicationRoot. Load adds the
' form as a tab, and FormClosed removes the tab or saves the bounds.
Imports System.Configuration

Partial Public Class cmpForm

#Region "Declarations"
    ''' <summary>
    ''' Backs IS_MWLinked. When no SetMultiFrmOnwer is set, True makes Owner the target for tab
    ''' hosting, menu clicks and shortcuts, and OnResize keeps the form in Normal state.
    ''' </summary>
    Private showcntrlintab As Boolean = False
    ''' <summary>
    ''' Read once, in the Load handler: True creates the docking manager for this form, so setting
    ''' it after Load has no effect.
    ''' </summary>
    Private DockObjReq As Boolean = False
    ''' <summary>
    ''' For an MDI child, True makes Load ask the parent to add the form as a tab page, and False
    ''' turns a non-Sizable border into a sizable tool window. A form named frmMultiLegMW has this
    ''' replaced from Constants.gblnOpenInTab on each Load.
    ''' </summary>
    Private OpenInTab As Boolean = True
    Public dockmanger As Crownwood.Magic.Docking.DockingManager
    ''' <summary>
    ''' Checked by the shadowing WindowState setter, which maximizes the form before applying the
    ''' requested state.
    ''' </summary>
    Private ALWAYS_MAXIMIZED As Boolean
    ''' <summary>
    ''' True only while the designer's InitializeComponent runs in the constructor. The BackColor,
    ''' ForeColor and Font overrides pass values to the base form only in that window, or when a
    ''' Skip flag is set.
    ''' </summary>
    Private mblnInitializeComponent As Boolean
    Private mShowTotalOnStatusStrip As Boolean

    ''' <summary>
    ''' One controller for the whole process. OnLoad registers each form with it after the base Load
    ''' handlers have run.
    ''' </summary>
    Public Shared gobjToolTipController As New MyToolTip.MyToolTipController("BalloonToolTipDatabase", "BalloonToolTip")
    ''' <summary>
    ''' Last target of MyMenuOnClick, used when no MDI parent, linked owner or multi-form owner
    ''' applies. It is dereferenced inside a Try that only logs, so a Nothing value here just logs
    ''' the click.
    ''' </summary>
    Public Shared ApplicationRoot As System.Windows.Forms.Form
#End Region

#Region "New"

#Region "Variables"
    ''' <summary>
    ''' Last non-empty caption, kept by the Text setter and by HideTitleBarFunc(False) so that
    ''' HideTitleBarFunc(True) can restore it after the caption was blanked.
    ''' </summary>
    Private mstrMyText As String
    Private mblnIsMultiFormOwner As Boolean = False
    ''' <summary>
    ''' When set, menu clicks and shortcuts go to this form's MenuOnClick instead of the owner,
    ''' ShowTab skips the owner tab path, and HideTab does not save bounds.
    ''' </summary>
    Private mMultiFormOwnerChild As cmpForm = Nothing
    Private mIsSearchForm As Boolean = False
    Private lblnformshowProcessrequest As Boolean = False
    ''' <summary>
    ''' Set only after LoadContextMenu finds an entry for this form type. Until then, each read of
    ''' ContextMenuStrip tries to build the menu again.
    ''' </summary>
    Private mblnISContextMenuLoaded As Boolean
#End Region
#Region "Functions"
    ''' <summary>
    ''' Runs the full default construction first, so the theme is already applied when the form
    ''' joins the container.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()
        ' Opens the overrides so the designer's colour and font assignments reach the base form.
        ' The flag is closed again before the theme is applied.
        mblnInitializeComponent = True
        InitializeComponent()
        mblnInitializeComponent = False
        ' Runs after the designer code, so the theme colours, font and icon replace whatever the
        ' designer set.
        Me.CustomInitializeComponent()
    End Sub

#End Region
#End Region

#Region "ShowTotalOnStatusStrip Field/Property"
    Public Property ShowTotalOnStatusStrip() As Boolean
        Get
            Return mShowTotalOnStatusStrip
        End Get
        Set(ByVal value As Boolean)
            mShowTotalOnStatusStrip = value
        End Set
    End Property

#End Region

#Region "Form Level Methods : Colors/Text"

#Region "Colors Class Level Props/Methods"
    Private mblnSkipBackColorOverride As Boolean = False
    Private mblnSkipForeColorOverride As Boolean = False

#Region "Form Colors Management + load saved colors"
    Shared Sub New()
        ' Runs once, before the first instance or shared member is used. It copies the gintMinor
        ' values into the FormBackColor keys of the exe configuration, saves only the changed
        ' settings and refreshes appSettings, so the AppSettingsReader calls below read the new
        ' values.
        ReadColorSettingsInGlobalVars()

        Try
            Dim conf As System.Configuration.Configuration
            conf = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            conf.AppSettings.Settings("FormBackColorR").Value = gintMinorR
            conf.AppSettings.Settings("FormBackColorG").Value = gintMinorG
            conf.AppSettings.Settings("FormBackColorB").Value = gintMinorB
            conf.Save(System.Configuration.ConfigurationSaveMode.Modified)
            System.Configuration.ConfigurationManager.RefreshSection("appSettings")
        Catch ex As Exception
            ' A missing key makes Settings(key) return Nothing and the assignment throws. That
            ' error, or a save failure, ends up here, and the colours already in the file are read
            ' instead.
            Infrastructure.Logger.WriteLog("Error while Applying the Theme " & ex.Message)
        End Try

        ' Each loader swallows its own errors, so one bad setting leaves only its own shared value
        ' unset.
        LoadForeColor()
        LoadBackColor()
        LoadFontDetails()
        LoadTitleBarColor()
        LoadIconImage()
    End Sub
    ''' <summary>
    ''' Shared theme values filled by the loaders and applied to each new form by
    ''' InitializeCustomizedItems. A loader that fails leaves its value as it was, which on the
    ''' first load is the Color default or Nothing.
    ''' </summary>
    Shared mobjForeColor As Color
    Shared mobjBackColor As Color
    Shared mobjFont As Font
    Shared mobjTitleBarColor As Color
    Shared mobjImage As Image
    Shared mobjIcon As Icon
    ''' <summary>
    ''' Reads three components as strings and converts them with CInt, and the colour changes only
    ''' if all three end up at zero or more. A component whose read fails stays at -1: if G fails, R
    ''' may already hold 30 but the old colour is kept. Each component must also fit a Byte, 0 to
    ''' 255, for the conversion below.
    ''' </summary>
    Public Shared Sub LoadForeColor()
        Dim lintR As Integer = -1
        Dim lintG As Integer = -1
        Dim lintB As Integer = -1
        Dim lobjSettingsReader As New AppSettingsReader()
        Try
            lintR = -1
            lintG = -1
            lintB = -1

            lintR = CInt(lobjSettingsReader.GetValue("FormForeColorR", GetType(String)))
            lintG = CInt(lobjSettingsReader.GetValue("FormForeColorG", GetType(String)))
            lintB = CInt(lobjSettingsReader.GetValue("FormForeColorB", GetType(String)))

        Catch ex As Exception
        End Try

        If lintR >= 0 AndAlso lintG >= 0 AndAlso lintB >= 0 Then
            mobjForeColor = System.Drawing.Color.FromArgb(CType(lintR, Byte), CType(lintG, Byte), CType(lintB, Byte))
        End If

    End Sub
    ''' <summary>
    ''' Same rule as LoadForeColor with the FormBackColor keys. It is the only loader also called
    ''' per instance, so the back colour written by InitializeCustomizedItems reaches the form right
    ''' away.
    ''' </summary>
    Public Shared Sub LoadBackColor()
        Dim lintR As Integer = -1
        Dim lintG As Integer = -1
        Dim lintB As Integer = -1
        Dim lobjSettingsReader As New AppSettingsReader()
        Try

            lintR = CInt(lobjSettingsReader.GetValue("FormBackColorR", GetType(String)))
            lintG = CInt(lobjSettingsReader.GetValue("FormBackColorG", GetType(String)))
            lintB = CInt(lobjSettingsReader.GetValue("FormBackColorB", GetType(String)))


        Catch ex As Exception
        End Try

        If lintR >= 0 AndAlso lintG >= 0 AndAlso lintB >= 0 Then
            mobjBackColor = System.Drawing.Color.FromArgb(CType(lintR, Byte), CType(lintG, Byte), CType(lintB, Byte))
        End If
    End Sub
    ''' <summary>
    ''' Builds the font from the family, an integer point size and integer FontStyle flags (1 is
    ''' Bold, 3 is Bold plus Italic), in points with character set 0. A missing or non-numeric
    ''' setting throws inside the Try and leaves mobjFont unchanged.
    ''' </summary>
    Public Shared Sub LoadFontDetails()
        Dim lstrFontFamily As String
        Dim lintFontSize As Integer
        Dim lintFontStyle As Integer
        Dim lobjSettingsReader As New AppSettingsReader()
        Try
            lstrFontFamily = CStr(lobjSettingsReader.GetValue("FormFontFamily", GetType(String)))
            lintFontSize = CInt(lobjSettingsReader.GetValue("FormFontSize", GetType(String)))
            lintFontStyle = CInt(lobjSettingsReader.GetValue("FormFontStyle", GetType(String)))

            mobjFont = New Font(lstrFontFamily, CSng(lintFontSize), CType(lintFontStyle, System.Drawing.FontStyle), GraphicsUnit.Point, Byte.Parse("0"))

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as LoadForeColor with the FormTitleBarColor keys, filling mobjTitleBarColor.
    ''' </summary>
    Public Shared Sub LoadTitleBarColor()
        Dim lintR As Integer = -1
        Dim lintG As Integer = -1
        Dim lintB As Integer = -1
        Dim lobjSettingsReader As New AppSettingsReader()
        Try
            lintR = -1
            lintG = -1
            lintB = -1

            lintR = CInt(lobjSettingsReader.GetValue("FormTitleBarColorR", GetType(String)))
            lintG = CInt(lobjSettingsReader.GetValue("FormTitleBarColorG", GetType(String)))
            lintB = CInt(lobjSettingsReader.GetValue("FormTitleBarColorB", GetType(String)))

        Catch ex As Exception
        End Try

        If lintR >= 0 AndAlso lintG >= 0 AndAlso lintB >= 0 Then
            mobjTitleBarColor = System.Drawing.Color.FromArgb(CType(lintR, Byte), CType(lintG, Byte), CType(lintB, Byte))
        End If

    End Sub
    ''' <summary>
    ''' Assignments are ignored, including any from designer code. The icon is set once per
    ''' instance, from the shared mobjIcon through MyBase.Icon in CustomInitializeComponent.
    ''' </summary>
    Public Shadows Property Icon() As System.Drawing.Icon
        Get
            Return MyBase.Icon
        End Get
        Set(ByVal value As System.Drawing.Icon)
        End Set
    End Property
    ''' <summary>
    ''' Relative file names resolve against the process's current directory. Both loads share one
    ''' Try, so if the icon file fails the image is not loaded either.
    ''' </summary>
    Private Shared Sub LoadIconImage()
        Try
            mobjIcon = New Icon("MyApp.ico")
            mobjImage = Image.FromFile("MyApp.gif")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A new value reaches only forms built afterwards, because each form copies mobjIcon into its
    ''' base icon once.
    ''' </summary>
    Public Shared Property MyIcon() As Icon
        Get
            Return mobjIcon
        End Get
        Set(ByVal value As Icon)
            mobjIcon = value
        End Set
    End Property

#Region "Form Show BackColor"
    ''' <summary>
    ''' Read by every new form: True applies the themed back colour, False the system Control
    ''' colour. Changing it does not repaint forms already built.
    ''' </summary>
    Private Shared mblnShowFormBackColor As Boolean = True
    ''' <summary>
    ''' if True show BackColor else system default
    ''' </summary>
    Public Shared Property ShowFormBackColor() As Boolean
        Get
            Return mblnShowFormBackColor
        End Get
        Set(ByVal value As Boolean)
            mblnShowFormBackColor = value
        End Set
    End Property
#End Region

#End Region

#Region "Form Properties"
    Public Property is_SearchForm() As Boolean
        Get
            Return mIsSearchForm
        End Get
        Set(ByVal value As Boolean)
            mIsSearchForm = value
        End Set
    End Property

    Public Property Is_MultiFormOwner() As Boolean
        Get
            Return mblnIsMultiFormOwner
        End Get
        Set(ByVal value As Boolean)
            mblnIsMultiFormOwner = value
        End Set
    End Property

    Public Property SetMultiFrmOnwer() As cmpForm
        Get
            Return mMultiFormOwnerChild
        End Get
        Set(ByVal value As cmpForm)
            mMultiFormOwnerChild = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the tab page hosting this form. HideTab disposes the page and sets this back to
    ''' Nothing.
    ''' </summary>
    Public Property TabPags() As cmpTabPage
        Get
            Return tabPag
        End Get
        Set(ByVal value As cmpTabPage)
            tabPag = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only here. HideTab reads the value back through the public tabCtrl field, to hide the
    ''' control when it is empty and to reselect a page.
    ''' </summary>
    Public WriteOnly Property TabCtrls() As cmpTabControl
        Set(ByVal value As cmpTabControl)
            tabCtrl = value
        End Set
    End Property

    Public Property IS_MWLinked() As Boolean
        Get
            Return showcntrlintab
        End Get
        Set(ByVal value As Boolean)
            showcntrlintab = value
        End Set
    End Property

    Public Property IS_DockObjReq() As Boolean
        Get
            Return DockObjReq
        End Get
        Set(ByVal value As Boolean)
            DockObjReq = value
        End Set
    End Property

    Public Property IS_OpenInTab() As Boolean
        Get
            Return OpenInTab
        End Get
        Set(ByVal value As Boolean)
            OpenInTab = value
        End Set
    End Property

    Public Property IS_ALWAYS_MAXIMIZED() As Boolean
        Get
            Return ALWAYS_MAXIMIZED
        End Get
        Set(ByVal value As Boolean)
            ALWAYS_MAXIMIZED = value
        End Set
    End Property
#End Region

#Region "BackColor Props"
    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            ' Outside InitializeComponent the value is dropped unless SkipBackColorOverride is
            ' True. The base setter raises the changed event when the stored colour differs.
            If mblnInitializeComponent OrElse mblnSkipBackColorOverride Then
                MyBase.BackColor = value
            End If

        End Set
    End Property

    Public Property SkipBackColorOverride() As Boolean
        Get
            Return Me.mblnSkipBackColorOverride
        End Get
        Set(ByVal value As Boolean)
            Me.mblnSkipBackColorOverride = value
        End Set
    End Property

#End Region

#Region "ForeColor Props"
    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            ' Same gate as BackColor, with SkipForeColorOverride. The theme colour goes through
            ' MyBase.ForeColor and bypasses this gate.
            If mblnInitializeComponent OrElse mblnSkipForeColorOverride Then
                MyBase.ForeColor = value
            End If
        End Set
    End Property

    Public Property SkipForeColorOverride() As Boolean
        Get
            Return Me.mblnSkipForeColorOverride
        End Get
        Set(ByVal value As Boolean)
            Me.mblnSkipForeColorOverride = value
        End Set
    End Property
#End Region

#Region "Font"
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            ' There is no skip flag, so after construction an assignment through this form type is
            ' always ignored. InitializeCustomizedItems sets MyBase.Font directly.
            If mblnInitializeComponent Then
                MyBase.Font = value
            End If
        End Set
    End Property
#End Region

#Region "CustomInitializeComponent"
    Private Sub CustomInitializeComponent()
        Me.InitializeCustomizedItems()
        ' ControlBox must be True here, because the Text setter ignores every assignment while the
        ' control box is off.
        Me.ControlBox = True
        MyBase.Icon = mobjIcon
    End Sub
    Private Sub InitializeCustomizedItems()

        ' Same config write as the shared constructor: if writing fails, the error is logged
        ' and the colours already in the config are used. Only the
        ' back colour is reloaded per form. Fore colour and font keep the values read when the
        ' type was loaded.
        Try
            ReadColorSettingsInGlobalVars()
            Dim conf As System.Configuration.Configuration
            conf = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            conf.AppSettings.Settings("FormBackColorR").Value = gintMinorR
            conf.AppSettings.Settings("FormBackColorG").Value = gintMinorG
            conf.AppSettings.Settings("FormBackColorB").Value = gintMinorB
            conf.Save(System.Configuration.ConfigurationSaveMode.Modified)
            System.Configuration.ConfigurationManager.RefreshSection("appSettings")
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while Applying the Theme " & ex.Message)
        End Try

        LoadBackColor()
        ' For example, settings of 240, 240, 220 give that back colour when ShowFormBackColor is
        ' True. With it False, the system Control colour is used and the settings are only read.
        If mblnShowFormBackColor Then
            MyBase.BackColor = mobjBackColor
        Else
            MyBase.BackColor = System.Drawing.SystemColors.Control
        End If
        ' Assigned through MyBase to pass the override gates, whose flag is already False at this
        ' point.
        MyBase.ForeColor = mobjForeColor
        MyBase.Font = mobjFont
    End Sub
#End Region

#Region "Text"
    Public Overrides Property [Text]() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' With the control box off (see HideTitleBarFunc), captions set through Text are
            ' dropped, while MyText still sets them.
            If Me.ControlBox = False Then Return
            ' An empty value blanks the caption but keeps mstrMyText, so the last non-empty
            ' caption can still be restored.
            If (value <> "") Then
                mstrMyText = value
                MyBase.Text = value
            Else
                MyBase.Text = ""
            End If

        End Set
    End Property
    ''' <summary>
    ''' Sets both the remembered and the shown caption with no ControlBox check. An empty value also
    ''' clears the remembered caption.
    ''' </summary>
    Public Property MyText() As String
        Get
            Return mstrMyText
        End Get
        Set(ByVal value As String)
            mstrMyText = value
            MyBase.Text = value
        End Set
    End Property

#End Region

#Region "To String Function"
    ''' <summary>
    ''' Form.ToString gives the type name, a comma and the caption, for example "App.frmOrders,
    ''' Text: Orders". Splitting on Chr(44) and trimming the first part gives "App.frmOrders", so
    ''' lists show the type without the caption.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            Dim lStr As String = MyBase.ToString

            Dim lStrArr() As String = lStr.Split(Chr(44))
            Return lStrArr(0).Trim()

        Catch ex As Exception
            Return MyBase.ToString()
        End Try
    End Function

#End Region

#End Region

#End Region

#Region "Increasing The Form Size When Control Box is Hidden"

    ''' <summary>
    ''' The parameter becomes ControlBox directly. False saves and blanks the caption and adds 20 to
    ''' Height (400 becomes 420), and True restores the saved caption and takes 20 off. Two False
    ''' calls in a row save the already blank caption and add 40 in all.
    ''' </summary>
    Public Sub HideTitleBarFunc(ByVal pblnHideTitleBar As Boolean)
        Me.ControlBox = pblnHideTitleBar
        If pblnHideTitleBar = False Then
            mstrMyText = MyBase.Text
            MyBase.Text = ""
            Me.Height = Me.Height + 20
        Else
            MyBase.Text = mstrMyText
            Me.Height = Me.Height - 20
        End If
    End Sub

#End Region

#Region "Log Error to File"
    ''' <summary>
    ''' Appends to ApiError.txt in the startup folder, creating the file if absent: a line of
    ''' asterisks, then the message. Returns True when both writes succeed and False if opening or
    ''' writing throws, and Finally flushes and closes the writer either way.
    ''' </summary>
    Private Shared Function LogErrorInApi(ByVal pstrError As String) As Boolean
        Dim mobjStreamWriter As System.IO.StreamWriter = Nothing
        Try
            mobjStreamWriter = New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\ApiError.txt", True)
            mobjStreamWriter.WriteLine("**************************************************************************")
            mobjStreamWriter.WriteLine(pstrError)
            Return True
        Catch ex As Exception
            Return False
        Finally
            If mobjStreamWriter IsNot Nothing Then
                mobjStreamWriter.Flush()
                mobjStreamWriter.Close()
            End If
        End Try
    End Function
#End Region

#Region "If Maximized With in Mdi when State Minimized and hen set to Maximized (MDI State)"
    'ALWAYS MAXIMIZED PROPERTY
    Shadows Property WindowState() As System.Windows.Forms.FormWindowState
        Get
            Return MyBase.WindowState

        End Get
        Set(ByVal Value As System.Windows.Forms.FormWindowState)

            ' Shadows rather than Overrides, so only calls through a cmpForm reference reach this
            ' setter, including ShowTab and OnResize in this class. With ALWAYS_MAXIMIZED the form
            ' is maximized first, then the requested value is applied over it.
            If ALWAYS_MAXIMIZED Then
                If MyBase.WindowState <> Windows.Forms.FormWindowState.Maximized Then
                    MyBase.WindowState = Windows.Forms.FormWindowState.Maximized
                End If
            End If
            MyBase.WindowState = Value
            ' Minimizing calls SetFormDetails. A new form name gets its current bounds stored,
            ' while a known name keeps its entry, and because the state is no longer Normal the
            ' form's bounds are left alone.
            If Value = Windows.Forms.FormWindowState.Minimized Then
                SetFormDetails()

            End If

        End Set
    End Property
    ''' <summary>
    ''' Restores or first records this form's bounds in the shared FormDetails table, keyed by the
    ''' trimmed, upper-cased Name, so frmOrders and FRMORDERS share one entry. It does nothing
    ''' unless FormDetails.SaveWindowsLocationAndSize is True, and errors are only logged.
    ''' </summary>
    Public Sub SetFormDetails()
        Try

            If FormDetails.SaveWindowsLocationAndSize Then
                Dim objWinDetails As WindowLocationAndSize
                Dim pstrFormName As String
                pstrFormName = UCase(Me.Name.Trim)
                If FormDetails.WindowsLocationAndSize Is Nothing Then
                    ' Make the dictionary object
                    FormDetails.WindowsLocationAndSize = New Hashtable()
                End If

                'Take objwindetails from dictionary if not taken already for current form 
                'Assign this to currentform
                '           Check if value is present already
                '           If Present Then Take object
                '           Set Current form start position to none so that it wont be opened top left corner
                '           Set Current form size to size taken from dictionary for the current form name
                If FormDetails.WindowsLocationAndSize.ContainsKey(pstrFormName) Then
                    ' Manual start position stops Windows Forms from placing the form itself on
                    ' first show, so the stored Location holds.
                    Me.StartPosition = FormStartPosition.Manual
                    objWinDetails = DirectCast(FormDetails.WindowsLocationAndSize.Item(pstrFormName), WindowLocationAndSize)

                    'it should retain the stored values
                    If Me.WindowState = FormWindowState.Normal Then
                        ' Only a Normal window takes the stored bounds. A maximized or minimized
                        ' form keeps its own.
                        Me.Location = objWinDetails.Location
                        Me.Size = objWinDetails.Size
                        ' Marks that bounds were applied or recorded. OnVisibleChanged saves on
                        ' hide only when this is True.
                        Me.SizeNPositionSet = True
                    End If
                Else
                    Try
                        ' First time this name is seen: the current bounds become the stored
                        ' entry, and later forms with the same Name reuse them.
                        FormDetails.WindowsLocationAndSize.Add(pstrFormName, New WindowLocationAndSize(pstrFormName, Me.Location.X, Me.Location.Y, Me.Width, Me.Height))
                        Me.SizeNPositionSet = True
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error in Adding Form Details : " & ex.Message)
                    End Try
                End If

            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in SetFormDetails from in CMPForm ")

        End Try
    End Sub
    ''' <summary>
    ''' Writes the current bounds back into the shared table on hide or close. A minimized form
    ''' leaves its entry as it was, so the stored rectangle is never a minimized one.
    ''' </summary>
    Private Sub SaveFormDetails()
        'Location and size save after window is closed 
        If FormDetails.SaveWindowsLocationAndSize Then
            Dim objwindetails As WindowLocationAndSize
            Dim pstrFormName As String
            pstrFormName = UCase(Me.Name)
            If FormDetails.WindowsLocationAndSize Is Nothing Then
                ' Make the dictionary object
                FormDetails.WindowsLocationAndSize = New Hashtable()
            End If

            If FormDetails.WindowsLocationAndSize.ContainsKey(pstrFormName) Then
                objwindetails = CType(FormDetails.WindowsLocationAndSize.Item(pstrFormName), WindowLocationAndSize)
                If Me.WindowState <> FormWindowState.Minimized Then  'Don't Change if Minimized
                    objwindetails.Location = Me.Location
                    objwindetails.Size = Me.Size
                    objwindetails.StateChanged = True
                End If
            Else
                Try
                    FormDetails.WindowsLocationAndSize.Add(pstrFormName, New WindowLocationAndSize(pstrFormName, Me.Location.X, Me.Location.Y, Me.Width, Me.Height))
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in Adding Window deails : " & ex.Message)
                End Try
            End If
        End If
    End Sub
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        ' A dialog ended by Hide (the searches) ends its ShowDialog as a close does: Mono enables the
        ' forms that the dialog disabled only on that way out.
        If Not Me.Visible AndAlso Me.Modal AndAlso Me.DialogResult = DialogResult.None Then Me.DialogResult = DialogResult.Cancel
        ' With AllowWinStateSave False (the default) nothing is saved or restored.
        If Me.mblnAllowWinStateSave = False Then
            MyBase.OnVisibleChanged(e)
            Exit Sub
        End If
        ' Hiding saves only if bounds were applied or recorded earlier for this instance. Showing
        ' restores the bounds, and with saving turned off a shown form is centred on screen.
        If FormDetails.SaveWindowsLocationAndSize AndAlso Not Me.Visible AndAlso Me.SizeNPositionSet Then
            SaveFormDetails()

        ElseIf FormDetails.SaveWindowsLocationAndSize AndAlso Me.Visible Then
            SetFormDetails()
        ElseIf Me.Visible Then
            Me.StartPosition = FormStartPosition.CenterScreen
        End If
        MyBase.OnVisibleChanged(e)
    End Sub
#End Region

#Region "Control Context Menu Based on FormName and Foreign key"
    Private Const HTCAPTION As Short = 2
    Private Const WM_NCLBUTTONDOWN As Short = 161
    ''' <summary>
    ''' Shared table keyed by form type name, case kept. Each value is a Hashtable from shortcut key
    ''' code text to action objects that are read late-bound for Actionid, FunctionName and Name.
    ''' </summary>
    Private Shared mobjFormsHash As Hashtable
    ''' <summary>
    ''' Shared two-level table: upper-case form name to a Hashtable of upper-case column name to
    ''' value, read by GetValue.
    ''' </summary>
    Private Shared mobjFormColumnHash As Hashtable
    ''' <summary>
    ''' Key waiting for ProcessShortCut, reset to None after each dispatch.
    ''' </summary>
    Private CurrentShortKey As Keys = Keys.None
#Region "Shortkey Management"
    Private Declare Function GetInputState Lib "user32" () As Long

#End Region
    Private mblnSizeNPositionSet As Boolean

    Private mblnAllowWinStateSave As Boolean = False
    Private Declare Function ReleaseCapture Lib "user32" () As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer
    Private Declare Function LockWindowUpdate Lib "User32" (ByVal hWnd As IntPtr) As Long
    Public Shared Property FormsHash() As Hashtable
        Get
            Return mobjFormsHash
        End Get
        Set(ByVal value As Hashtable)
            mobjFormsHash = value
        End Set
    End Property
    Public Shared Property FormColumnHash() As Hashtable
        Get
            Return mobjFormColumnHash
        End Get
        Set(ByVal value As Hashtable)
            mobjFormColumnHash = value
        End Set
    End Property
    ''' <summary>
    ''' Builds this form's context menu from its FormsHash entry. An empty table or a missing entry
    ''' leaves the current menu in place and the loaded flag False. An entry keyed by the text of
    ''' CInt(Keys.Control Or Keys.R) gives an item whose Tag is that Keys value, with
    ''' KeysConverter's text Ctrl+R shown beside it.
    ''' </summary>
    Public Sub LoadContextMenu()
        If mobjFormsHash Is Nothing OrElse mobjFormsHash.Count <= 0 Then Exit Sub
        Try
            Dim lobjHash As Hashtable
            lobjHash = DirectCast(mobjFormsHash.Item(Me.GetType.Name), Hashtable)

            If Not lobjHash Is Nothing Then
                Dim lobjActions As ActionMaster
                Dim lobjHashEnumerator As IDictionaryEnumerator
                Dim lKeyData As String
                Dim lobjContextMenu As Vs2010Renderers.Controls.Vs2010ContextMenu
                lobjContextMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu()

                lobjHashEnumerator = lobjHash.GetEnumerator
                While lobjHashEnumerator.MoveNext
                    lobjActions = New ActionMaster
                    ' Late-bound reads: every value must expose Actionid, FunctionName and Name.
                    ' Otherwise the loop stops in the outer Catch, and no menu is assigned.
                    lobjActions.ActionID = lobjHashEnumerator.Value.Actionid
                    lobjActions.FunctionName = lobjHashEnumerator.Value.FunctionName
                    lobjActions.Name = lobjHashEnumerator.Value.Name
                    lKeyData = lobjHashEnumerator.Key

                    If lobjContextMenu Is Nothing Then
                        lobjContextMenu = New Vs2010Renderers.Controls.Vs2010ContextMenu
                    End If
                    Try
                        ' A key text that CInt cannot convert, or any other error while building
                        ' the item, is logged by the inner Catch, and only that item is left out.
                        Dim lobjCMenuitem As ToolStripMenuItem = New ToolStripMenuItem(lobjActions.Name, Nothing, AddressOf MyMenuOnClick, CType(CInt(lKeyData), Keys))
                        ' Mono's constructor drops the keys, and Mono's real keys act in every screen of
                        ' the main window: the item only shows them and keeps them in its Tag, by which
                        ' ProcessCmdKey runs it in this form alone.
                        lobjCMenuitem.Tag = CType(CInt(lKeyData), Keys)
                        lobjCMenuitem.ShortcutKeyDisplayString = New KeysConverter().ConvertToString(lobjCMenuitem.Tag)
                        lobjContextMenu.Items.Add(lobjCMenuitem)
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Context menu Error  " & lobjActions.Name & " .  KeyData is " & lKeyData & ". Exception = >" & ex.Message)
                    End Try
                    lKeyData = String.Empty
                End While
                ' Replaces any menu set before, through MyBase so the lazy getter is not entered
                ' again.
                MyBase.ContextMenuStrip = lobjContextMenu
                lobjHash = Nothing
                lobjHashEnumerator = Nothing
                mblnISContextMenuLoaded = True
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in cmpForm:OnLoad : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends CurrentShortKey along the same chain as MyMenuOnClick, with two differences: the MDI
    ''' parent's CallKeyMappedFunction gets only the key, and there is no ApplicationRoot fallback,
    ''' so when no target applies the key is just cleared.
    ''' </summary>
    Private Sub ProcessShortCut()
        If CurrentShortKey <> Keys.None Then
            If Not Me.MdiParent Is Nothing Then
                Try
                    MdiParent.GetType.InvokeMember("CallKeyMappedFunction", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, MdiParent, New Object() {New KeyEventArgs(CurrentShortKey)})
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in ProcessShortCut : " & ex.Message)
                End Try
            ElseIf Me.IS_MWLinked AndAlso Me.SetMultiFrmOnwer Is Nothing Then
                Try
                    Owner.GetType.InvokeMember("CallKeyMappedFunction", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, Owner, New Object() {New KeyEventArgs(CurrentShortKey), Me})
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in ProcessShortCut : " & ex.Message)
                End Try
            ElseIf (Not Me.SetMultiFrmOnwer Is Nothing) Then
                ' This call is outside any Try, so a MenuOnClick that is missing or throws reaches
                ' the caller, and CurrentShortKey is not cleared.
                SetMultiFrmOnwer.GetType.InvokeMember("MenuOnClick", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, SetMultiFrmOnwer, New Object() {New KeyEventArgs(CurrentShortKey), Me})

            End If
            CurrentShortKey = Keys.None
        End If
    End Sub
    ''' <summary>
    ''' The click is passed on by a late-bound call, in this order. With an MDI parent, its
    ''' CallKeyMappedFunction gets the key and this form (a late-bound call fills in no optional
    ''' parameter). A linked form with no SetMultiFrmOnwer calls the Owner's
    ''' CallKeyMappedFunction with the key and this form. Otherwise
    ''' SetMultiFrmOnwer's MenuOnClick is called, and failing all of these, ApplicationRoot.
    ''' DeclaredOnly means the target method must be declared on the target's own runtime type,
    ''' not inherited.
    ''' </summary>
    Private Sub MyMenuOnClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not Me.MdiParent Is Nothing Then
            ' Only this branch checks sender. The others cast it directly, so every sender must be
            ' a ToolStripMenuItem whose Tag holds a Keys value.
            If Not sender Is Nothing Then
                Try
                    MdiParent.GetType.InvokeMember("CallKeyMappedFunction", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, MdiParent, New Object() {New KeyEventArgs(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Tag), Me})
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in MyMenuOnClick : " & ex.Message)
                End Try
            End If
        ElseIf Me.IS_MWLinked AndAlso Me.SetMultiFrmOnwer Is Nothing AndAlso Not Owner Is Nothing Then
            Try
                Owner.GetType.InvokeMember("CallKeyMappedFunction", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, Owner, New Object() {New KeyEventArgs(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Tag), Me})
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in MyMenuOnClick : " & ex.Message)
            End Try
        ElseIf Not Me.SetMultiFrmOnwer Is Nothing Then
            SetMultiFrmOnwer.GetType.InvokeMember("MenuOnClick", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, SetMultiFrmOnwer, New Object() {New KeyEventArgs(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Tag), Me})
        Else
            Try
                ApplicationRoot.GetType.InvokeMember("CallKeyMappedFunction", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly, Nothing, ApplicationRoot, New Object() {New KeyEventArgs(DirectCast(sender, System.Windows.Forms.ToolStripMenuItem).Tag), Me})
            Catch ex As Exception
                Infrastructure.Logger.WriteLog("Error in MyMenuOnClick : " & ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' As a form's right-click menu takes its items' keys in Windows Forms: a key that the menu of
    ''' the focused control, or of a parent of it in this form, shows runs that item before KeyDown
    ''' (a list that opened its menu holds the form's items merged into its own).
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' FromChildHandle maps the window that got the key to its control, which may be nested
        ' deep inside this form. Reading the form's own ContextMenuStrip goes through the lazy
        ' getter, so the first key press can build the menu.
        Dim lobjControl As Control = Control.FromChildHandle(msg.HWnd)
        Do While lobjControl IsNot Nothing
            If lobjControl.ContextMenuStrip IsNot Nothing Then
                For Each lobjItem As ToolStripMenuItem In lobjControl.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)()
                    ' keyData includes modifiers, so the Tag must match exactly: Keys.Control Or
                    ' Keys.R matches Ctrl+R but not Ctrl+Shift+R. A disabled item is skipped, and
                    ' a later item with the same keys can still match.
                    If TypeOf lobjItem.Tag Is Keys AndAlso CType(lobjItem.Tag, Keys) = keyData AndAlso lobjItem.Enabled Then
                        lobjItem.PerformClick()
                        Return True
                    End If
                Next
            End If
            ' The walk stops at this form, so menus on the MDI parent or owner are not searched.
            If lobjControl Is Me Then Exit Do
            lobjControl = lobjControl.Parent
        Loop
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' The form key is this form's type name upper-cased, or the given name upper-cased, and the
    ''' column key is trimmed and upper-cased. GetValue(" acct ") on frmOrders reads
    ''' FormColumnHash("FRMORDERS")("ACCT"). Returns Nothing for a blank column or a missing table,
    ''' form or column.
    ''' </summary>
    Public Function GetValue(ByVal pstrCommonColumnName As String, Optional ByVal pstrFormName As String = "") As Object
        GetValue = Nothing
        Try
            If Not pstrCommonColumnName Is Nothing AndAlso pstrCommonColumnName.Trim.Length > 0 Then
                If mobjFormColumnHash Is Nothing Then Exit Function
                Dim lobjHash As Hashtable
                If pstrFormName = "" Then
                    lobjHash = DirectCast(mobjFormColumnHash.Item(Me.GetType.Name.ToUpper), System.Collections.Hashtable)
                Else
                    lobjHash = DirectCast(mobjFormColumnHash.Item(UCase(pstrFormName)), System.Collections.Hashtable)
                End If
                If Not lobjHash Is Nothing Then
                    GetValue = lobjHash.Item(pstrCommonColumnName.Trim.ToUpper)
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in GetValue : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Depth-first search, in collection order, for the first control whose type is exactly
    ''' ListView. GetType Is compares exact types, so controls derived from ListView do not match.
    ''' </summary>
    Public Function GetListView(ByVal pobjControls As Control.ControlCollection) As ListView
        Try
            For Each lobjcontrol As Control In pobjControls
                If lobjcontrol.GetType Is GetType(ListView) Then
                    Return DirectCast(lobjcontrol, ListView)
                ElseIf lobjcontrol.Controls IsNot Nothing AndAlso lobjcontrol.Controls.Count > 0 Then
                    Dim lobjFoundListView As ListView = GetListView(lobjcontrol.Controls)
                    If lobjFoundListView IsNot Nothing Then Return lobjFoundListView
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the named column's text for the single item in play. In checkbox mode, exactly one
    ''' checked item is tried first, then exactly one selected item, and headers are compared
    ''' trimmed and case-insensitively. With columns Code and Name and one selected row A1, Alpha,
    ''' asking for " name " gives "Alpha". Nothing comes back for zero or several items, an unknown
    ''' header, or too few subitems.
    ''' </summary>
    Public Function GetSelectedValue(ByVal pstrColumnHeader As String, ByRef lobjListView As ListView) As String
        Try
            If Not pstrColumnHeader Is Nothing Then
                If lobjListView.CheckBoxes AndAlso lobjListView.CheckedItems.Count = 1 Then
                    For Each lobjColumnHeader As ColumnHeader In lobjListView.Columns
                        If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                            Return lobjListView.CheckedItems(0).SubItems(lobjColumnHeader.Index).Text
                        End If
                    Next
                End If
                If lobjListView.SelectedItems.Count = 1 Then
                    For Each lobjColumnHeader As ColumnHeader In lobjListView.Columns
                        If lobjColumnHeader.Text.Trim.ToUpper = pstrColumnHeader.Trim.ToUpper Then
                            Return lobjListView.SelectedItems(0).SubItems(lobjColumnHeader.Index).Text
                        End If
                    Next
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "SavingFormDetails"

    Public Property SizeNPositionSet() As Boolean
        Get
            Return Me.mblnSizeNPositionSet
        End Get
        Set(ByVal value As Boolean)
            Me.mblnSizeNPositionSet = value
        End Set
    End Property


    ''' <summary>
    ''' Must be True before the form becomes visible for its bounds to be restored or saved.
    ''' </summary>
    Public Property AllowWinStateSave() As Boolean
        Get
            Return mblnAllowWinStateSave
        End Get
        Set(ByVal Value As Boolean)
            mblnAllowWinStateSave = Value
        End Set
    End Property
#End Region
#Region "ContextMenuStrip when forms are loaded"
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            ' The first read builds the menu, and reads keep retrying until LoadContextMenu finds
            ' this form's entry.
            If Not mblnISContextMenuLoaded Then LoadContextMenu()
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            ' Setting a menu does not mark it loaded, so a later read may still replace it with
            ' the FormsHash menu.
            MyBase.ContextMenuStrip = value
        End Set
    End Property
#End Region

#Region "OurMethods"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Base OnLoad raises Load first, so cmpForm_Load, with its tab hosting and docking, has
        ' run before the tool tip is attached.
        MyBase.OnLoad(e)
        gobjToolTipController.SetBalloonToolTip(Me)
    End Sub
    Private Sub cmpForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Handled on FormClosed rather than Closing, so a cancelled close leaves the tab in place.
        Call HideTab()
    End Sub

    Private Sub cmpForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call ShowTab()
            If DockObjReq = True Then SetDockDetails()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in cmpForm_Load ." & ex.Message)
        End Try
    End Sub

    Private Sub SetDockDetails()
        ' The manager is created for this form in IDE style, and OnContextMenu is wired to its
        ' ContextMenu event.
        dockmanger = New Crownwood.Magic.Docking.DockingManager(Me, Crownwood.Magic.Common.VisualStyle.IDE)
        RemoveHandler Me.dockmanger.ContextMenu, New Crownwood.Magic.Docking.DockingManager.ContextMenuHandler(AddressOf Me.OnContextMenu)
        AddHandler Me.dockmanger.ContextMenu, New Crownwood.Magic.Docking.DockingManager.ContextMenuHandler(AddressOf Me.OnContextMenu)
    End Sub

    Public Sub OnContextMenu(ByVal pm As Crownwood.Magic.Menus.PopupMenu, ByVal cea As System.ComponentModel.CancelEventArgs)
        ' Cancelling stops the docking manager's own popup menu from showing.
        cea.Cancel = True
    End Sub
    Private Sub cmpForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub
    ''' <summary>
    ''' An MDI child is set to Normal and not topmost, then added as a tab through the parent's
    ''' AddTabPage(form, False) when OpenInTab is True. A linked form without a multi-form owner
    ''' goes the same way through its Owner, with a sizable tool window border. Other forms only
    ''' have a non-Sizable border made a sizable tool window, and errors are logged or dropped.
    ''' </summary>
    Private Sub ShowTab()
        Try
            If Not MdiParent Is Nothing Then
                ' Goes through the shadowing WindowState setter, so ALWAYS_MAXIMIZED still
                ' maximizes first. Normal does not call SetFormDetails.
                WindowState = FormWindowState.Normal
                TopMost = False

                Dim lobjParamArr() As Object = {Me, False}
                ' These flags reach a public or non-public method declared on the target's own
                ' runtime type.
                Dim GenFlag As Integer = Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly
                If (Me.Name = "frmMultiLegMW") Then 'assigned Global one time after then it used to override 
                    OpenInTab = Constants.gblnOpenInTab
                End If
                If OpenInTab = True Then
                    If Not MdiParent Is Nothing Then
                        MdiParent.GetType.InvokeMember("AddTabPage", CType(GenFlag, Reflection.BindingFlags), Nothing, MdiParent, lobjParamArr)
                    End If
                Else
                    If FormBorderStyle <> Windows.Forms.FormBorderStyle.Sizable Then
                        ' The boxes are turned off before the border changes, so a form shown
                        ' outside tabs cannot be maximized or minimized from its caption.
                        MaximizeBox = False
                        MinimizeBox = False
                        FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                    End If
                End If
            ElseIf IS_MWLinked AndAlso SetMultiFrmOnwer Is Nothing Then
                Try
                    WindowState = FormWindowState.Normal
                    FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                    TopMost = False

                    Dim lobjParamArr() As Object = {Me, False}
                    Dim GenFlag As Integer = Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.DeclaredOnly
                    If Not Me.Owner Is Nothing Then
                        Me.Owner.GetType.InvokeMember("AddTabPage", CType(GenFlag, Reflection.BindingFlags), Nothing, Me.Owner, lobjParamArr)
                    End If
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in ShowTab : " & ex.Message)
                End Try

            Else
                Try
                    If FormBorderStyle <> Windows.Forms.FormBorderStyle.Sizable Then
                        FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow 'Cannot do both Min/Max together on a Dialog
                    End If
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog("Error in ShowTab : " & ex.Message)
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Undoes ShowTab. An MDI child with a tab page removes and disposes the page, hides the tab
    ''' control when no children are left, and selects a page near the one that was selected. Other
    ''' forms, and MDI children without a page, save their bounds unless a multi-form owner is set,
    ''' and errors are shown in a message box.
    ''' </summary>
    Private Sub HideTab()
        Dim lintTabCtrlIdx As Integer

        Try
            If Me.IsMdiChild AndAlso IsNothing(tabPag) = False Then
                If Not tabPag.Parent Is Nothing AndAlso Not CType(tabPag.Parent, System.Windows.Forms.TabControl).TabPages Is Nothing Then
                    If CType(tabPag.Parent, System.Windows.Forms.TabControl) Is Nothing Then
                        Exit Sub
                    End If
                    ' The index selected when closing picks the next page. With pages A, B and C
                    ' and C (index 2) selected, removing C leaves a count of 2, which is at least
                    ' 2, so index 1 (B) is selected. With index 0 selected, index 0 is selected
                    ' again.
                    lintTabCtrlIdx = (CType(tabPag.Parent, System.Windows.Forms.TabControl)).SelectedIndex
                    Try
                        CType(tabPag.Parent, System.Windows.Forms.TabControl).TabPages.Remove(tabPag)
                    Catch ex As Exception
                        Infrastructure.Logger.WriteLog("Error in HideTab. " & ex.Message)
                    End Try
                    tabPag.Dispose()
                    Me.TabPags = Nothing

                    ' Tab pages are child controls of a TabControl, so a control with no pages
                    ' left is hidden.
                    If Not tabCtrl.HasChildren Then
                        tabCtrl.Visible = False
                    End If

                    If CType(tabCtrl, System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                        If lintTabCtrlIdx > 0 Then
                            If CType(tabCtrl, System.Windows.Forms.TabControl).TabPages.Count >= lintTabCtrlIdx Then
                                CType(tabCtrl, System.Windows.Forms.TabControl).SelectedIndex = lintTabCtrlIdx - 1
                            Else
                                CType(tabCtrl, System.Windows.Forms.TabControl).SelectedIndex = lintTabCtrlIdx
                            End If
                        Else
                            CType(tabCtrl, System.Windows.Forms.TabControl).SelectedIndex = 0
                        End If
                    End If

                End If
            Else

                If Me.SetMultiFrmOnwer Is Nothing Then
                    SaveFormDetails()
                End If
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, Constants.MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub
    ''' <summary>
    ''' True only when the current process name, trimmed and upper-cased, is DEVENV.
    ''' </summary>
    Private Function IsInDesignerMode() As Boolean
        If Process.GetCurrentProcess().ProcessName.Trim.ToUpper = "DEVENV" Then
            Return True
        End If
        Return False
    End Function

#End Region

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        ' A linked form without a multi-form owner is put back to Normal on every resize, through
        ' the shadowing WindowState setter.
        If Me.IS_MWLinked AndAlso Me.SetMultiFrmOnwer Is Nothing Then Me.WindowState = FormWindowState.Normal
        MyBase.OnResize(e)
    End Sub

#Region "ToolBarAddition Methods"
    ''' <summary>
    ''' Assigned through TabCtrls and TabPags. HideTab reads both fields and clears tabPag after
    ''' disposing the page.
    ''' </summary>
    Public tabCtrl As cmpTabControl
    Public tabPag As cmpTabPage

#End Region

End Class
