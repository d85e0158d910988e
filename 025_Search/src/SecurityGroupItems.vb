''' <summary>
''' Two ListViewItem subclasses each carry record data along with the text they display, so the id
''' and other fields can be read back from an item taken from a list view. SecurityGroup displays
''' only its name as Text and keeps its id, type and row state as string properties.
''' SecurityContractItem builds a tab-separated, space-padded Text line and adds matching subitems.
''' One of its constructors takes symbol and series, and the other takes instrument, expiry, strike
''' and option type. Text and subitems are fixed at construction, and the setters only change
''' fields, so later property changes never alter what the list shows.
''' </summary>
Public Class SecurityGroup
    Inherits ListViewItem
    Private mstrSecurityGroupId As String
    Private mstrSecurityGroupname As String
    Private mstrSecurityGroupType As String
    Private mstrSGRowstate As String

    ''' <summary>
    ''' Leaves every field Nothing and Text empty, and values can only be supplied afterwards
    ''' through the properties, which do not touch Text.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal pstrSecurityGroupId As String, _
                    ByVal pstrSecurityGroupname As String, ByVal pstrSecurityGroupType As String, ByVal pstrSGRowstate As String)
        mstrSecurityGroupId = pstrSecurityGroupId
        mstrSecurityGroupname = pstrSecurityGroupname
        mstrSecurityGroupType = pstrSecurityGroupType
        mstrSGRowstate = pstrSGRowstate
        ' Only the name is displayed, while the id, type and row state stay unseen on the item.
        Me.Text = pstrSecurityGroupname
    End Sub

    Public Property SecurityGroupId() As String
        Get
            Return mstrSecurityGroupId
        End Get
        Set(ByVal value As String)
            mstrSecurityGroupId = value
        End Set
    End Property

    Public Property SecurityGroupName() As String
        Get
            Return mstrSecurityGroupname
        End Get
        Set(ByVal value As String)
            mstrSecurityGroupname = value
        End Set
    End Property

    Public Property SecurityGroupType() As String
        Get
            Return mstrSecurityGroupType
        End Get
        Set(ByVal value As String)
            mstrSecurityGroupType = value
        End Set
    End Property

    Public Property Rowstate() As String
        Get
            Return mstrSGRowstate
        End Get
        Set(ByVal value As String)
            mstrSGRowstate = value
        End Set
    End Property

End Class

Public Class SecurityContractItem
    Inherits ListViewItem
    Private mstrId As String
    Private mstrSymbol As String
    Private mstrInstrument As String
    Private mstrExpiryDate As String
    Private mstrStrikePrice As String
    Private mstrOptionType As String
    ''' <summary>
    ''' Neither constructor sets Token or CompanyName, so they stay Nothing until assigned through
    ''' their properties.
    ''' </summary>
    Private mstrToken As String
    Private mstrSeries As String
    Private mstrCompanyName As String
    Private mstrMarketId As String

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

    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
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
    Public Property CompanyName() As String
        Get
            Return mstrCompanyName
        End Get
        Set(ByVal value As String)
            mstrCompanyName = value
        End Set
    End Property

    Public Property MarketId() As String
        Get
            Return mstrMarketId
        End Get
        Set(ByVal value As String)
            mstrMarketId = value
        End Set
    End Property

    ''' <summary>
    ''' In this symbol-and-series form, Instrument, ExpiryDate, StrikePrice and OptionType stay
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrSymbol As String, ByVal pstrseries As String, ByVal pstrMarketId As String)
        mstrId = pstrId
        mstrSymbol = pstrSymbol
        mstrSeries = pstrseries
        mstrMarketId = pstrMarketId
        ' PadRight pads to at least the given width but never truncates, so symbol "ABC" becomes
        ' ABC plus 27 spaces, while a 35-character symbol keeps all 35 characters and pushes the
        ' tab later. A Nothing symbol or series throws here, after the fields above have already
        ' been set.
        Me.Text = pstrSymbol.ToString.PadRight(30) & vbTab & pstrseries.ToString.PadRight(15)
        ' SubItems(0) already mirrors Text, so these become columns 1 and 2, holding the unpadded
        ' symbol and series.
        Me.SubItems.Add(pstrSymbol)
        Me.SubItems.Add(pstrseries)
    End Sub

    ''' <summary>
    ''' In this form, Series stays Nothing.
    ''' </summary>
    Public Sub New(ByVal pstrId As String, ByVal pstrInstrument As String, ByVal pstrSymbol As String, ByVal pstrExpiryDate As String, _
                   ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrMarketId As String)
        mstrId = pstrId
        mstrSymbol = pstrSymbol
        mstrInstrument = pstrInstrument
        mstrExpiryDate = pstrExpiryDate
        mstrStrikePrice = pstrStrikePrice
        mstrOptionType = pstrOptionType
        mstrMarketId = pstrMarketId
        ' Only symbol and instrument are padded, and expiry, strike and option type are joined as
        ' they are, so those parts line up only when their lengths match. A Nothing symbol or
        ' instrument throws, while a Nothing in the last three concatenates as empty.
        Me.Text = pstrSymbol.ToString.PadRight(30) & vbTab & pstrInstrument.ToString.PadRight(15) & vbTab & pstrExpiryDate & vbTab & pstrStrikePrice & vbTab & pstrOptionType
        ' Columns 1 to 5 repeat the five values unpadded, in the same order as Text.
        Me.SubItems.Add(pstrSymbol)
        Me.SubItems.Add(pstrInstrument)
        Me.SubItems.Add(pstrExpiryDate)
        Me.SubItems.Add(pstrStrikePrice)
        Me.SubItems.Add(pstrOptionType)
    End Sub

End Class
