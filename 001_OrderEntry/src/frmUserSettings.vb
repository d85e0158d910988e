' Declares a settings form's state: a load-complete flag, a public settings hashtable, name and
' value strings, a color collection, and an event that is raised when a color setting changes.
Imports LoginBackOfficeIdControl


Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer


#Region "Member Variables And Constructors"


    Private mblnLoadComplete As Boolean
    Public mstrOrdSettingsMap As Hashtable
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mstrNames As String
    Private mstrValues As String
    Public Event ColorSettingChanged As ColorSettingChangedEventHandler


    Private Const BACK_GROUND_COLOR As String = "BACKGROUND"
    Private Const FORE_GROUND_COLOR As String = "FOREGROUND"
    ''' <summary>
    ''' The text is split into sections by tildes. The third section lists twenty pipe-separated
    ''' setting names, and the fourth section holds their values at matching positions. So GridFont
    ''' pairs with Verdana,12,0,0 and MWTickStyle pairs with 0.
    ''' </summary>
    Private Const DEFAULT_COLORS As String = "0||~0|~||CellDownFontColor|CellDownFillFGColor|CellDownFillBGColor|CellNoChangeFontColor|CellNochangeFillFGColor|CellNochangeFillBGColor|CellUpFontColor|CellUpFillFGColor|CellUpFillBGColor|ScripAlertBGColor|CellSelectBGColor|RowSelectBGColor|GridLines|GridFGColor|GridBGColor||GridFont|MWTickStyle~True|False|-32704|-1|-32704|-1|-1|-16777216|-5723905|-1|-8355585|-16735232|-256|-65536|-16777216|-1|-16777216||Verdana,12,0,0|0"
    Private mobjColorInfoCollection As MyColorConfiguration.ColorInfoCollection
#End Region

End Class
