''' <summary>
''' Holds the string keys shared by key-map code as Shared ReadOnly fields, so callers refer to one
''' copy of each key instead of repeating the literal. Because they are ReadOnly rather than Const,
''' the values are set when the type initializes and cannot be used where a compile-time constant is
''' required, such as an attribute argument or another Const.
''' </summary>
Public class KeyMapConstants
  Public Shared readonly TOKEN               as string = "TOKEN"
  Public Shared readonly EXCHANGE                 as string = "EXCHANGE"
  Public Shared readonly MARKET                   as string = "MARKET"
  Public Shared readonly SEGMENT                  as string = "SEGMENT"
  Public Shared readonly INSTRUMENT               as string = "INSTRUMENT"
  Public Shared readonly ORDERNUMBER              as string = "ORDERNUMBER"
  Public Shared readonly TRADENUMBER              as string = "TRADENUMBER"
  Public Shared readonly ID               as string = "ID"
  Public Shared readonly KEY               as string = "KEY"
  Public Shared readonly DELINTRA               as string = "DELINTRA"
  Public Shared readonly USERID               as string = "USERID"
  Public Shared readonly MPID               as string = "MPID"
  Public Shared readonly BQTY               as string = "BQTY"
  Public Shared readonly BVAL               as string = "BVAL"
  Public Shared readonly SQTY               as string = "SQTY"
  Public Shared readonly SVAL               as string = "SVAL"
  Public Shared readonly CFQTY               as string = "CFQTY"
  Public Shared readonly CFVAL               as string = "CFVAL"
  Public Shared readonly CFAVPR               as string = "CFAVPR"
  Public Shared readonly BFVAL               as string = "BFVAL"
  Public Shared readonly BFQTY               as string = "BFQTY"
  Public Shared readonly BFAVPR               as string = "BFAVPR"
   Public Shared readonly CMP               as string = "CMP"
  Public Shared readonly M2M               as string = "M2M"
  ''' <summary>
  ''' The value is "P/L" rather than the field name, so anything that matches by value must use this
  ''' exact string.
  ''' </summary>
  Public Shared readonly PROFITLOSS               as string = "P/L"
  ''' <summary>
  ''' The value "M2M+PL" contains a plus sign and differs in spelling from the field name.
  ''' </summary>
  Public Shared readonly MTMPL               as string = "M2M+PL"
  Public Shared readonly DEALER               as string = "DEALER"
  ''' <summary>
  ''' From here on, several values contain spaces or mixed case, such as "TOTAL QUANTITY" and "Total
  ''' Price", so a case-sensitive lookup needs the exact text.
  ''' </summary>
  Public Shared readonly TOTALQTY               as string = "TOTAL QUANTITY"
  Public Shared readonly TOTALPENDINGQTY               as string = "TOTAL PENDING QTY"
  Public Shared readonly TOTALVALUE               as string = "TOTAL VALUE"
  Public Shared readonly TOTALPRICE               as string = "Total Price"
  Public Shared readonly MARKETLOT               as string = "MarketLot"
  ''' <summary>
  ''' DealerID holds "DEALER ID" with a space, which is distinct from DEALER above, so the two keys
  ''' never collide.
  ''' </summary>
  Public Shared readonly DealerID               as string = "DEALER ID"
  Public Shared readonly UniqueIdentifier               as string = "UNIQUE IDENTIFIER"
  Public Shared readonly CMPIndentifier               as string = "CMP Identifier"
  Public Shared readonly LTREPORATE               as string = "LT Repo Rate"
  ''' <summary>
  ''' The _NSE fields pair with CMP, M2M, MTMPL and CMPIndentifier above. Their values keep the _NSE
  ''' suffix, except CMPIndentifier_NSE, whose value is "CMPNSEIdentifier".
  ''' </summary>
  Public Shared readonly CMP_NSE               as string = "CMP_NSE"
  Public Shared readonly M2M_NSE               as string = "M2M_NSE"
  Public Shared readonly MTMPL_NSE               as string = "M2M+PL_NSE"
  Public Shared readonly CMPIndentifier_NSE               as string = "CMPNSEIdentifier"
  Public Shared readonly BSETOKEN               as string = "BSETOKEN"
  Public Shared readonly NSETOKEN               as string = "NSETOKEN"
  Public Shared readonly ISIN               as string = "ISIN"
  ''' <summary>
  ''' The Day fields use spaced upper-case values such as "DAY AV PR", and DayPL keeps the slash as
  ''' "DAY P/L".
  ''' </summary>
  Public Shared readonly DayQty               as string = "DAY QTY"
  Public Shared readonly DayAvPr               as string = "DAY AV PR"
  Public Shared readonly DayVal               as string = "DAY VAL"
  Public Shared readonly DayM2M             as string = "DAY M2M"
  Public Shared readonly DayPL        as String = "DAY P/L"
  Public Shared readonly DayM2M_NSE        as String = "DAY M2M_NSE"
End Class
