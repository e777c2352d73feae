''' <summary>
''' Keeps the user's crawl settings in module-level fields so any part of the program reads the same
''' values once they are set. Every setting, including the delay and the scrape on/off choices, is
''' held as a String, so callers interpret the text themselves, and an unset setting is Nothing.
''' </summary>
Public Module SettingsTransfer


#Region "Settings"
   
    ''' <summary>
    ''' Public alongside its property, so code can bypass UseProxyOrNot and read or write this field
    ''' directly; the same holds for each Public backing field below.
    ''' </summary>
    Public strUseProxy As String
    Public Property UseProxyOrNot() As String
        Get
            Return strUseProxy

        End Get
        Set(ByVal Value As String)
            strUseProxy = Value
        End Set
    End Property
    Public strProxyPath As String

    Public Property ProxyFilePath() As String
        Get
            Return strProxyPath
        End Get
        Set(ByVal Value As String)
            strProxyPath = Value
        End Set
    End Property

    Public strProxyUserName As String
    Public Property ProxyUserName() As String
        Get
            Return strProxyUserName
        End Get
        Set(ByVal Value As String)
            strProxyUserName = Value
        End Set
    End Property

    Public strProxyPassword As String
    Public Property ProxyPassword() As String
        Get
            Return strProxyPassword
        End Get
        Set(ByVal Value As String)
            strProxyPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, so a caller must parse it to a number before using it as a delay; it stays
    ''' Nothing until set.
    ''' </summary>
    Public strDelay As String
    Public Property RequestDelaySecond() As String
        Get
            Return strDelay
        End Get
        Set(ByVal Value As String)
            strDelay = Value
        End Set
    End Property

    Public strDebug As String
    Public Property DebugEnableOrNot() As String
        Get
            Return strDebug
        End Get
        Set(ByVal Value As String)
            strDebug = Value
        End Set
    End Property

    Public strTitleScrape As String
    Public Property TitleScrapeorNot() As String
        Get
            Return strTitleScrape
        End Get
        Set(ByVal Value As String)
            strTitleScrape = Value
        End Set
    End Property
    Public strAsinScrape As String
    Public Property AsinScrapeorNot() As String
        Get
            Return strAsinScrape
        End Get
        Set(ByVal Value As String)
            strAsinScrape = Value
        End Set
    End Property
    Public strDescScrape As String
    Public Property DescScrapeorNot() As String
        Get
            Return strDescScrape
        End Get
        Set(ByVal Value As String)
            strDescScrape = Value
        End Set
    End Property
    Public strSellerScrape As String
    Public Property SellerScrapeorNot() As String
        Get
            Return strSellerScrape
        End Get
        Set(ByVal Value As String)
            strSellerScrape = Value
        End Set
    End Property

    Public strSelPrice As String
    Public Property SelPriceOrNot() As String
        Get
            Return strSelPrice
        End Get
        Set(ByVal Value As String)
            strSelPrice = Value
        End Set
    End Property

    ''' <summary>
    ''' Private, unlike most other backing fields, so this value and strModelScrape can only be
    ''' changed through their properties.
    ''' </summary>
    Private strShipScrape As String
    Public Property ShipScrapeorNot() As String
        Get
            Return strShipScrape
        End Get
        Set(ByVal Value As String)
            strShipScrape = Value
        End Set
    End Property
    Private strModelScrape As String
    Public Property ModelNoScrapeorNot() As String
        Get
            Return strModelScrape
        End Get
        Set(ByVal Value As String)
            strModelScrape = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty string rather than Nothing and has no property, so it is reached only as
    ''' a field.
    ''' </summary>
    Public strPhoneScrape As String = ""
#End Region


End Module
