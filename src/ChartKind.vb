''' <summary>
''' The chart-folder kinds. A folder kind (SetMode 0 to 4) and the kind ProcessNode passes to
''' PriceHistory.Refresh for the same folder share a value, and each value Refresh acts on is one of
''' those: stock folders download through QuoteFetcher (Fetcher, also the default of PriceHistory
''' and, as Best, of ConversionJob), index folders through QuoteDownloader, and fund and custom
''' folders hold manual and imported bars that Refresh does not download. Currency has none of
''' these, so Refresh rejects it.
''' </summary>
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
