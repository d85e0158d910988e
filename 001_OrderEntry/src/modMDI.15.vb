' Reacts to alert hits, builds Windows Forms chart areas, and loads an index list from the server.
' When an alert hit is added to the shared collection, the hit is written to the SQLite store on a
' pool thread, shown in a window on the main form's thread, and then removed from the collection.
' The chart helpers read module-level 3D settings at call time, so the properties must be set
' before CreateChartArea or CreateYAxis runs. InitializeSensexLogIndicesCollection finds the
' matching index market watch, queries the server, and passes a successful reply to
' LoadIndicesCollection.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting
Imports Finisar.SQLite
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports Infrastructure

Partial Module modMDI


#Region "Observable Collection Related Methods & Delegate"
    ''' <summary>
    ''' Only the Add action is handled, so the Remove notification this handler raises on the last
    ''' step is ignored. The database write runs in the background while the alert is shown. The
    ''' item is removed only after ShowAlert returns. Any exception from these steps is logged and
    ''' not rethrown.
    ''' </summary>
    Private Sub AlertHitCollectionChanged(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)
        If e.Action = NotifyCollectionChangedAction.Add Then
            Try
                Dim objUserAlertHitNotification As UserAlertHitNotification
                ' Only the first item of the notification is processed; further items added in the
                ' same batch are not shown or saved here.
                objUserAlertHitNotification = CType(e.NewItems(0), UserAlertHitNotification)


                Dim callback As AsyncCallback = New AsyncCallback(AddressOf HandleUpdateCallBack)
                Dim del As New del_AlertUpdate(AddressOf UpdateAlert)
                ' BeginInvoke queues UpdateAlert on a pool thread and returns at once.
                ' HandleUpdateCallBack receives the completion and calls the matching EndInvoke.
                del.BeginInvoke(objUserAlertHitNotification, callback, Nothing)

                ' ShowAlert does not return until the window has been created on the UI thread, so
                ' the removal below never comes before the window is shown.
                ShowAlert(objUserAlertHitNotification)
                gobjUserAlertsHit.Remove(objUserAlertHitNotification)
            Catch ex As Exception
                Logger.WriteLog("Error in AlertHitCollectionChanged." & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The same signature is reused by ShowAlert to marshal itself onto the main form's thread.
    ''' </summary>
    Private Delegate Sub del_AlertUpdate(pobjUserAlertHitNotification As UserAlertHitNotification)
    ''' <summary>
    ''' Writes the hit count, last hit time, updating user and current time to the UserAlertDetail
    ''' row for this alert id and price type. The SyncLock on the shared connection keeps
    ''' overlapping background updates from issuing commands on it at the same time. A Nothing
    ''' notification does nothing. Failures are logged only, so the EndInvoke in the callback sees
    ''' no exception from here.
    ''' </summary>
    Private Sub UpdateAlert(pobjUserAlertHitNotification As UserAlertHitNotification)
        SyncLock gobjUserAlertConnection
            If Not pobjUserAlertHitNotification Is Nothing Then
                Dim cmd As SQLiteCommand = Nothing
                Dim sbUpdateQuery As StringBuilder
                Try
                    sbUpdateQuery = New StringBuilder()
                    sbUpdateQuery.Append("UPDATE UserAlertDetail SET ")
                    sbUpdateQuery.Append(" UADCOUNT = ")
                    sbUpdateQuery.Append(pobjUserAlertHitNotification.NoOfTimesHit)
                    sbUpdateQuery.Append(",")
                    sbUpdateQuery.Append(" UADLASTHITTIME = ")
                    ' LastHitAt goes through CStr, whose text follows the current culture. The
                    ' update time below is formatted explicitly, and GetSQLDateValue receives both
                    ' as strings.
                    sbUpdateQuery.Append(LocalDbUtility.GetSQLDateValue(CStr(pobjUserAlertHitNotification.LastHitAt)))
                    sbUpdateQuery.Append(",")
                    sbUpdateQuery.Append(" UADLASTUPDATEDBY = ")
                    sbUpdateQuery.Append(gobjUtilityLoginDetails.UserId)
                    sbUpdateQuery.Append(",")
                    sbUpdateQuery.Append(" UADLASTUPDATEDAT = ")
                    ' The format gives a two-digit day, then a two-digit month, a four-digit year
                    ' and a 24-hour time.
                    sbUpdateQuery.Append(LocalDbUtility.GetSQLDateValue(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")))
                    sbUpdateQuery.Append(" Where UADUAID = ")
                    ' AlertID and PriceType are appended without quotes, so they reach the WHERE
                    ' clause as bare literals. Together they pick the row to update.
                    sbUpdateQuery.Append(pobjUserAlertHitNotification.AlertID)
                    sbUpdateQuery.Append(" AND ")
                    sbUpdateQuery.Append(" UADPRICETYPE =")
                    sbUpdateQuery.Append(pobjUserAlertHitNotification.PriceType)

                    cmd = gobjUserAlertConnection.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = sbUpdateQuery.ToString()
                    cmd.ExecuteNonQuery()

                Catch ex As Exception
                    Logger.WriteLog("Error in UpdateAlert " & ex.Message)
                Finally
                    ' Disposing in Finally releases the command even when ExecuteNonQuery throws.
                    If cmd IsNot Nothing Then cmd.Dispose()
                End Try
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Runs after UpdateAlert finishes. It recovers the delegate that started the call from the
    ''' AsyncResult and calls EndInvoke on it, which completes the asynchronous call.
    ''' </summary>
    Private Sub HandleUpdateCallBack(ByVal pIAsynResult As IAsyncResult)
        Dim objResult As Runtime.Remoting.Messaging.AsyncResult = CType(pIAsynResult, Runtime.Remoting.Messaging.AsyncResult)
        Dim del As del_AlertUpdate = CType(objResult.AsyncDelegate, del_AlertUpdate)
        del.EndInvoke(objResult)
    End Sub

    ''' <summary>
    ''' The collection handler may run on whichever thread added the hit. Off the UI thread, this
    ''' method posts itself to the main form with the same delegate type and waits. On the UI
    ''' thread, it builds the non-modal alert window, wires its three events and highlights the
    ''' scrip.
    ''' </summary>
    Private Sub ShowAlert(pobjUserAlertNotification As UserAlertHitNotification)
        If gfrmMDIMain.InvokeRequired Then
            Dim objIasyncResult As IAsyncResult = gfrmMDIMain.BeginInvoke(New del_AlertUpdate(AddressOf ShowAlert), pobjUserAlertNotification)

            ' Polling IsCompleted every 5 ms blocks the calling thread until the UI thread has run
            ' the posted call.
            While Not objIasyncResult.IsCompleted
                Thread.Sleep(5)
            End While

            ' EndInvoke rethrows any exception raised on the UI thread, which then reaches the
            ' Catch in AlertHitCollectionChanged and is logged.
            gfrmMDIMain.EndInvoke(objIasyncResult)
        Else
            Dim alert As CommonDialog.Alert.AlertWindow
            Dim alerttime As DateTime
            alerttime = pobjUserAlertNotification.LastHitAt
            ' Only the time part of the last hit is passed, in the current culture's long time
            ' pattern, alongside the hit count and total count.
            alert = New CommonDialog.Alert.AlertWindow(alerttime.ToLongTimeString, pobjUserAlertNotification.NoOfTimesHit, pobjUserAlertNotification.TotalCount,
                                                        pobjUserAlertNotification.Header, pobjUserAlertNotification.Remarks,
                                                        pobjUserAlertNotification.AlertID, pobjUserAlertNotification.PriceType, pobjUserAlertNotification.Key,
                                                        pobjUserAlertNotification.Condition)

            AddHandler alert.OnOpenDetails, AddressOf OpenAlertDetails
            AddHandler alert.OnDeleteAlert, AddressOf OnDeleteAlert
            AddHandler alert.OnOpenScriptdetails, AddressOf SelectScripInMW
            alert.Show()

            ' This passes False as the row flag. Clicks routed through OnOpenScriptdetails pass
            ' whatever flag the window supplies.
            SelectScripInMW(pobjUserAlertNotification.Key, False)
        End If
    End Sub

    ''' <summary>
    ''' The price type is part of the event signature but is not used; the alert is deleted by id
    ''' alone.
    ''' </summary>
    Private Sub OnDeleteAlert(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
        frmListUserAlerts.DeleteAlert(pstrAlertId)
    End Sub

    ''' <summary>
    ''' Each call opens a new, non-modal editor for the alert id. Setting Owner, which happens only
    ''' when gblnMDIChild is set, keeps the editor above the main form and minimizes it with that
    ''' form.
    ''' </summary>
    Private Sub OpenAlertDetails(ByVal pstrAlertId As String, ByVal pstrPriceType As String)
        Dim frmAlerts As frmUserAlerts
        frmAlerts = New frmUserAlerts()
        frmAlerts.UserAlertId = pstrAlertId

        If gblnMDIChild Then
            frmAlerts.Owner = gfrmMDIMain
        End If
        frmAlerts.Show()
    End Sub

    Private Sub SelectScripInMW(ByVal pstrScriptKey As String, ByVal pblnSelectRow As Boolean)
        ' When there is no active market watch, it is hidden, or the key is blank, the request is
        ' dropped silently.
        If Not gfrmActiveMarketWatch Is Nothing AndAlso gfrmActiveMarketWatch.Visible AndAlso Not String.IsNullOrWhiteSpace(pstrScriptKey) Then
            gfrmActiveMarketWatch.SelectScrip(pstrScriptKey, pblnSelectRow)
        End If
    End Sub

#End Region


#Region "3D Chart Role"

#Region "Properties"
    ''' <summary>
    ''' These properties wrap module-level fields that CreateChartArea and CreateYAxis copy into
    ''' each area as it is created. Changing a value later does not alter areas that already exist.
    ''' </summary>
    Public Property IS3DENABLE() As Boolean
        Get
            Return _is3DEnable
        End Get
        Set(ByVal value As Boolean)
            _is3DEnable = value
        End Set
    End Property

    Public Property ISCLUSTERED() As Boolean
        Get
            Return _isClustered
        End Get
        Set(ByVal value As Boolean)
            _isClustered = value
        End Set
    End Property

    Public Property ISRIGHTANGLEAXES() As Boolean
        Get
            Return _isRightAngleAxes
        End Get
        Set(ByVal value As Boolean)
            _isRightAngleAxes = value
        End Set
    End Property

    Public Property INCLINATION() As Integer
        Get
            Return _intInclination
        End Get
        Set(ByVal value As Integer)
            _intInclination = value
        End Set
    End Property

    Public Property PERSPECTIVE() As Integer
        Get
            Return _intPerspective
        End Get
        Set(ByVal value As Integer)
            _intPerspective = value
        End Set
    End Property

    Public Property ROTATION() As Integer
        Get
            Return _intRotation
        End Get
        Set(ByVal value As Integer)
            _intRotation = value
        End Set
    End Property

    Public Property WALLWIDTH() As Integer
        Get
            Return _intWallWidth
        End Get
        Set(ByVal value As Integer)
            _intWallWidth = value
        End Set
    End Property

    ''' <summary>
    ''' CreateYAxis doubles this for its overlay area; a depth of 100 becomes 200 there, while
    ''' CreateChartArea uses 100.
    ''' </summary>
    Public Property POINTDEPTH() As Integer
        Get
            Return _intPointDepth
        End Get
        Set(ByVal value As Integer)
            _intPointDepth = value
        End Set
    End Property

    Public Property POINTGAPDEPTH() As Integer
        Get
            Return _intPointGapDepth
        End Get
        Set(ByVal value As Integer)
            _intPointGapDepth = value
        End Set
    End Property

    Public Property ISAUTOPOSITION() As Boolean
        Get
            Return _isAutoPosition
        End Get
        Set(ByVal value As Boolean)
            _isAutoPosition = value
        End Set
    End Property

    Public Property POSITIONX() As Integer
        Get
            Return _posistionX
        End Get
        Set(ByVal value As Integer)
            _posistionX = value
        End Set
    End Property

    Public Property POSITIONY() As Integer
        Get
            Return _posistionY
        End Get
        Set(ByVal value As Integer)
            _posistionY = value
        End Set
    End Property

    Public Property POSITIONHEIGHT() As Integer
        Get
            Return _posistionHeight
        End Get
        Set(ByVal value As Integer)
            _posistionHeight = value
        End Set
    End Property

    Public Property POSITIONWIDTH() As Integer
        Get
            Return _posistionWidth
        End Get
        Set(ByVal value As Integer)
            _posistionWidth = value
        End Set
    End Property

    Public Property INNERPOSITIONX() As Integer
        Get
            Return _innrtPosistionX
        End Get
        Set(ByVal value As Integer)
            _innrtPosistionX = value
        End Set
    End Property

    Public Property INNERPOSITIONY() As Integer
        Get
            Return _innerPosistionY
        End Get
        Set(ByVal value As Integer)
            _innerPosistionY = value
        End Set
    End Property

    Public Property INNERPOSITIONHEIGHT() As Integer
        Get
            Return _innrePosistionHeight
        End Get
        Set(ByVal value As Integer)
            _innrePosistionHeight = value
        End Set
    End Property

    Public Property INNERPOSITIONWIDTH() As Integer
        Get
            Return _innerPosistionWidth
        End Get
        Set(ByVal value As Integer)
            _innerPosistionWidth = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Empties areas, series and legends so a rebuild starts from empty collections and reused
    ''' names do not collide with the old ones.
    ''' </summary>
    Public Sub ClearChartArea(ByRef crtChart As Chart)
        'Clear old Value
        crtChart.ChartAreas.Clear()
        crtChart.Series.Clear()
        crtChart.Legends.Clear()
    End Sub
    ''' <summary>
    ''' Picks styling by chart type. RangeColumn gets a translucent red cylinder look and two Y
    ''' values per point. Spline gets a solid border with smart labels off. Every other type gets
    ''' one fixed translucent colour. The area name only records where the series is drawn; that
    ''' area should be added with CreateChartArea before the chart renders.
    ''' </summary>
    Public Sub CreateSeries(ByRef crtChart As Chart, ByVal pstrSeriesName As String, ByVal pcrtType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType,
                            ByVal pcrtAreaName As String)
        Dim crtSeries As New Series()

        crtSeries.Name = pstrSeriesName
        If pcrtType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.RangeColumn Then
            crtSeries.ChartType = pcrtType
            crtSeries.Color = Drawing.Color.FromArgb(220, 255, 0, 0)
            crtSeries("DrawingStyle") = "Cylinder"
            ' A range column needs a low and a high value, so points for this series must be added
            ' with two Y values.
            crtSeries.YValuesPerPoint = 2
        ElseIf pcrtType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline Then
            crtSeries.BorderDashStyle = ChartDashStyle.Solid
            crtSeries.SmartLabelStyle.Enabled = False
            crtSeries.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Spline
            crtSeries.Color = Drawing.Color.FromArgb(150, 188, 143, 143)
        Else
            crtSeries.ChartType = pcrtType
            crtSeries.Color = Drawing.Color.FromArgb(220, 218, 165, 32)
        End If

        crtSeries.ChartArea = pcrtAreaName
        crtChart.Series.Add(crtSeries)

    End Sub

    ''' <summary>
    ''' Adds a named area and copies the current 3D fields, fonts, grid colours and a top-to-bottom
    ''' translucent background into it. Position and inner plot are left to automatic layout.
    ''' </summary>
    Public Sub CreateChartArea(ByRef crtChart As Chart, ByVal level As Integer, ByVal AreaName As String, ByVal ShowBorder As Boolean)
        crtChart.ChartAreas.Add(AreaName)
        crtChart.ChartAreas(AreaName).BackColor = Drawing.Color.Transparent
        crtChart.ChartAreas(AreaName).Area3DStyle.Enable3D = _is3DEnable
        crtChart.ChartAreas(AreaName).Area3DStyle.Inclination = _intInclination
        crtChart.ChartAreas(AreaName).Area3DStyle.IsClustered = _isClustered
        crtChart.ChartAreas(AreaName).Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        crtChart.ChartAreas(AreaName).Area3DStyle.Perspective = _intPerspective
        crtChart.ChartAreas(AreaName).Area3DStyle.Rotation = _intRotation
        crtChart.ChartAreas(AreaName).Area3DStyle.WallWidth = _intWallWidth

        crtChart.ChartAreas(AreaName).AxisX.LabelStyle.Font = New Drawing.Font("Trebuchet MS", 8.25F, Drawing.FontStyle.Bold)
        ' X values are formatted as a two-digit day followed by the abbreviated month name, so
        ' they should be date values for these labels to make sense.
        crtChart.ChartAreas(AreaName).AxisX.LabelStyle.Format = "dd MMM"
        crtChart.ChartAreas(AreaName).AxisX.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).AxisX.MajorGrid.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).AxisY.LabelStyle.Font = New Drawing.Font("Trebuchet MS", 8.25F, Drawing.FontStyle.Bold)
        crtChart.ChartAreas(AreaName).AxisY.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).AxisY.MajorGrid.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).BackColor = Drawing.Color.FromArgb(64, 165, 191, 228)
        crtChart.ChartAreas(AreaName).BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        crtChart.ChartAreas(AreaName).BackSecondaryColor = Drawing.Color.Transparent
        crtChart.ChartAreas(AreaName).BorderColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        crtChart.ChartAreas(AreaName).ShadowColor = Drawing.Color.Transparent


        ' Letting the Y axis start away from zero fits it to the data. For example, values between
        ' 950 and 1000 fill the plot instead of sitting in the top twentieth of a 0 to 1000 axis.
        crtChart.ChartAreas(AreaName).AxisY.IsStartedFromZero = False
        crtChart.ChartAreas(AreaName).Area3DStyle.PointDepth = _intPointDepth
        crtChart.ChartAreas(AreaName).Area3DStyle.PointGapDepth = _intPointGapDepth

        crtChart.ChartAreas(AreaName).Position.Auto = True
        crtChart.ChartAreas(AreaName).InnerPlotPosition.Auto = True

    End Sub
    ''' <summary>
    ''' The series must already be in the chart, because Series(name) is looked up by name. Its
    ''' legend entry text is set to the series name.
    ''' </summary>
    Public Sub CreateChartLegend(ByRef crtChart As Chart, ByVal pstrLegendName As String, ByVal pstrSeriesName As String)
        ' Define and add legend to the legends collection
        Dim crtLegend As New Legend()
        crtLegend.Name = pstrLegendName

        crtChart.Legends.Add(crtLegend)
        ' Set the legend series
        crtChart.Series(pstrSeriesName).Legend = crtLegend.Name
        ' Enable the legend series item
        crtChart.Series(pstrSeriesName).LegendText = pstrSeriesName

    End Sub

    ''' <summary>
    ''' Gives a series its own Y axis by stacking areas. The series moves to a new overlay area
    ''' placed exactly over the given area, with its grid, ticks and labels hidden. A third area
    ''' draws a transparent copy of the series, so only its titled Y axis shows, shifted left of the
    ''' plot. Area names derive from the series name, so this should run once per series.
    ''' </summary>
    Public Sub CreateYAxis(chart As System.Windows.Forms.DataVisualization.Charting.Chart, area As System.Windows.Forms.DataVisualization.Charting.ChartArea,
                           series As System.Windows.Forms.DataVisualization.Charting.Series, axisOffset As Single, labelsSize As Single, pstrAxisTital As String)
        'Copy Area to left
        Dim yAxisArea As System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim nonVisibleArea As System.Windows.Forms.DataVisualization.Charting.ChartArea = _
            chart.ChartAreas.Add("ChartArea_" & series.Name)

        nonVisibleArea.Area3DStyle.Enable3D = _is3DEnable
        nonVisibleArea.BackColor = Drawing.Color.Transparent
        nonVisibleArea.BorderColor = Drawing.Color.Transparent
        nonVisibleArea.Area3DStyle.Inclination = _intInclination
        nonVisibleArea.Area3DStyle.IsClustered = _isClustered
        nonVisibleArea.Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        nonVisibleArea.Area3DStyle.Perspective = _intPerspective
        nonVisibleArea.Area3DStyle.Rotation = _intRotation
        nonVisibleArea.Area3DStyle.WallWidth = _intWallWidth

        nonVisibleArea.AxisX.LabelStyle.Font = New Drawing.Font("Trebuchet MS", 8.25F, Drawing.FontStyle.Bold)
        nonVisibleArea.AxisX.LabelStyle.Format = "dd MMM"
        nonVisibleArea.AxisX.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        nonVisibleArea.AxisX.MajorGrid.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        nonVisibleArea.AxisY.LabelStyle.Font = New Drawing.Font("Trebuchet MS", 8.25F, Drawing.FontStyle.Bold)
        nonVisibleArea.AxisY.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        nonVisibleArea.AxisY.MajorGrid.LineColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        nonVisibleArea.BackColor = Drawing.Color.FromArgb(64, 165, 191, 228)
        nonVisibleArea.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        nonVisibleArea.BackSecondaryColor = Drawing.Color.Transparent
        nonVisibleArea.BorderColor = Drawing.Color.FromArgb(64, 64, 64, 64)
        nonVisibleArea.ShadowColor = Drawing.Color.Transparent


        nonVisibleArea.Area3DStyle.PointDepth = (_intPointDepth * 2)
        nonVisibleArea.Area3DStyle.PointGapDepth = _intPointGapDepth
        ' Copying the original area's rectangles makes the overlay coincide with it, so both sets
        ' of data draw over the same region.
        nonVisibleArea.Position.FromRectangleF(area.Position.ToRectangleF())
        nonVisibleArea.InnerPlotPosition.FromRectangleF(area.InnerPlotPosition.ToRectangleF())
        nonVisibleArea.AxisX.MajorGrid.Enabled = False
        nonVisibleArea.AxisX.MajorTickMark.Enabled = False
        nonVisibleArea.AxisX.LabelStyle.Enabled = False
        nonVisibleArea.AxisY.MajorGrid.Enabled = False
        nonVisibleArea.AxisY.MajorTickMark.Enabled = False
        nonVisibleArea.AxisY.LabelStyle.Enabled = False
        nonVisibleArea.AxisY.IsStartedFromZero = area.AxisY.IsStartedFromZero

        ' Reassigning the area moves the series off the original area, so its values are scaled by
        ' the overlay's own Y axis.
        series.ChartArea = nonVisibleArea.Name

        ' series.ChartArea now holds the overlay's name. For a series named Volume, the areas are
        ' ChartArea_Volume and AxisY_ChartArea_Volume.
        yAxisArea = chart.ChartAreas.Add("AxisY_" & series.ChartArea)
        yAxisArea.AxisY.Title = pstrAxisTital
        yAxisArea.AxisY.TitleFont = New Drawing.Font("Verdana", 12, Drawing.FontStyle.Bold)

        yAxisArea.BackColor = Drawing.Color.Transparent
        yAxisArea.BorderColor = Drawing.Color.Transparent
        yAxisArea.Position.FromRectangleF(chart.ChartAreas(series.ChartArea).Position.ToRectangleF())
        yAxisArea.InnerPlotPosition.FromRectangleF(chart.ChartAreas(series.ChartArea).InnerPlotPosition.ToRectangleF())
        yAxisArea.Area3DStyle.Enable3D = _is3DEnable
        yAxisArea.Area3DStyle.Inclination = _intInclination
        yAxisArea.Area3DStyle.IsClustered = _isClustered
        yAxisArea.Area3DStyle.IsRightAngleAxes = _isRightAngleAxes
        yAxisArea.Area3DStyle.Perspective = _intPerspective
        yAxisArea.Area3DStyle.Rotation = _intRotation

        ' The copy, named with a _Copy suffix, takes only the first Y value of each point present
        ' at this moment. It is invisible and kept out of the legend, and exists so this area's Y
        ' axis gets the same range as the overlay. Points added to the original series later are
        ' not copied.
        Dim yAxisSeriesCopy As Series = chart.Series.Add(series.Name & "_Copy")
        yAxisSeriesCopy.ChartType = series.ChartType
        For Each point As DataPoint In series.Points
            yAxisSeriesCopy.Points.AddXY(point.XValue, point.YValues(0))
        Next
        yAxisSeriesCopy.IsVisibleInLegend = False
        yAxisSeriesCopy.Color = Drawing.Color.Transparent
        yAxisSeriesCopy.BorderColor = Drawing.Color.Transparent
        yAxisSeriesCopy.ChartArea = yAxisArea.Name
        yAxisArea.AxisX.LineWidth = 0
        yAxisArea.AxisX.MajorGrid.Enabled = False
        yAxisArea.AxisX.MinorGrid.Enabled = False
        yAxisArea.AxisX.MajorTickMark.Enabled = False
        yAxisArea.AxisX.LabelStyle.Enabled = False
        yAxisArea.AxisY.MajorGrid.Enabled = False
        yAxisArea.AxisY.MinorGrid.Enabled = False
        yAxisArea.AxisY.IsStartedFromZero = area.AxisY.IsStartedFromZero

        ' Positions are percentages. With axisOffset 5 and labelsSize 8, an area at X 10 moves to
        ' X 5 while its inner plot X grows by 8, leaving room for the axis labels left of the
        ' data.
        yAxisArea.Position.X -= axisOffset
        yAxisArea.InnerPlotPosition.X += labelsSize
    End Sub
    ''' <summary>
    ''' Expects the chart to already have at least one title. If it has none, Titles(0) throws, and
    ''' the error is shown in a message box instead of being raised.
    ''' </summary>
    Public Sub ShowChartTital(ByRef pcrtChart As System.Windows.Forms.DataVisualization.Charting.Chart, pstrChartTital As String)

        Try

            'Chart title 
            pcrtChart.Titles(0).Text = pstrChartTital
            pcrtChart.Titles(0).Font = New Drawing.Font("Verdana", 12, Drawing.FontStyle.Regular)

            pcrtChart.Titles(0).ForeColor = Drawing.Color.Blue
            pcrtChart.Titles(0).BorderColor = Drawing.Color.FromArgb(220, 26, 59, 105)
            pcrtChart.Titles(0).BackColor = Drawing.Color.FromArgb(220, 211, 223, 240)
            pcrtChart.Titles(0).Alignment = Drawing.ContentAlignment.BottomRight
            pcrtChart.Titles(0).ToolTip = "Title"
            ' This later assignment replaces the BottomRight alignment set above, so the title is
            ' aligned TopCenter.
            pcrtChart.Titles(0).Alignment = Drawing.ContentAlignment.TopCenter

        Catch ex As Exception
            MsgBox("Error In Display ChartTital : " & ex.Message)
        End Try

    End Sub
#End Region

#End Region
    ''' <summary>
    ''' Looks for the index market watch named Sensex and asks the server for its contents. A
    ''' successful reply is handed to LoadIndicesCollection; a failure flag is logged with the
    ''' reply's message field. The method exits quietly when the collection is Nothing or holds no
    ''' matching watch. Every exception is logged, not raised.
    ''' </summary>
    Public Sub InitializeSensexLogIndicesCollection()
        Try
            Dim strMarkwetWatchServerResponse As String
            Dim objDataRecord As RecordHelper
            Dim alsPackages As ArrayList
            Dim alsValues As ArrayList
            Dim strMarketWatchId As String = String.Empty

            If gobjIndexMarketWatchColl Is Nothing Then Exit Sub
            For Each objMarketWatch As ZALRORO.LocalMarketWatch.MarketWatch In gobjIndexMarketWatchColl
                ' Names are trimmed and compared in upper case, so a name with surrounding spaces
                ' or different case still matches. The first match wins.
                If objMarketWatch.Name.Trim.ToUpper() = "Sensex".ToUpper() Then
                    strMarketWatchId = CStr(objMarketWatch.Id)
                    Exit For
                End If
            Next

            If String.IsNullOrEmpty(strMarketWatchId) Then Exit Sub
            ' Both dictionaries are created only when Nothing; existing contents are kept, not
            ' cleared here.
            If gdctcollNSEIndices Is Nothing Then gdctcollNSEIndices = New Dictionary(Of String, String)
            If gdctcollZALVITROIndices Is Nothing Then gdctcollZALVITROIndices = New Dictionary(Of String, String)

            alsValues = New ArrayList
            alsPackages = New ArrayList

            ' Names and values are added in step, so the i-th name lines up with the i-th value in
            ' the arrays passed below. The mode pair is included only when gblnConnectOnHTTP is
            ' set.
            alsPackages.Add("marketwatchusid")
            alsValues.Add(gobjUtilityLoginDetails.UserLoginId)

            alsPackages.Add("MWID")
            alsValues.Add(strMarketWatchId)

            If gblnConnectOnHTTP Then
                alsPackages.Add(MODE_STRING)
                alsValues.Add(PROXY_STRING)
            End If

            alsPackages.Add(gobjUtilityConnParameters.LoginKeyName)
            alsValues.Add(gobjUtilityConnParameters.LoginKeyValue)

            alsPackages.Add(gobjUtilityConnParameters.ThickClientParameter)

            alsValues.Add(gobjUtilityConnParameters.ThickClientValue)


            ' ToArray(GetType(String)) requires every element to be a String. Any other value
            ' makes the copy throw, which lands in the Catch below.
            strMarkwetWatchServerResponse = _
                GetDataFromServer(Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH, CType(alsPackages.ToArray(GetType(System.String)), String()), _
                CType(alsValues.ToArray(GetType(System.String)), String()), False, Nothing, False, "")


            objDataRecord = New RecordHelper(strMarkwetWatchServerResponse)
            ' The first field of the first record is the status. On failure, the second field is
            ' written to the log as the reason.
            If objDataRecord.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                LoadIndicesCollection(objDataRecord)
            Else
                Logger.WriteLog("Error while loading IndicesCollection." & objDataRecord.getField(0, 1))
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading SensexLogIndicesCollection." & ex.Message)
        End Try
    End Sub

End Module
