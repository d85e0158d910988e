' Groups an exchange id and a market id into one value type.
Namespace UtilitiesHelper
    Friend Structure MyExMktKey
        Public ExchangeId As Int32
        Public MarketId As Int32
    End Structure

End Namespace
