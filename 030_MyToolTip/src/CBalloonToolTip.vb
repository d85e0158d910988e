''' <summary>
''' One tooltip made from a row of the tooltip table, attached to the control behind a window handle.
''' CreateToolTip shows it when the mouse rests on the control; Show opens it at once; Destroy removes it.
''' </summary>
Public Class CBalloonToolTip

    Private mobjToolTipData As ToolTipData
    Private mobjToolTip As ToolTip

    Public Sub New(ByVal pobjToolTipData As ToolTipData)
        mobjToolTipData = pobjToolTipData
        mobjToolTip = New ToolTip
        With mobjToolTip
            .ToolTipTitle = pobjToolTipData.Title
            .IsBalloon = (pobjToolTipData.Style = ToolTipData.ttStyleEnum.TTBalloon)
            ' ttIconType and ToolTipIcon number their icons alike.
            .ToolTipIcon = CType(pobjToolTipData.IconType, ToolTipIcon)
            ' The colours are stored as Windows COLORREF values.
            .ForeColor = ColorTranslator.FromWin32(pobjToolTipData.ForeColor)
            .BackColor = ColorTranslator.FromWin32(pobjToolTipData.BackColor)
            .InitialDelay = pobjToolTipData.DelayTime
            If pobjToolTipData.VisibleTime > 0 Then .AutoPopDelay = pobjToolTipData.VisibleTime
        End With
    End Sub

    Public Sub CreateToolTip(ByVal pintHandle As Integer)
        Dim objControl As Control = Control.FromHandle(New IntPtr(pintHandle))
        If objControl IsNot Nothing Then mobjToolTip.SetToolTip(objControl, mobjToolTipData.TipText)
    End Sub

    ''' <summary>
    ''' Opens the tip below the control, x and y pixels further; centred under it when the row says so.
    ''' </summary>
    Public Sub Show(ByVal x As Integer, ByVal y As Integer, ByVal pintHandle As Integer)
        Dim objControl As Control = Control.FromHandle(New IntPtr(pintHandle))
        If objControl Is Nothing Then Exit Sub
        If mobjToolTipData.Centered Then x += objControl.Width \ 2
        mobjToolTip.Show(mobjToolTipData.TipText, objControl, x, objControl.Height + y)
    End Sub

    Public Sub Destroy()
        mobjToolTip.Dispose()
    End Sub

End Class
