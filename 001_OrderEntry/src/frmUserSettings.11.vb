' Copies the values now on the user-settings screen into each stored settings entry that one
' market-segment key covers. A key is text of the form exchange|market|buy-sell, and any part may
' be the "all" value. SaveControlData decodes the key, and for each part that is "all" it walks
' the exchange combo, the market combo, or the buy, sell and all sides. It builds one concrete key
' per combination and hands it to ApplyDataFortheKey. The combos supply exchange and market names,
' which gobjUtilityEMS turns into IDs, and DoModifyFlag is held False for the whole pass.
Option Strict Off
Option Explicit On

Imports GUI
Imports Constants.General
Imports System.Windows.Forms
Imports System.Linq
Partial Public Class frmUserSettings
    Inherits cmpForm

    ''' <summary>
    ''' The optional key lets a caller save the screen under a key captured earlier; without it the
    ''' current combo selection builds the key. Each path that reaches the end returns True.
    ''' </summary>
    Private Function SaveControlData(Optional ByVal lstrMktSegKey As String = "") As Boolean
        '====================================================================
        'PURPOSE: Save all controls data into the User's control data
        '====================================================================
        Dim lstrKey As String = ""
        Dim lintCnt1, lintCnt2 As Integer
        Dim ExchIDz, MktIDs, lstrKey1 As String
        Dim lstrExch, lstrMktID, lstrBuySell As String
        Dim lintBuySell As Integer


        'If the key is not passed , only then get the key for the current selection
        'if it is passed - mostly save the screen data in -respect to that key
        'coz by the time we need to save the screen data to some different control- key due to selction on the current
        'key , the combos might have changed

        If lstrMktSegKey = "" Then
            lstrKey = GetMktSegKey("", "", "")
        Else
            lstrKey = lstrMktSegKey
        End If

        ' DoModifyFlag stays False while keys are applied and is set back only on the last lines,
        ' so an exception in between leaves it False.
        DoModifyFlag = False

        'break the current key into its respective components
        ExchIDz = ""
        MktIDs = ""
        lstrBuySell = ""
        lintCnt1 = 0
        lintCnt2 = 0
        ' The three parts are reset to empty first, so the branch tests below see only what
        ' DecodeKey sets for this key.
        DecodeKey(lstrKey, ExchIDz, MktIDs, lstrBuySell)

        ' When the exchange part is "all", every entry in the exchange combo gets its own keys,
        ' the "all" entry included; the market and buy-sell parts choose the inner loops.
        If ExchIDz = ALL_VALUE Then
            If MktIDs <> ALL_VALUE And lstrBuySell = ALL_VALUE Then
                ' Example: market M, buy-sell "all", combo items ALL, X and Y give 3 exchanges
                ' times 3 sides, so 9 calls to ApplyDataFortheKey, fewer for any exchange whose ID
                ' comes back "0".
                For lintCnt1 = 0 To cboExchange.Items.Count - 1
                    lstrKey = ""
                    lstrExch = ""
                    ' The "all" combo entry has no exchange ID to look up, so it maps straight to
                    ' ALL_VALUE.
                    If cboExchange.Items(lintCnt1) = ALL_STR Then
                        lstrExch = ALL_VALUE
                    Else
                        lstrExch = gobjUtilityEMS.GetExchangeId(cboExchange.Items(lintCnt1))
                    End If

                    ' A "0" for the exchange or market ID skips that combination and writes no key
                    ' for it.
                    If MktIDs <> "0" And lstrExch <> "0" Then
                        ' lstrBuySell is reused here and ends each pass holding ALL_VALUE, the
                        ' value the branch test read, so each exchange builds the same three
                        ' sides.
                        lstrBuySell = BUY_VALUE
                        lstrKey = lstrExch & "|" & MktIDs & "|" & lstrBuySell
                        ApplyDataFortheKey(lstrKey)

                        lstrBuySell = SELL_VALUE
                        lstrKey = lstrExch & "|" & MktIDs & "|" & lstrBuySell
                        ApplyDataFortheKey(lstrKey)

                        lstrBuySell = ALL_VALUE
                        lstrKey = lstrExch & "|" & MktIDs & "|" & lstrBuySell
                        ApplyDataFortheKey(lstrKey)
                    End If
                Next
            ElseIf MktIDs <> ALL_VALUE And lstrBuySell <> ALL_VALUE Then
                For lintCnt1 = 0 To cboExchange.Items.Count - 1
                    lstrKey1 = ""
                    lstrExch = ""
                    If cboExchange.Items(lintCnt1) = ALL_STR Then
                        lstrExch = ALL_VALUE
                    Else
                        lstrExch = gobjUtilityEMS.GetExchangeId(cboExchange.Items(lintCnt1))
                    End If
                    If MktIDs <> "0" And lstrExch <> "0" Then
                        lstrKey1 = lstrExch & "|" & MktIDs & "|" & lstrBuySell
                        ApplyDataFortheKey(lstrKey1)
                    End If
                Next
            ElseIf MktIDs = ALL_VALUE And lstrBuySell <> ALL_VALUE Then
                For lintCnt1 = 0 To cboExchange.Items.Count - 1
                    lstrKey1 = ""
                    lstrExch = ""
                    If cboExchange.Items(lintCnt1) = ALL_STR Then
                        lstrExch = ALL_VALUE
                    Else
                        lstrExch = gobjUtilityEMS.GetExchangeId(cboExchange.Items(lintCnt1))
                    End If

                    For lintCnt2 = 0 To cboMarket.Items.Count - 1
                        lstrMktID = ""
                        If cboMarket.Items(lintCnt2) = ALL_STR Then
                            lstrMktID = ALL_VALUE
                        Else
                            lstrMktID = gobjUtilityEMS.GetMarketId(cboMarket.Items(lintCnt2))
                        End If

                        ' Only when both IDs are neither "0" nor "-9" is ValidMarketIDs asked for
                        ' the market ID. If it answers "0", the test that follows drops the pair.
                        If lstrMktID <> "-9" And lstrMktID <> "0" And lstrExch <> "-9" And lstrExch <> "0" Then
                            lstrMktID = gobjUtilityEMS.ValidMarketIDs(lstrExch, lstrMktID)
                        End If

                        If lstrMktID <> "0" And lstrExch <> "0" Then
                            lstrKey1 = lstrExch & "|" & lstrMktID & "|" & lstrBuySell
                            ApplyDataFortheKey(lstrKey1)
                        End If
                    Next
                Next
            ElseIf MktIDs = ALL_VALUE And lstrBuySell = ALL_VALUE Then
                For lintCnt1 = 0 To cboExchange.Items.Count - 1
                    lstrKey1 = ""
                    lstrExch = ""
                    If cboExchange.Items(lintCnt1) = ALL_STR Then
                        lstrExch = ALL_VALUE
                    Else
                        lstrExch = gobjUtilityEMS.GetExchangeId(cboExchange.Items(lintCnt1))
                    End If

                    For lintCnt2 = 0 To cboMarket.Items.Count - 1
                        lstrMktID = ""
                        If cboMarket.Items(lintCnt2) = ALL_STR Then
                            lstrMktID = ALL_VALUE
                        Else
                            lstrMktID = gobjUtilityEMS.GetMarketId(cboMarket.Items(lintCnt2))
                        End If

                        If lstrMktID <> "-9" And lstrMktID <> "0" And lstrExch <> "-9" And lstrExch <> "0" Then
                            lstrMktID = gobjUtilityEMS.ValidMarketIDs(lstrExch, lstrMktID)
                        End If

                        If lstrMktID <> "0" And lstrExch <> "0" Then
                            lstrBuySell = BUY_VALUE
                            lstrKey1 = lstrExch & "|" & lstrMktID & "|" & lstrBuySell
                            ApplyDataFortheKey(lstrKey1)

                            lstrBuySell = SELL_VALUE
                            lstrKey1 = lstrExch & "|" & lstrMktID & "|" & lstrBuySell
                            ApplyDataFortheKey(lstrKey1)

                            lstrBuySell = ALL_VALUE
                            lstrKey1 = lstrExch & "|" & lstrMktID & "|" & lstrBuySell
                            ApplyDataFortheKey(lstrKey1)
                        End If
                    Next
                Next
            End If

        ElseIf ExchIDz <> ALL_VALUE Then
            lstrKey1 = ""
            ' Fixed market with all sides: three keys, buy, sell and all, if neither ID is "0".
            If MktIDs <> ALL_VALUE And lstrBuySell = ALL_VALUE Then
                lstrMktID = MktIDs
                If lstrMktID <> "0" And ExchIDz <> "0" Then
                    lstrBuySell = BUY_VALUE
                    lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lstrBuySell
                    ApplyDataFortheKey(lstrKey1)

                    lstrBuySell = SELL_VALUE
                    lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lstrBuySell
                    ApplyDataFortheKey(lstrKey1)

                    lstrBuySell = ALL_VALUE
                    lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lstrBuySell
                    ApplyDataFortheKey(lstrKey1)
                End If

            ElseIf MktIDs = ALL_VALUE And lstrBuySell <> ALL_VALUE Then
                For lintCnt2 = 0 To cboMarket.Items.Count - 1
                    lstrMktID = ""
                    If cboMarket.Items(lintCnt2) = ALL_STR Then
                        lstrMktID = ALL_VALUE
                    Else
                        lstrMktID = gobjUtilityEMS.GetMarketId(cboMarket.Items(lintCnt2))
                    End If

                    ' Same rule as in the exchange loop: ValidMarketIDs is consulted only for
                    ' pairs without "0" or "-9", and a "0" result skips the key.
                    If lstrMktID <> "-9" And lstrMktID <> "0" And ExchIDz <> "-9" And ExchIDz <> "0" Then
                        lstrMktID = gobjUtilityEMS.ValidMarketIDs(ExchIDz, lstrMktID)
                    End If

                    If lstrMktID <> "0" And ExchIDz <> "0" Then
                        lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lstrBuySell
                        ApplyDataFortheKey(lstrKey1)
                    End If
                Next

            ElseIf MktIDs <> ALL_VALUE And lstrBuySell <> ALL_VALUE Then
                lstrMktID = MktIDs
                If lstrMktID <> "0" And ExchIDz <> "0" Then
                    lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lstrBuySell
                    ApplyDataFortheKey(lstrKey1)
                End If

            ElseIf MktIDs = ALL_VALUE And lstrBuySell = ALL_VALUE Then
                For lintCnt2 = 0 To cboMarket.Items.Count - 1
                    lstrMktID = ""
                    If cboMarket.Items(lintCnt2) = ALL_STR Then
                        lstrMktID = ALL_VALUE
                    Else
                        lstrMktID = gobjUtilityEMS.GetMarketId(cboMarket.Items(lintCnt2))
                    End If

                    If lstrMktID <> "-9" And lstrMktID <> "0" And ExchIDz <> "-9" And ExchIDz <> "0" Then
                        lstrMktID = gobjUtilityEMS.ValidMarketIDs(ExchIDz, lstrMktID)
                    End If

                    If lstrMktID <> "0" And ExchIDz <> "0" Then
                        ' This branch carries the side in the Integer lintBuySell, so & turns the
                        ' number into text when the key is built; the other branches use the
                        ' string lstrBuySell.
                        lintBuySell = BUY_VALUE
                        lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lintBuySell
                        ApplyDataFortheKey(lstrKey1)

                        lintBuySell = SELL_VALUE
                        lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lintBuySell
                        ApplyDataFortheKey(lstrKey1)

                        lintBuySell = ALL_VALUE
                        lstrKey1 = ExchIDz & "|" & lstrMktID & "|" & lintBuySell
                        ApplyDataFortheKey(lstrKey1)
                    End If
                Next
            End If
        End If

        ' Modification tracking resumes only after all keys for this save are applied.
        DoModifyFlag = True
        Return True

    End Function
End Class
