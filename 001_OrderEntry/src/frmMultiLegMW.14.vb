' Declares nested enumerations that name the field positions of several record layouts within the
' multi-leg market watch form, along with the delegate signatures for its title bar, header and
' script-added notifications.
Option Explicit On
Option Strict On

#Region " Imports "

Imports System
Imports Constants.MarketwatchConstants

#End Region

Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Structures / Enumerations "


    ''' <summary>
    ''' Positions count up from zero, and the closing Size member equals the number of fields, here
    ''' three.
    ''' </summary>
    Private Enum CompactFile
        Exchange
        Market
        Token
        Size
    End Enum

    ''' <summary>
    ''' ARRAY_SIZE is 12, one past LegId, the last field.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum

    Public Enum MW_COLUMN_INFO
        MWFID
        MWFFieldId
        MWFLegId
        MWFPosition
        SFDisplayName
        FormulaText
        MWFFIELD3
        SFTypeAlign
        SFTypeHidden
        SFDataType
        SFPosition
        MWFSortOrder
        MWFSortSequence
        MWFROWSTATE
        SIZE
    End Enum

    Private Enum ScripFile
        Exchanage
        Market
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Size
    End Enum

    Public Enum MW_INFO
        MWID
        MWUSID
        MWName
        MWSegmentId
        MWFormat
        MWCreatedBy
        MWCreatedAt
        MWLastUpdatedBy
        MWLastUpdatedAt
        MWFIELD1
        MWFIELD2
        MWFIELD3
        MWFIELD4
        MWROWSTATE
        MWType
        MWAdmin
        MWNoOfLegs
        MWSortType
        MWSortFrequency
        SIZE
    End Enum

    Public Enum MW_TOKEN_INFO
        Id
        ExchangeId
        SegmentId
        Token
        RowState
        ''' <summary>
        ''' SIZE and Precision are set explicitly: Precision takes position 5 after RowState at 4,
        ''' so a SIZE of 6 counts it as the sixth field.
        ''' </summary>
        SIZE = 6
        Precision = 5
    End Enum

#End Region

#Region " Delegates "

    ''' <summary>
    ''' Each handler receives a single value: a flag for showing the title bar or header, or a
    ''' string of keys for added scripts.
    ''' </summary>
    Public Delegate Sub TitleBarDisplayEventHandler(ByVal PblnDisplayTitleBar As Boolean)
    Public Delegate Sub HeaderDisplayEventHandler(ByVal pblnShowHeader As Boolean)
    Public Delegate Sub OnScriptsAddedEventHandler(ByVal pstrKeys As String)

#End Region

#Region " Declarations "

#End Region

End Class
