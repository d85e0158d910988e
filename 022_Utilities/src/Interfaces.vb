Imports System.Data

''' <summary>
''' Database-provider contract. The connection is exposed only as IDbConnection, so callers stay on
''' the general ADO.NET interfaces. ConnectTo's user name and password default to empty.
''' </summary>
Public Interface IDBProvider
    'Purpose : Location of the database
    'Parameters: pstrDataBase : Represents the name of the database in which the tables are created
    Sub ConnectTo(ByVal pstrDataBasePathOrInstanceName As String, ByVal pstrDataSource As String, Optional ByVal pstrDatabaseUserName As String = "", Optional ByVal pstrDatabasePassword As String = "")

    'Purpose : Gives null string
    ReadOnly Property IsNull() As String

    'Purpose :opens connection specified datasource
    Function OpenConnection() As Boolean

    'Purpose: closes the connection
    Function CloseConnection() As Boolean

    'Purpose: gives list of tables in database
    Function GetListOfTables() As Generic.List(Of String)

    'Purpose: gives the database connection
    ReadOnly Property GetConnection() As IDbConnection
End Interface

''' <summary>
''' Tradable-instrument contract. It inherits ICloneable, so every implementation must supply Clone.
''' Token, sequence id, board lot quantity, tick size, BCNID and NCNID are Long, while the default
''' DQ, quantity, price and protection percentage are text.
''' </summary>
Public Interface IScript
    Inherits System.ICloneable

    'Purpose : Control Symbol
    'Parameters: 
    '           pstrSymbol as String represents the script Symbol
    Property Symbol() As String

    'Purpose : Control Name
    'Parameters: 
    '           pstrName as String represents the script Name
    Property Name() As String

    'Purpose : Get/Set Series
    Property Series() As String

    'Purpose : Get/Set Id 
    'Parameters: 
    '           plngId as Long represents the script id
    Property Id() As Long

    'Purpose : Get/Set Token 
    'Parameters: 
    '           pstrToken as String represents the script token
    Property Token() As Long

    'Purpose : Get/Set SequenceId 
    'Parameters: 
    '           pstrSequenceId as String represents the script SequenceId
    Property SequenceId() As Long

    'Purpose : Get/Set BoardLotQuantity 
    'Parameters: 
    '           plngBoardLotQuantity as long represents the script's board lot quantity
    Property BoardLotQuantity() As Long

    'Purpose : Get/Set TickSize 
    'Parameters: 
    '           plngTickSize as long represents the script's tick size
    Property TickSize() As Long

    'Purpose : Get/Set ExchangeId 
    'Parameters: 
    '           pintExchange as int32 represents the script's exchange
    Property ExchangeId() As Integer

    'Purpose : Get/Set Market 
    'Parameters: 
    '           pintMarket as int32 represents the script's market
    Property MarketId() As Integer

    'Purpose : Get/Set default DQ field 
    'Parameters: 
    '           pstrDefaultDQ as String represents the script's default DQ
    Property defaultDQ() As String

    'Purpose : Get/Set default quantity field 
    'Parameters: 
    '           pstrDefaultQTY as String represents the script's default quantity
    Property defaultQTY() As String

    'Purpose : Get/Set default price field 
    'Parameters: 
    '           pstrDefaultPrice as String represents the script's default price
    Property defaultPrice() As String

    'Purpose : Get/Set default protection percentage field 
    'Parameters: 
    '           pstrDefaultProtPer as String represents the script's default protection percentage
    Property defaultProtPer() As String

    'Purpose : Get/Set default order settings flag 
    'Parameters: 
    '           pblnIsDefaultOrdSettings as Boolean represents whether the script uses default order settings
    Property IsDefaultOrdSettings() As Boolean

    'Purpose : Control BCNID
    'Parameters: 
    '           pintBCNID as Long represents the script.BCNID
    Property BCNID() As Long

    'Purpose : Control NCNID
    'Parameters: 
    '           pintNCNID as Long represents the script.NCNID
    Property NCNID() As Long

    'Purpose : Control Stage
    'Parameters: 
    '           pintStage as String represents the script.Stage
    Property Stage() As String

    'Purpose : Control DecimalLocator
    'Parameters: 
    '           pintDecimalLocator as Int32 represents the script's decimal locator
    Property DecimalLocator() As Int32

End Interface
