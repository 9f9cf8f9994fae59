''' <summary>
''' Second part of Placeholder: the chart-folder kinds. A folder kind (SetMode 0 to 4) and the kind
''' ProcessNode passes to PriceHistory.Refresh for the same folder share a value, and each value
''' Refresh acts on is one of those. Best and Fetcher are the defaults of ConversionJob and
''' PriceHistory, and both download through QuoteFetcher. Currency has no source of its own, so
''' Refresh rejects it.
''' </summary>
Partial Friend NotInheritable Class Placeholder
    Friend Enum ChartKind
        Stock = 0
        Index = 1
        Fund = 2
        Currency = 3
        Custom = 4
        Trend = Stock
        MoneyFlow = Index
        Macd = Fund
        Volume = Currency
        Price = Custom
        Fetcher = Stock
        Best = Fetcher
        Downloader = Index
        Manual = Fund
        Imported = Custom
    End Enum
End Class
