' Shows one alert as a small popup that fades in at the bottom-right of the work area and offers
' menu actions: open details, delete the alert, go to the script, close it, or close every alert.
' The constructor only stores the values it is given; Window_Loaded copies them into the controls,
' subscribes the window to the shared AllFormClose event and inserts it at index 0 of AlertForms.
' The menu actions raise instance events that carry AlertId and PriceType, or ScriptKey, for the
' host to handle. Closing fades the window out, and both the fade's end and the Closed event undo
' the subscription and the list entry.
Imports System.Windows
Imports System.Windows.Media.Animation
Imports System.Windows.Interop
Imports System.Windows.Media.Imaging
Imports Infrastructure.Interfaces
Imports Infrastructure
Imports System.Media

Namespace Alert
Public Class AlertWindow
#Region "Variable declartion"
    ''' <summary>
    ''' These fields hold the constructor's display values until Window_Loaded writes them into the
    ''' labels and text blocks.
    ''' </summary>
    Private mstrHitTime As String
    Private mstrHitCount As String
    Private mstrHeader As String
    Private mstrDescription As String
    Private mstrCondition As String
    Public Delegate Sub AllFormCoseHandler()
    Public Delegate Sub DeletAlertHandler(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
    Public Delegate Sub OpenDetailsHandler(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
    Public Delegate Sub OpenScriptDetailsHandler(ByVal pstrScriptKey As String, ByVal pblnSelectRecord As Boolean)
    ''' <summary>
    ''' Shared, so one RaiseEvent reaches every window that has loaded and not yet closed.
    ''' </summary>
    Public Shared Event AllFormClose As AllFormCoseHandler
    Public Event OnOpenDetails As OpenDetailsHandler
    Public Event OnDeleteAlert As DeletAlertHandler
    Public Event OnOpenScriptdetails As OpenScriptDetailsHandler
    Private m_AlertId As String
    Private m_ScriptKey As String
    Private m_PriceType As String
    ''' <summary>
    ''' The default is worked out once, when the shared field is initialized, so every window that
    ''' never sets HitTime reports that same time string.
    ''' </summary>
    Public Shared ReadOnly HitTimeProperty As DependencyProperty = DependencyProperty.Register("HitTime", GetType(String), GetType(AlertWindow), New FrameworkPropertyMetadata(DateTime.Now.ToLongTimeString()))
    ''' <summary>
    ''' Registered under the name "HitCount", which the HitCount property wraps. Its default is
    ''' "0/0".
    ''' </summary>
    Public Shared ReadOnly ClickHitProperty As DependencyProperty = DependencyProperty.Register("HitCount", GetType(String), GetType(AlertWindow), New FrameworkPropertyMetadata("0/0"))
    ''' <summary>
    ''' Open notices, newest at index 0; a window is removed when its fade-out finishes or it closes.
    ''' </summary>
    Public Shared AlertForms As New List(Of Window)
#End Region
#Region "Constructor"
    Sub New(ByVal pHitTime As String, ByVal pHitCount As String, ByVal pstrTotalCount As String, ByVal pHeader As String, ByVal pDescription As String, ByVal pAlertId As String, ByVal pstrPriceType As String, ByVal pstrScriptKey As String, ByVal pstrCondition As String)
        InitializeComponent()
        Me.imagebox.Source = New BitmapImage(New System.Uri("pack://application:,,,/CommonDialog;component/Alert.png"))
        mstrHitTime = pHitTime
        ' For example, pHitCount "3" with pstrTotalCount "5" gives "3/5".
        mstrHitCount = pHitCount & "/" & pstrTotalCount
        mstrHeader = pHeader
        mstrCondition = pstrCondition
        mstrDescription = pDescription
        ' PriceType is trimmed when the context menu opens, so a value of Nothing would throw
        ' there.
        PriceType = pstrPriceType
        AlertId = pAlertId
        ScriptKey = pstrScriptKey
    End Sub
#End Region
#Region "Properties"

    Public Property HitTime() As String
        Get
            Return DirectCast(Me.GetValue(HitTimeProperty), String)
        End Get
        Set(value As String)
            Me.SetValue(HitTimeProperty, value)
        End Set
    End Property
    Public Property HitCount() As String
        Get
            Return DirectCast(Me.GetValue(ClickHitProperty), String)
        End Get
        Set(value As String)
            Me.SetValue(ClickHitProperty, value)
        End Set
    End Property

    Public Property AlertId() As String
        Get
            Return m_AlertId
        End Get
        Set(value As String)
            m_AlertId = value
        End Set
    End Property
    Public Property ScriptKey() As String
        Get
            Return m_ScriptKey
        End Get
        Set(value As String)
            m_ScriptKey = value
        End Set
    End Property
    Public Property PriceType() As String
        Get
            Return m_PriceType
        End Get
        Set(value As String)
            m_PriceType = value
        End Set
    End Property
    ''' <summary>
    ''' Description and Header read and write the controls directly, so they only work after
    ''' InitializeComponent has run.
    ''' </summary>
    Public Property Description() As String
        Get
            Return Me.tbDescription.Text
        End Get
        Set(value As String)
            Me.tbDescription.Text = value
        End Set
    End Property
    Public Property Header() As String
        Get
            Return Me.tbHeader.Text
        End Get
        Set(value As String)
            Me.tbHeader.Text = value
        End Set
    End Property
#End Region
#Region "Event Handlers"

    Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            ' The window starts invisible and the storyboard raises Opacity from 0 to 1 over 1000
            ' ms.
            Me.Opacity = 0
            Dim myStoryboard As New Storyboard
            Dim timeSpan As New TimeSpan(0, 0, 0, 0, 1000)
            Dim DoubleAnimation As New DoubleAnimation With {.From = 0, .To = 1, .Duration = New Duration(timeSpan)}
            ' The storyboard finds its target by the window's Name, within the scope passed to
            ' Begin(Me).
            Storyboard.SetTargetName(DoubleAnimation, Me.Name)
            Storyboard.SetTargetProperty(DoubleAnimation, New PropertyPath(Window.OpacityProperty))
            myStoryboard.Children.Add(DoubleAnimation)
            myStoryboard.Begin(Me)
            lblHitTimeValue.Content = mstrHitTime
            lblHitCountValue.Content = mstrHitCount
            Me.Header = mstrHeader
            Me.tbAlertCondition.Text = mstrCondition
            Me.Description = mstrDescription
            ' The window subscribes here rather than in the constructor, so only windows that have
            ' loaded answer "close all".
            AddHandler AlertWindow.AllFormClose, AddressOf Window1_AllFormClose
            System.Media.SystemSounds.Asterisk.Play()
            ' Inserting at 0 keeps the newest window first, so Item(1) is the one shown before
            ' this one.
            AlertForms.Insert(0, Me)
            ' With a work area 1000 high and windows 150 high, the first window sits at Top 850. A
            ' second new one goes to 700 and the older one is put back at 850. A third, at
            ' Item(2), moves to 840 and 10 further left, sized by Item(1). Windows past index 2
            ' are not moved.
            If AlertForms.Count = 1 Then
                Me.Top = System.Windows.SystemParameters.WorkArea.Height - Me.Height
                Me.Left = System.Windows.SystemParameters.WorkArea.Width - Me.Width
            ElseIf AlertForms.Count > 1 Then
                Me.Top = System.Windows.SystemParameters.WorkArea.Height - (Me.Height * 2) - 0
                Me.Left = System.Windows.SystemParameters.WorkArea.Width - Me.Width

                AlertForms.Item(1).Top = System.Windows.SystemParameters.WorkArea.Height - AlertForms.Item(1).Height
                AlertForms.Item(1).Left = System.Windows.SystemParameters.WorkArea.Width - AlertForms.Item(1).Width
                ' Item(1) is activated first and Me last, so the new alert ends up as the active
                ' window.
                AlertForms.Item(1).Activate()
                If AlertForms.Count >= 3 Then
                    AlertForms.Item(2).Top = System.Windows.SystemParameters.WorkArea.Height - AlertForms.Item(1).Height - 10
                    AlertForms.Item(2).Left = System.Windows.SystemParameters.WorkArea.Width - AlertForms.Item(1).Width - 10
                End If
                Me.Activate()
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so the window can stay open with its fields only
            ' partly filled.
            Logger.WriteLog("Error in Alert Load " & ex.Message)
        End Try
    End Sub
    Private Sub MntDetails_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent OnOpenDetails(AlertId, PriceType)
    End Sub
    Private Sub MntDeleteAlerts_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent OnDeleteAlert(AlertId, PriceType)
        ' The event is raised before the fade starts, and the window stays in AlertForms until the
        ' fade completes.
        CloseFormWithAnimation()
    End Sub
    Private Sub mntCloseAll_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Because the event is shared, this window fades along with all the others.
        RaiseEvent AllFormClose()
    End Sub
    Private Sub Window1_AllFormClose()
        CloseFormWithAnimation()
    End Sub
    ''' <summary>
    ''' Lets code that holds no window instance close every open alert.
    ''' </summary>
    Public Shared Sub CloseAllForms()
        RaiseEvent AllFormClose()
    End Sub
    Private Sub CloseFormWithAnimation()
        Dim myStoryboard As New Storyboard
        Dim timeSpan As New TimeSpan(0, 0, 0, 0, 1000)
        Dim DoubleAnimation As New DoubleAnimation With {.From = 1, .To = 0, .Duration = New Duration(timeSpan)}
        Storyboard.SetTargetName(DoubleAnimation, Me.Name)
        Storyboard.SetTargetProperty(DoubleAnimation, New PropertyPath(Window.OpacityProperty))
        ' The Completed handler does the cleanup and the Close. Without it the window would stay
        ' open at opacity 0.
        AddHandler myStoryboard.Completed, AddressOf storyboard_Completed
        myStoryboard.Children.Add(DoubleAnimation)
        myStoryboard.Begin(Me)
    End Sub
    Private Sub Window_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        CloseFormWithAnimation()
    End Sub
    Private Sub mntClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        CloseFormWithAnimation()
    End Sub
    Private Sub MntGoToScript_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        RaiseEvent OnOpenScriptdetails(ScriptKey, True)
    End Sub
    Private Sub Grid_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)
        ' The value is an Integer tested as a Boolean, so any nonzero value counts as True. A
        ' PriceType of " 9 " trims to "9", sets 1, and hides the go-to-script item. Any value
        ' other than "9" or "10" shows it.
        Dim blnVisibleScriptMenu As Integer
        If (PriceType.Trim() = "9" OrElse PriceType.Trim() = "10") Then
            blnVisibleScriptMenu = 1
        Else
            blnVisibleScriptMenu = 0
        End If
        If blnVisibleScriptMenu Then
            MntGoToScript.Visibility = Windows.Visibility.Collapsed
        Else
            MntGoToScript.Visibility = Windows.Visibility.Visible
        End If
    End Sub
    Private Sub storyboard_Completed(ByVal sender As Object, ByVal e As EventArgs)
        ' Me.Close raises Closed, which repeats these two steps. Removing a handler that is not
        ' attached, or an item that is not in the list, does nothing.
        RemoveHandler AlertWindow.AllFormClose, AddressOf Window1_AllFormClose
        AlertForms.Remove(Me)
        Me.Close()
    End Sub
    Private Sub Alert_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Any close path, with or without the fade-out, releases the shared subscription and list entry.
        RemoveHandler AlertWindow.AllFormClose, AddressOf Window1_AllFormClose
        AlertForms.Remove(Me)
    End Sub
    Private Sub Alert_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.GotFocus
        ' The focused window gets a fully opaque background and an unfocused one 0.6. Both routed
        ' focus and keyboard focus are handled so that either path updates it.
        myBorder.Background.Opacity = 1
    End Sub

    Private Sub Alert_GotKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles Me.GotKeyboardFocus
        myBorder.Background.Opacity = 1
    End Sub

    Private Sub Alert_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.LostFocus
        myBorder.Background.Opacity = 0.6
    End Sub

    Private Sub Alert_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs) Handles Me.LostKeyboardFocus
        myBorder.Background.Opacity = 0.6
    End Sub

#End Region

End Class
End Namespace
