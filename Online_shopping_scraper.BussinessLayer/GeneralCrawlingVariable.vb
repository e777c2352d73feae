' Holds the crawler's process-wide state in module-level fields, so every caller reads and writes
' the same paths, counters, keyword lists and flags without passing them around. Most properties
' are Object-typed wrappers over public fields, so a write through either the property or the
' field is seen through both. The remaining methods keep small text states in files: each set/get
' pair overwrites and then reads back one file whose path field must be filled first, and writeLog
' appends timestamped lines. File errors are caught here rather than raised to the caller.
Imports System.Data.SqlClient
Public Module GeneralCrawlingVariable

    Public strProcessbutttontext As String = ""
    Public IsCompleteKeyword As Boolean = False
    Public _IntPageCounter = 0
    Public _intReqPage As Integer = 0
    Public _strXMLpath As String = ""
    Public _strLogpath As String = ""
    Public _strOutPutpath As String = ""
    Public _strSourcePath As String = ""
    Public _arrUrlParamValue As New ArrayList()
    Public _arrcatAmazonURL As New ArrayList()
    Public _bolResShow As Boolean = False

    Public _arrTotalProcessedKeyword As New ArrayList
    Public _arrCompleteKeyword As New ArrayList
    Public _isStopped As Boolean = False
    Public _strProcessCounter As String = ""
    Public _strNewStatus As String = ""
    Public _statusFileName As String = ""
    Public _pageFileName As String = ""
    Public _ApplicationProcessStatusFileName As String = ""
    Public _ProcessURLFileName As String = ""
    ''' <summary>
    ''' Non-generic Queue, so items come out as Object and callers must cast them; nothing in this
    ''' module locks it.
    ''' </summary>
    Public CurrentRecordQueue As New Queue()

    Public _strProcesKeyword As String = ""

    'for handle grid view
    Public IntRemovedRowindex As Integer = 0
    Public _selectedCategory As String
    Public _selectedIndex As String
    Public _intRecordCount As Integer = 0
    Public _intUrlCount As Integer = 0
    Public IsProcessing As Boolean = False


    ''' <summary>
    ''' Untyped property, so Value arrives as Object and is converted to String on assignment; the
    ''' other path properties below follow the same pattern.
    ''' </summary>
    Public Property strXmlpath()
        Get
            Return _strXMLpath
        End Get
        Set(ByVal Value)
            _strXMLpath = Value
        End Set
    End Property


    Public Property strLogfileName()
        Get
            Return _strLogpath
        End Get
        Set(ByVal Value)
            _strLogpath = Value
        End Set
    End Property


    Public Property strOutPutFilepath()
        Get
            Return _strOutPutpath
        End Get
        Set(ByVal Value)
            _strOutPutpath = Value
        End Set
    End Property


    Public Property strSourcePath()
        Get
            Return _strSourcePath
        End Get
        Set(ByVal Value)
            _strSourcePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning anything that is not an ArrayList or Nothing through this setter fails at run time
    ''' with an invalid cast, since the backing field is typed ArrayList.
    ''' </summary>
    Public Property arrTotalProcessedKeyword()
        Get
            Return _arrTotalProcessedKeyword
        End Get
        Set(ByVal Value)
            _arrTotalProcessedKeyword = Value
        End Set
    End Property

    Public Property arrCompleteKeyword()
        Get
            Return _arrCompleteKeyword
        End Get
        Set(ByVal Value)
            _arrCompleteKeyword = Value
        End Set
    End Property

    Public Property isStopped()
        Get
            Return _isStopped
        End Get
        Set(ByVal Value)
            _isStopped = Value
        End Set
    End Property

    Public Property strProcessCounter()
        Get
            Return _strProcessCounter
        End Get
        Set(ByVal Value)
            _strProcessCounter = Value
        End Set
    End Property

    Public Property strNewStatus()
        Get
            Return _strNewStatus
        End Get
        Set(ByVal Value)
            _strNewStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Opens the log in append mode and closes it on each call, so each message becomes one line;
    ''' Date.Now.ToString() follows the current culture's format. Any error, including an unset log
    ''' path, is swallowed so logging never interrupts the caller.
    ''' </summary>
    Public Sub writeLog(ByVal strMsg As String, Optional ByVal bolShowLog As Boolean = True)
        Try
            Dim SW As New System.IO.StreamWriter(_strLogpath, True)
            SW.WriteLine(Date.Now.ToString() & " : " & strMsg)
            SW.Close()
        Catch ex As Exception
        End Try
    End Sub
   
    Public Sub WritePageSource(ByVal ps As String, ByVal filename As String)

        Try
            ' Overwrites rather than appends, so the file holds only the latest page source;
            ' failures are reported through writeLog.
            Dim sw As New System.IO.StreamWriter(filename, False)
            sw.Write(ps)
            sw.Close()
        Catch ex As Exception
            writeLog("Problem in writePageSource : " & ex.Message)
        End Try

    End Sub

    Public Function getStatus()
        Try
            Dim sr As System.IO.StreamReader
            Dim str As String = Nothing
            ' The second argument turns off byte-order-mark encoding detection. Trim removes the
            ' line break setStatus adds, so a stored value reads back unchanged; a missing or
            ' unreadable file yields an empty string.
            sr = New System.IO.StreamReader(_statusFileName, False)
            str = sr.ReadToEnd.Trim
            sr.Close()
            Return str
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Sub setStatus(ByVal status As String)
        Try
            Dim sw As New System.IO.StreamWriter(_statusFileName, False)
            sw.WriteLine(status)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same read as getStatus on the page file, but on failure it falls through without a Return
    ''' and so yields Nothing instead of an empty string.
    ''' </summary>
    Public Function getStatus_page()
        Try
            Dim sr As System.IO.StreamReader
            Dim str As String = Nothing
            sr = New System.IO.StreamReader(_pageFileName, False)
            str = sr.ReadToEnd.Trim
            sr.Close()
            Return str
        Catch ex As Exception
        End Try


    End Function
    Public Sub setStatus_page(ByVal status As String)
        Try
            Dim sw As New System.IO.StreamWriter(_pageFileName, False)
            sw.WriteLine(status)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub setStatus_process(ByVal status As String)
        Try
            Dim sw As New System.IO.StreamWriter(_ApplicationProcessStatusFileName, False)
            sw.WriteLine(status)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads back what setStatus_process wrote, trimmed; if the file cannot be read it falls
    ''' through and returns Nothing, so callers get Nothing rather than empty text.
    ''' </summary>
    Public Function getStatus_process() As String
        Try
            Dim sr As System.IO.StreamReader
            Dim str As String = Nothing
            sr = New System.IO.StreamReader(_ApplicationProcessStatusFileName, False)
            str = sr.ReadToEnd.Trim
            sr.Close()
            Return str
        Catch ex As Exception
        End Try
    End Function


    Public Sub setStatus_processurl(ByVal status As String)
        Try
            Dim sw As New System.IO.StreamWriter(_ProcessURLFileName, False)
            sw.WriteLine(status)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pairs with setStatus_processurl on its own file, with the same trimming and the same Nothing
    ''' result when the read fails.
    ''' </summary>
    Public Function getStatus_processurl() As String
        Try
            Dim sr As System.IO.StreamReader
            Dim str As String = Nothing
            sr = New System.IO.StreamReader(_ProcessURLFileName, False)
            str = sr.ReadToEnd.Trim
            sr.Close()
            Return str
        Catch ex As Exception

        End Try
    End Function

End Module
