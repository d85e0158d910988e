Namespace Download

    ''' <summary>
    ''' Field positions in the order and trade records of the books (orders and trades as the
    ''' server and the broadcast send them), and the slots of the book's filter array. The
    ''' positions are those that frmListOrders reads for the same columns.
    ''' </summary>
    Public Module DownloadEnums

        Public Const OPTIONTYPE_INDEX As Integer = 59

        Public Enum MsgOrdReplyIndex
            MSGTYPE = 1
            CLIENTID = 2
            OENTOKEN = 5
            REJRSN = 7
            ORDNO = 8
            QTY = 10
            LVQ = 11
            DISCQTY = 12
            DSQ = 13
            VOLF = 14
            PRC = 15
            TRIGPRC = 16
            BRKCLI = 18
            TRADER = 19
            BRNNM = 20
            NRNRJCODE = 26
            BPNM = 27
            CTCLID = 28
            ALO = 30
            RMKS = 31
            ORDST = 32
            CLRMEMCD = 35
            USR_ID = 45
            INSTRUMENT_TYPE = 54
            SYMBOL = 55
            SERIES = 56
            EXPDT = 57
            STRK_PRC = 58
            BUYSELL = 60
            ID = 61
            AUCTNUM = 62
            SETTLOR = 63
            TOTALVALUE = 64
            GTDDT = 65
            USERTN = 66
            SDT = 67
            EDT = 68
            MDT = 69
            MG = 70
            CPCD = 72
            CLRMEMCA = 73
        End Enum

        Public Enum MsgOrdReplyIndexFastTrade
            CPX = 9
        End Enum

        ''' <summary>Fields of an order record that the book's filter compares.</summary>
        Public Enum MsgOrderIndex
            CLIENTID = 53
            OENTOKEN = 55
            INSTRUMENT_TYPE = 56
            VOLT = 58
            BUYSELL = 60
        End Enum

        ''' <summary>Fields of a trade record that the trade book's filter compares.</summary>
        Public Enum MsgTrdReplyIndex
            CHNGCTR = 4
            OENTOKEN = 36
            CPCODE = 34
            USR_ID = 32
            MKT = 35
            STRK_PRC = 39
            BUYSELL = 41
        End Enum

        Public Enum MsgTrdReplyIndexpFastTradeIndex
            ID = 2
            EXCH = 3
            SEGMENT = 4
            OEPTOKEN = 5
            TNO = 8
            QTY = 9
            PRICE = 10
            ONO = 11
            ALO = 17
            RMKS = 24
            USR_ID = 32
            INSTTYPE = 35
            SCRIPNAME = 36
            SERIES = 37
            EXPDT = 38
            STRIKEPRC = 39
            OPTIONTYPE = 40
            BUYSELL = 41
            MGTING = 42
            VALUE = 43
            TTM = 45
            LOGTIME = 46
        End Enum

        Public Enum ExchangeSegment
            EXCHANGE = 3
            SEGMENT = 4
            OEPTOKEN = 5
        End Enum

        Public Enum ExchangeSegmentTrdBk
            EXCHANGE = 3
            SEGMENT = 4
            OEPTOKEN = 5
        End Enum

        ''' <summary>Slots of mstrFilterParam as the search control fills them.</summary>
        Public Enum ListOrderFilterParams
            FilterExchange = 0
            FilterToken = 2
            FilterExpiry = 3
            FilterStrikePrice = 4
            FilterSegment = 5
            FilterMarket = 6
            FilterOptionType = 7
        End Enum

    End Module

End Namespace

''' <summary>Exchange and market ids as the SLB trade book names them (the values of Constants.General).</summary>
Public Enum ExchangeID
    NSE = Constants.General.EX_NSE_VALUE
End Enum

Public Enum MarketID
    CD = Constants.General.MKT_CURRENCY_VALUE
    SLBS = Constants.General.MKT_SLB_VALUE
End Enum

Namespace Rules

    ''' <summary>Text the books put between the "|" of a blank record's fields (empty, as the other books build them).</summary>
    Public Module common
        Public Const value_seperator As String = ""
    End Module

End Namespace
