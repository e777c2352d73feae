' Searches Amazon for each queued keyword, walks every result page, opens each product page and
' writes one row per seller offer, or one row for the product when no offers link is found, to a
' CSV file and to CurrentRecordQueue. mainScraping builds the search URL for a keyword and hands
' the first (or resumed) result page to GetData. GetData finds product links with the FindProduct
' variants and calls DetailsScrape for each. DetailsScrape fetches the product page and, when an
' offers link is found, the seller page, then applies the user's field settings. Progress is
' shared through module-level state: isStopped is checked between steps, and
' setStatus/setStatus_page persist a "keyword,row" counter and a page number that a later run
' started with "btnresume" uses to skip work already done.
Imports System.Text.RegularExpressions
Imports Online_shopping_scraper.DataLayer

Public Class AmazonScrapper

    ''' <summary>
    ''' Data-layer writer; DetailsScrape uses it to append each finished record to the CSV output.
    ''' </summary>
    Dim objDLXmlMethod As XmlMethod = New XmlMethod()
    ''' <summary>
    ''' Helper used for every page download and every substring, regex and cleanup step in this
    ''' class.
    ''' </summary>
    Dim objBLScrappingFunction As GeneralCrawlingMethods = New GeneralCrawlingMethods()
    ''' <summary>
    ''' Set to False whenever an exception is caught in mainScraping; starts True for each new
    ''' instance.
    ''' </summary>
    Dim retValue As Boolean = True
    ''' <summary>
    ''' Scratch value shared by mainScraping and GetData: the leading index taken from strNewStatus
    ''' during resume skipping.
    ''' </summary>
    Dim strtmpStatus As String = ""
    ''' <summary>
    ''' Page number read back through getStatus_page for the keyword being processed; empty or "0"
    ''' means the first page.
    ''' </summary>
    Dim strPageCounter As String = ""

    ''' <summary>
    ''' Runs the whole keyword list in order and returns early whenever isStopped is set, leaving
    ''' _bolResShow True. The saved status lets a stopped run pick up at the same keyword, product
    ''' row and result page.
    ''' </summary>
    Public Sub mainScraping()

        Try
            Dim strSource As String = ""
            Dim catUrl As String = ""
            Dim arrDepartmentTitles As ArrayList = New ArrayList()
            Dim arrDepartmentLinks As ArrayList = New ArrayList()
            isStopped = False
            ' A fresh start clears the saved keyword and page counters; a resume loads the saved
            ' "keyword,row" text into both strProcessCounter and strNewStatus so the loops below
            ' can skip forward. Any other button text leaves both values as they were.
            If strProcessbutttontext = "btnstartkeyword" Then
                strProcessCounter = ""
                strNewStatus = strProcessCounter
                setStatus("")
                setStatus_page("")
            ElseIf strProcessbutttontext = "btnresume" Then
                strProcessCounter = getStatus().ToString()
                strNewStatus = strProcessCounter

            End If

            ' RowKeyword is zero-based, which is the form stored in the saved status and compared
            ' against below.
            For RowKeyword As Integer = 0 To arrTotalProcessedKeyword.Count - 1

                ' One-based position plus the keyword text, used in the error log so a failing
                ' keyword can be found in the list.
                _strProcesKeyword = (RowKeyword + 1).ToString + " " + arrTotalProcessedKeyword(RowKeyword).ToString

                If isStopped = False Then
                    ' Resume skipping: while strNewStatus still holds "keyword,row", keywords
                    ' before the saved one are skipped. At the saved keyword only the row part is
                    ' kept for GetData. Example: saved "2,5" skips keywords 0 and 1; at keyword 2
                    ' strNewStatus becomes "5".
                    If Not String.IsNullOrEmpty(strNewStatus) Then
                        If strNewStatus.Contains(",") Then
                            If strNewStatus.Contains(",") Then
                                strtmpStatus = strNewStatus.Substring(0, strNewStatus.IndexOf(","))
                            Else
                                strtmpStatus = strNewStatus
                            End If
                            If strtmpStatus = (RowKeyword).ToString() Then
                                If strNewStatus.Contains(",") Then
                                    strNewStatus = strNewStatus.Substring(strNewStatus.IndexOf(",") + 1)
                                Else
                                    strNewStatus = ""
                                End If

                            Else
                                ' Not the saved keyword yet, so nothing is fetched for this one.
                                Continue For
                            End If
                        Else
                            ' Without a comma the keyword is skipped.
                            Continue For
                        End If
                    End If
                End If

                ' On resume strProcessCounter keeps the loaded "keyword,row" value, so the
                ' saved point is written back unchanged. A fresh run, and a resumed run once
                ' its saved row is reached, saves "N," with no row yet.
                If Not strProcessbutttontext.Equals("btnresume") OrElse String.IsNullOrEmpty(strNewStatus) Then
                    setStatus("")
                    strProcessCounter = RowKeyword.ToString() + ","
                End If
                ' The counter is saved before any page is fetched, so a stop here leaves the run
                ' resumable at this keyword.
                If isStopped = True Then
                    _bolResShow = True
                    Return
                Else
                    setStatus(strProcessCounter)
                End If

                ' The keyword list entry becomes the search term; only the text before the first
                ' "+" is used.
                catUrl = arrTotalProcessedKeyword(RowKeyword).ToString()

                Try
                    Dim arrkw As String() = catUrl.Split("+"c)

                    If Not arrkw(0) = "" Then

                        ' Encodes the term for the query string. Example: "salt & pepper" becomes
                        ' "salt %26 pepper" and then "salt+%26+pepper".
                        arrkw(0) = arrkw(0).Replace("&", "%26").Trim()
                        arrkw(0) = arrkw(0).Replace(" ", "+").Trim()
                    End If
                    catUrl = "http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Daps&field-keywords=" & arrkw(0)

                    ' Index 0 searches all departments; any other index picks the category URL at
                    ' position index minus 1 and appends the keyword, e.g. index 3 uses
                    ' _arrcatAmazonURL(2).
                    If Not (_selectedIndex = 0) Then
                        catUrl = _arrcatAmazonURL((_selectedIndex - 1)).ToString()
                        catUrl = (catUrl & ("&field-keywords=" + arrkw(0)))
                    End If
                    writeLog("Process on CategoryUrl: " & catUrl, True)
                    ' First result page for the keyword; a resumed page number may replace it
                    ' below.
                    strSource = objBLScrappingFunction.str_Getpagesource(catUrl)


                    '*************************************multipage**************************************'
                    ' multipage condition.

                    strPageCounter = getStatus_page().ToString()
                    ' Resume on a later page: the first page's next-page link is rewritten to
                    ' point at the saved page and that page is fetched instead.
                    If (Not String.IsNullOrEmpty(strPageCounter)) Then

                        Dim strnextpgsource As String = ""

                        If (Not String.IsNullOrEmpty(strPageCounter)) AndAlso (strPageCounter <> "0") Then
                            Dim reg As String = ""
                            Dim strNextpagelink As String = ""
                            Dim strpageno As String = ""


                            ' The next-page link sits between the pagnNext marker and the closing
                            ' span; only its href value is kept.
                            If strSource.Contains("class=""pagnNext""") Then
                                strNextpagelink = objBLScrappingFunction.str_GetSubString(strSource, "class=""pagnNext""", "</span>")
                                If strNextpagelink.Contains("href") Then
                                    strNextpagelink = objBLScrappingFunction.str_GetSubString(strNextpagelink, "href=""", """>")
                                End If
                            End If

                            ' Relative links get the site root prepended so they can be fetched
                            ' directly.
                            If strNextpagelink <> "" AndAlso (Not strNextpagelink.StartsWith("http://www.amazon.com")) Then
                                strNextpagelink = "http://www.amazon.com" + strNextpagelink

                            End If
                            ' Without a next-page link the keyword has one result page, which
                            ' strSource already holds.
                            If strNextpagelink <> "" Then
                                ' Both the page= and sr_pg_ parts of the link are set to the saved
                                ' number. Example: saved "3" turns "page=2" into "page=3" and
                                ' "sr_pg_2" into "sr_pg_3".
                                Dim [next] As Match = Regex.Match(strNextpagelink, "page=[0-9]+")

                                strpageno = [next].Value

                                strNextpagelink = strNextpagelink.Replace(strpageno, "page=" + strPageCounter)


                                Dim nextpage As Match = Regex.Match(strNextpagelink, "sr_pg_[0-9]+")
                                reg = nextpage.Value


                                strNextpagelink = strNextpagelink.Replace(reg, "sr_pg_" + strPageCounter)


                                If strNextpagelink = String.Empty Or String.IsNullOrEmpty(strNextpagelink) Then
                                    If isStopped Then
                                        _bolResShow = True
                                        Return
                                    End If
                                End If
                                strSource = objBLScrappingFunction.str_Getpagesource(strNextpagelink)
                            End If

                        End If

                    End If
                    '***********************************************************************************'
                    If strSource.Contains("ERROR: The operation has timed out") Then
                        writeLog("ERROR: The operation has timed out", True)

                        If Not arrCompleteKeyword.Contains(arrTotalProcessedKeyword(RowKeyword).ToString()) Then
                            arrCompleteKeyword.Add(arrTotalProcessedKeyword(RowKeyword).ToString())
                        End If


                        Continue For
                    End If

                    ' Exact message with its double space; the shorter text checked further down
                    ' catches other forms of the same result.
                    If strSource.Contains("Your search  did not match any products.") Then
                        writeLog("Your search  did not match any products.", True)

                        If Not arrCompleteKeyword.Contains(arrTotalProcessedKeyword(RowKeyword).ToString()) Then

                            arrCompleteKeyword.Add(arrTotalProcessedKeyword(RowKeyword).ToString())
                        End If


                        Continue For
                    End If


                    ' This page text also ends the keyword, with no products gathered.
                    If strSource.Contains("See products available in your area") Then
                        writeLog("See products available in your area", True)

                        If Not arrCompleteKeyword.Contains(arrTotalProcessedKeyword(RowKeyword).ToString()) Then

                            arrCompleteKeyword.Add(arrTotalProcessedKeyword(RowKeyword).ToString())
                        End If


                        Continue For
                    End If
                    If strSource.Contains("did not match any products") Then
                        writeLog("No Result Found", True)

                        If Not arrCompleteKeyword.Contains(arrTotalProcessedKeyword(RowKeyword).ToString()) Then

                            arrCompleteKeyword.Add(arrTotalProcessedKeyword(RowKeyword).ToString())
                        End If


                        Continue For
                    End If
                    Dim Categorysource As String

                    ' Department list: the block after the Department heading is cut down to its
                    ' <ul>, then split into <li> entries.
                    Categorysource = objBLScrappingFunction.str_GetSubString(strSource, "<h2>Department</h2>", "</div>")
                    Categorysource = objBLScrappingFunction.str_GetSubString(Categorysource, "<ul", "</ul>")


                    arrDepartmentLinks = objBLScrappingFunction.arr_GetArray(Categorysource, "<li", "</li>")

                    ' The first list entry is dropped before the links are built.
                    If arrDepartmentLinks.Count > 0 Then
                        'first elementremove getstartindex
                        arrDepartmentLinks.RemoveAt(0)
                    End If
                    For intRow_Url_a As Integer = 0 To arrDepartmentLinks.Count - 1
                        If isStopped Then
                            ' Leaves the Try; the isStopped check right after it then returns.
                            Exit Try
                        End If
                        Dim strDepartmentTitle As String = String.Empty

                        catUrl = arrDepartmentLinks(intRow_Url_a)

                        strDepartmentTitle = objBLScrappingFunction.pattern(catUrl, "<span class=""refinementLink"">[^<]*")
                        catUrl = objBLScrappingFunction.pattern(catUrl, "href=""[^<]*""")

                        strDepartmentTitle = objBLScrappingFunction.str_Replace_junkcharacter(strDepartmentTitle)

                        catUrl = "www.amazon.com" + catUrl.Replace("href=""", "").Replace("""", "")

                        arrDepartmentLinks(intRow_Url_a) = catUrl
                        arrDepartmentTitles.Add(strDepartmentTitle)

                    Next
                    ' One more entry is dropped from the front once the links are built.
                    If arrDepartmentLinks.Count > 0 Then
                        'first elementremove getstartindex
                        arrDepartmentLinks.RemoveAt(0)
                    End If

                    ' Scrapes every result page of the keyword. GetData returns False when it
                    ' stops through Exit Function, so this inner check only sees stops after a
                    ' normal return; the check after the Try covers the rest.
                    If GetData(strSource) Then
                        If isStopped Then
                            _bolResShow = True
                            Return
                        End If
                    End If


                Catch ex As Exception
                    ' The error is logged. Execution falls through, so a keyword that failed
                    ' part way is still recorded as complete below.
                    retValue = False
                    writeLog("Error occurs on mainScraping keyword " + _strProcesKeyword + " : " + ex.ToString(), True)
                End Try
                ' Also catches stops raised inside GetData or DetailsScrape, and the Exit Try
                ' above.
                If isStopped Then
                    _bolResShow = True
                    Return
                End If

                ' Reached after success or a caught error, so the keyword is recorded complete
                ' either way.
                IsCompleteKeyword = True
                ' The saved page belongs to this keyword, so the next keyword starts on its first page.
                _IntPageCounter = 0
                setStatus_page("")

                ' The contains check keeps each keyword in arrCompleteKeyword at most once.
                If Not arrCompleteKeyword.Contains(arrTotalProcessedKeyword(RowKeyword).ToString()) Then
                    arrCompleteKeyword.Add(arrTotalProcessedKeyword(RowKeyword).ToString())
                End If
            Next
            ' All keywords done: saved keyword and page counters are cleared so the next resume
            ' has nothing to skip, and the final status text is shown.
            setStatus("")
            If isStopped Then
                _bolResShow = True
                Return
            End If
            setStatus("")
            setStatus_page("")
            setStatus_processurl("All Keywords Process Completed SuccessFully.")


        Catch ex As Exception
            retValue = False
            writeLog("Error occurs on MainScrapping function : " + ex.ToString(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Scrapes one keyword's result pages starting from strSource: finds product links, scrapes
    ''' each through DetailsScrape, then follows the next-page link until none is left or the run
    ''' stops. Returns True unless an exception was caught; Exit Function returns the function's
    ''' implicit value, False.
    ''' </summary>
    Private Function GetData(ByVal strSource As String) As Boolean
        ' Only an exception sets this to False; products that fail in DetailsScrape do not change
        ' it.
        Dim flag As Boolean = True

        Dim grabbedCurrentKeywordProduct As ArrayList = New ArrayList()
        Dim nextpage As String = String.Empty
        ' Counts products for which DetailsScrape returned True.
        Dim count As Integer = 0

        Try

            While True

                ' Result-page markup varies, so each link pattern is tried in turn until one
                ' yields any product URLs.
                grabbedCurrentKeywordProduct = FindProduct(strSource)

                If grabbedCurrentKeywordProduct.Count = 0 Then
                    grabbedCurrentKeywordProduct = FindProduct1(strSource)
                End If
                If grabbedCurrentKeywordProduct.Count = 0 Then
                    grabbedCurrentKeywordProduct = FindProduct2(strSource)
                End If
                If grabbedCurrentKeywordProduct.Count = 0 Then
                    grabbedCurrentKeywordProduct = FindProduct3(strSource)

                End If
                If grabbedCurrentKeywordProduct.Count = 0 Then
                    grabbedCurrentKeywordProduct = FindProduct4(strSource)

                End If
                ' urlRow is the product's position on the current page; it becomes the row half of
                ' the saved status.
                For urlRow As Integer = 0 To grabbedCurrentKeywordProduct.Count - 1

                    If isStopped = False Then
                        ' Finishes a resume: strNewStatus now holds only the saved row, so earlier
                        ' rows are skipped and the saved row is scraped again and clears it.
                        ' Example: remaining "5" skips rows 0 to 4 and processes row 5.
                        If Not String.IsNullOrEmpty(strNewStatus) Then
                            If strNewStatus.Contains(",") Then
                                strtmpStatus = strNewStatus.Substring(0, strNewStatus.IndexOf(","))
                            Else
                                strtmpStatus = strNewStatus
                            End If
                            If strtmpStatus = (urlRow).ToString() Then
                                If strNewStatus.Contains(",") Then
                                    strNewStatus = strNewStatus.Substring(strNewStatus.IndexOf(",") + 1)
                                Else
                                    strNewStatus = ""
                                End If

                            Else
                                Continue For
                            End If
                        End If
                    End If


                    ' Keeps the keyword half of the saved status and attaches the current row,
                    ' e.g. "2," with row 7 becomes "2,7". With nothing saved the result is ",7".
                    Dim strKeywordIndex As String = getStatus()
                    If (Not String.IsNullOrEmpty(strKeywordIndex)) Then
                        strKeywordIndex = strKeywordIndex.Substring(0, strKeywordIndex.IndexOf(","))
                    End If

                    strProcessCounter = strKeywordIndex + "," + urlRow.ToString()


                    ' Saved before the product is scraped, so a stop during DetailsScrape resumes
                    ' at this same row.
                    setStatus(strProcessCounter)
                    If isStopped = True Then
                        _bolResShow = True
                        Exit Function
                    Else
                        ' Only absolute links containing amazon.com are scraped; relative product
                        ' links are passed over.
                        If grabbedCurrentKeywordProduct(urlRow).ToString().Contains("amazon.com") Then
                            If DetailsScrape(grabbedCurrentKeywordProduct(urlRow)) Then
                                count = count + 1

                            End If
                        End If
                    End If


                Next

                ' Next page is found the same way as in mainScraping: the pagnNext span's href,
                ' made absolute.
                nextpage = String.Empty
                If strSource.Contains("class=""pagnNext""") Then
                    nextpage = objBLScrappingFunction.str_GetSubString(strSource, "class=""pagnNext""", "</span>")
                    If nextpage.Contains("href") Then
                        nextpage = objBLScrappingFunction.str_GetSubString(nextpage, "href=""", """>")
                    End If
                End If


                If nextpage <> "" AndAlso (Not nextpage.StartsWith("http://www.amazon.com")) Then
                    nextpage = "http://www.amazon.com" + nextpage

                End If
                ' No next-page link means the last result page has been handled.
                If nextpage = String.Empty Or String.IsNullOrEmpty(nextpage) Then
                    Exit While
                End If


                ' The page number is advanced and saved before fetching, so a resume returns to
                ' the page about to be scraped.
                _IntPageCounter = _IntPageCounter + 1
                setStatus_page(_IntPageCounter.ToString())

                ' nextpage is never empty here because of the exit above, so the else branch and
                ' the second empty check do not run.
                If Not nextpage = "" Then

                    strSource = objBLScrappingFunction.str_Getpagesource(nextpage)
                Else
                    setStatus_page("0")
                End If
                If nextpage = String.Empty Or String.IsNullOrEmpty(nextpage) Then

                    Exit While
                End If
                ' Stop check once per page, after the next page has been fetched.
                If isStopped Then
                    _bolResShow = True
                    Exit Function
                End If

            End While
        Catch ex As Exception
            flag = False
            writeLog("Error occurs on getdata function : " + ex.ToString(), True)
        End Try


        Return flag

    End Function



    ''' <summary>
    ''' Scrapes one product URL: fetches the page, reads title, description, price, ASIN, model
    ''' number and ISBNs, then writes one record per seller offer, or one record for the product
    ''' when the page has no offers link. Returns False on an empty or error page or a caught
    ''' exception. A stop exits through Exit Function, which returns False and skips the debug dump
    ''' at CONTINUESCRAPING.
    ''' </summary>
    Public Function DetailsScrape(ByVal url As String) As Boolean
        Dim flag As Boolean = True
        Dim urlstrpagesrc As String = String.Empty
        Dim Current_Url_Title As String = ""
        Dim Current_Url_Price As String = ""
        Dim Current_Url_Description As String = ""
        Dim Current_Url_ASIN As String = ""
        Dim Current_Url_ModelNumber As String = ""
        Dim strUrlAsin As String = String.Empty
        Dim strSellerPrice As String = String.Empty
        Dim strShippingPrice As String = String.Empty
        Dim strSellerDetail As String = String.Empty
        Dim strModelNo As String = String.Empty
        Dim Current_Url_ISBN13 As String = String.Empty
        Dim Current_Url_ISBN10 As String = String.Empty

        Try
            ' Errors while reading the id from the URL are ignored; the value is not used later in
            ' this method.
            Try
                If strUrlAsin = String.Empty Then
                    strUrlAsin = objBLScrappingFunction.str_GetSubString(url, "\/dp\/", "\/ref")
                End If

            Catch ex As Exception

            End Try


            ' flag is still True here, so this jump is not taken.
            If flag = False Then
                GoTo CONTINUESCRAPING

            End If


            If isStopped Then
                _bolResShow = True
                Exit Function
            End If

            ' The helper's result is checked for error text and emptiness before any parsing.
            urlstrpagesrc = objBLScrappingFunction.str_Getpagesource(url)


            ' A timeout jumps to the end with flag still True, so the product counts as scraped in
            ' GetData.
            If (urlstrpagesrc.Contains("ERROR: The operation has timed out")) Then
                writeLog("ERROR: The operation has timed out", True)
                GoTo CONTINUESCRAPING
            End If

            If urlstrpagesrc = "" Then
                flag = False
                GoTo CONTINUESCRAPING
            End If

            If (urlstrpagesrc.Contains("Access has been denied 127.0.0.1")) Then
                writeLog("Access has been denied 127.0.0.1", True)
                flag = False
                GoTo CONTINUESCRAPING
            End If

            ' Any other "ERROR: " text in the returned source is treated as a failed fetch.
            If (urlstrpagesrc.Contains("ERROR: ")) Then
                writeLog("ERROR: ", True)
                flag = False
                GoTo CONTINUESCRAPING
            End If
            If urlstrpagesrc.Equals("") Then
                writeLog("Page Source Empty ", True)
                flag = False
                GoTo CONTINUESCRAPING
            End If


            ' Scrape Current Url Title
            Try
                If isStopped Then
                    _bolResShow = True
                    Exit Function
                End If
                ' Title comes from the btAsinTitle span first; if that tag is missing or its close
                ' tag is absent, the exception leaves it empty and the <title> fallback below is
                ' used.
                If (urlstrpagesrc.Contains("<SPAN id=btAsinTitle>")) Then
                    Current_Url_Title = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<SPAN id=btAsinTitle>") + "<SPAN id=btAsinTitle>".Length)

                    Current_Url_Title = Current_Url_Title.Substring(0, Current_Url_Title.IndexOf("</SPAN>"))

                End If
            Catch ex As Exception

                Current_Url_Title = ""
            End Try
            If Current_Url_Title = "" Then
                Try
                    If isStopped Then
                        _bolResShow = True
                        Exit Function
                    End If
                    ' Case-insensitive <title> match, cleaned, with the "Amazon.com:" prefix
                    ' removed.
                    Current_Url_Title = objBLScrappingFunction.pattern(urlstrpagesrc, "<[Tt][Ii][Tt][Ll][Ee]>[^<]*</[Tt][Ii][Tt][Ll][Ee]>")

                    Current_Url_Title = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_Title)
                    Current_Url_Title = Current_Url_Title.Replace("Amazon.com:", "")
                Catch ex As Exception
                    Current_Url_Title = ""
                End Try
            End If


            ' Scrape Current Url Description
            If isStopped Then
                _bolResShow = True
                Exit Function
            End If

            Try
                If isStopped Then
                    _bolResShow = True
                    Exit Function
                End If

                ' Description is the text between the description header's wrapper div and the
                ' following emptyClear div, cleaned of markup by the helper.
                If Not urlstrpagesrc.IndexOf("<h3 class=""productDescriptionSource"">Product Description</h3>") = -1 Then
                    Dim description As String = ""
                    description = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<h3 class=""productDescriptionSource"">Product Description</h3>") + "<h3 class=""productDescriptionSource"">Product Description</h3>".Length)

                    If Not (description.IndexOf("<div class=""productDescriptionWrapper"">") = -1) Then
                        description = description.Substring(description.IndexOf("<div class=""productDescriptionWrapper"">")).Trim()

                        If Not (description.IndexOf("<div class=""emptyClear"">") = -1) Then
                            description = description.Substring(0, description.IndexOf("<div class=""emptyClear"">")).Trim()
                        End If


                        Current_Url_Description = objBLScrappingFunction.str_Replace_junkcharacter(description)

                        Current_Url_Description = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_Description)
                        ' Commas become semicolons so the description carries no commas into the
                        ' CSV row.
                        Current_Url_Description = Current_Url_Description.Replace(",", ";")


                    End If

                    If Current_Url_Description = String.Empty Then
                    End If


                End If
            Catch ex As Exception


            End Try


            If isStopped Then
                _bolResShow = True
                Exit Function
            End If
            ' Scrape Current Url Price
            Dim strCurrentPriceContent As String = urlstrpagesrc

            If Current_Url_Price = "" Then

                ' Currecny price

                Try
                    If isStopped Then
                        _bolResShow = True
                        Exit Function
                    End If

                    ' Price fallbacks in order: the ">Price:" table row, a priceLarge bold tag, a
                    ' price span, then plain "Price:" text up to the row end. Every lookup is
                    ' wrapped so a missing end marker leaves the price empty.
                    If Not strCurrentPriceContent.IndexOf(">Price:") = -1 Then
                        Dim strPriceText As String = strCurrentPriceContent.Substring(strCurrentPriceContent.IndexOf(">Price:") + ">Price:".Length).Trim()
                        strPriceText = strPriceText.Substring(0, strPriceText.IndexOf("</tr>")).Trim()

                        ' Hidden price: the popover URL template in the page has its merchantID
                        ' and asin placeholders filled, quotes and spaces removed, and is fetched
                        ' to read the priceLarge value.
                        If Not strPriceText.IndexOf("To see our price") = -1 Then

                            Try
                                ' merchantID comes from a hidden form field's value attribute.
                                Dim storeID As String = Regex.Match(urlstrpagesrc, "id=""merchantID"" name=""merchantID"" value=""[^""]*").Value
                                storeID = storeID.Replace("id=""merchantID"" name=""merchantID"" value=""", "").Replace("""", "")
                                strPriceText = Regex.Match(strCurrentPriceContent, "/gp/product/du/map-popover-update.html\?[^,]*").Value

                                strPriceText = strPriceText.Replace("'+merchantID+'", storeID)
                                strPriceText = strPriceText.Replace("'+asin+'", Current_Url_ASIN)
                                strPriceText = "http://www.amazon.com" + strPriceText.Replace("'", "").Replace(" ", "")
                                ' The price is read from the popover page; without one it stays empty.
                                strCurrentPriceContent = objBLScrappingFunction.str_Getpagesource(strPriceText)
                                strPriceText = ""
                                If Not (strCurrentPriceContent.IndexOf("<b class=""priceLarge"">") = -1) Then
                                    strPriceText = strCurrentPriceContent.Substring(strCurrentPriceContent.IndexOf("class=""priceLarge"">") + "class=""priceLarge"">".Length).Trim()
                                    strPriceText = strPriceText.Substring(0, strPriceText.IndexOf("</")).Trim()

                                    Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(strPriceText)
                                End If

                            Catch ex As Exception

                            End Try
                        Else
                            If isStopped Then
                                _bolResShow = True
                                Exit Function
                            End If

                            If Not (strCurrentPriceContent.IndexOf("<b class=""priceLarge"">") = -1) Then
                                strPriceText = strCurrentPriceContent.Substring(strCurrentPriceContent.IndexOf("class=""priceLarge"">") + "class=""priceLarge"">".Length).Trim()
                                strPriceText = strPriceText.Substring(0, strPriceText.IndexOf("</")).Trim()

                                Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(strPriceText)
                            End If

                        End If

                        ' Both branches above end here: the price becomes the cleaned
                        ' strPriceText. In the hidden-price case that is the popover value or
                        ' empty; otherwise it is the priceLarge value or, if absent, the raw row
                        ' text.
                        Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(strPriceText)

                        Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_Price)
                    Else

                        If Not strCurrentPriceContent.IndexOf("<b class=""priceLarge"">") = -1 Then


                            ' Unlike the other branches, a stop here only skips the price and
                            ' carries on to the remaining fields.
                            If isStopped Then
                                _bolResShow = True
                                GoTo SKIPPRICE
                            End If

                            Dim strPriceText As String = strCurrentPriceContent.Substring(strCurrentPriceContent.IndexOf("class=""priceLarge"">") + "class=""priceLarge"">".Length).Trim()
                            strPriceText = strPriceText.Substring(0, strPriceText.IndexOf("</")).Trim()
                            Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(strPriceText)
                        Else
                            If Not strCurrentPriceContent.IndexOf("<span class=""price"">") = -1 Then
                                If isStopped Then
                                    _bolResShow = True
                                    Exit Function
                                End If
                                Dim strPriceText As String = strCurrentPriceContent.Substring(strCurrentPriceContent.IndexOf("<span class=""price"">") + "<span class=""price"">".Length).Trim()
                                strPriceText = strPriceText.Substring(0, strPriceText.IndexOf("</")).Trim()

                                Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(strPriceText)
                            Else
                                If Not strCurrentPriceContent.IndexOf("Price:") = -1 Then
                                    If isStopped Then
                                        _bolResShow = True
                                        Exit Function
                                    End If
                                    Dim strPriceText As String = strCurrentPriceContent.Substring(strCurrentPriceContent.IndexOf("Price:") + "Price:".Length).Trim()
                                    strPriceText = strPriceText.Substring(0, strPriceText.IndexOf("</tr>")).Trim()

                                    Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(strPriceText)

                                    Current_Url_Price = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_Price)
                                End If
                            End If
                        End If

                    End If
                Catch ex As Exception

                End Try

SKIPPRICE:
            End If

            'ASIN:
            Try
                ' ASIN is read from the details list item up to </li>; the second form reads from
                ' "ASIN:</span>" up to the next space.
                If Not urlstrpagesrc.IndexOf("<li><b>ASIN:") = -1 Then
                    If isStopped Then
                        _bolResShow = True
                        Exit Function
                    End If

                    Dim strAsinText As String = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<li><b>ASIN:") + "<li><b>ASIN:".Length).Trim()
                    strAsinText = strAsinText.Substring(0, strAsinText.IndexOf("</li>")).Trim()


                    Current_Url_ASIN = objBLScrappingFunction.str_Replace_junkcharacter(strAsinText)

                    Current_Url_ASIN = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_ASIN)
                End If

                If Current_Url_ASIN = String.Empty Then
                    If Not urlstrpagesrc.IndexOf("ASIN:</span>") = -1 Then
                        If isStopped Then
                            _bolResShow = True
                            Exit Function
                        End If
                        Dim strAsinText As String = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("ASIN:</span>") + "ASIN:</span>".Length).Trim()
                        strAsinText = strAsinText.Substring(0, strAsinText.IndexOf(" ")).Trim()


                        Current_Url_ASIN = objBLScrappingFunction.str_Replace_junkcharacter(strAsinText)

                        Current_Url_ASIN = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_ASIN)
                    End If
                End If
                ' A value that ran into the site name has that part replaced with "/ref".
                If Current_Url_ASIN.Contains("Amazon.com") Then
                    Current_Url_ASIN = Current_Url_ASIN.Replace("Amazon.com", "/ref")
                End If

            Catch ex As Exception


            End Try
            ' strModelNo names the debug page dump at the end, so it follows the ASIN, or the
            ' ISBN-10 when no ASIN is found.
            strModelNo = Current_Url_ASIN

            'Item model number:
            Try


                If isStopped Then
                    _bolResShow = True
                    Exit Function
                End If

                ' Model number comes from the details list item up to </li>.
                If Not urlstrpagesrc.IndexOf("<li><b>Item model number:") = -1 Then

                    Dim strModelText As String = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<li><b>Item model number:") + "<li><b>Item model number:".Length).Trim()
                    strModelText = strModelText.Substring(0, strModelText.IndexOf("</li>")).Trim()

                    Current_Url_ModelNumber = objBLScrappingFunction.str_Replace_junkcharacter(strModelText)

                    Current_Url_ModelNumber = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_ModelNumber)
                End If

                If Current_Url_ModelNumber = String.Empty Then

                End If

            Catch ex As Exception

            End Try

            'ISBN-10:
            Try
                If isStopped Then
                    _bolResShow = True
                    Exit Function
                End If

                ' ISBN values are read only to fill the ASIN and model number below when those are
                ' empty.
                If Not urlstrpagesrc.IndexOf("<li><b>ISBN-10:") = -1 Then
                    Dim strIsbnText As String = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<li><b>ISBN-10:") + "<li><b>ISBN-10:".Length).Trim()
                    strIsbnText = strIsbnText.Substring(0, strIsbnText.IndexOf("</li>")).Trim()

                    Current_Url_ISBN10 = objBLScrappingFunction.str_Replace_junkcharacter(strIsbnText)

                    Current_Url_ISBN10 = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_ISBN10)
                End If

            Catch ex As Exception

            End Try
            If isStopped Then
                _bolResShow = True
                Exit Function
            End If
            'ISBN-13:
            Try
                If isStopped Then
                    _bolResShow = True
                    Exit Function
                End If

                If Not urlstrpagesrc.IndexOf("<li><b>ISBN-13:") = -1 Then

                    Dim strIsbnText As String = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<li><b>ISBN-13:") + "<li><b>ISBN-13:".Length).Trim()
                    strIsbnText = strIsbnText.Substring(0, strIsbnText.IndexOf("</li>")).Trim()

                    Current_Url_ISBN13 = objBLScrappingFunction.str_Replace_junkcharacter(strIsbnText)

                    Current_Url_ISBN13 = objBLScrappingFunction.str_Replace_junkcharacter(Current_Url_ISBN13)
                End If

            Catch ex As Exception

            End Try

            ' ISBN-10 stands in for a missing ASIN; ISBN-13 stands in for a missing model number.
            If Current_Url_ASIN.Equals("") Then
                If Not Current_Url_ISBN10.Equals("") Then
                    Current_Url_ASIN = Current_Url_ISBN10
                    strModelNo = Current_Url_ASIN
                End If

            End If

            If Current_Url_ModelNumber.Equals("") Then
                If Not Current_Url_ISBN13.Equals("") Then
                    Current_Url_ModelNumber = Current_Url_ISBN13
                End If

            End If

            ' Scrape Current Url seller offers
            Try
                ' With an offers link, the seller listing page is scraped and one record is
                ' written per seller row; without one, a single record is written from the product
                ' page in the else branch.
                If Not urlstrpagesrc.IndexOf("<span class=""olpCondLink"">") = -1 Then

                    Dim sellerPageUrl As String = String.Empty
                    ' The link is the first href inside the olpCondLink span, cut at the closing
                    ' quote; a missing host is prepended.
                    sellerPageUrl = urlstrpagesrc.Substring(urlstrpagesrc.IndexOf("<span class=""olpCondLink"">"))
                    sellerPageUrl = sellerPageUrl.Substring(0, sellerPageUrl.IndexOf("<span>"))
                    sellerPageUrl = sellerPageUrl.Substring(sellerPageUrl.IndexOf("href="""))


                    sellerPageUrl = sellerPageUrl.Replace("href=""", "")
                    sellerPageUrl = sellerPageUrl.Substring(0, sellerPageUrl.IndexOf(""""))

                    If Not sellerPageUrl.Contains("www.amazon.com") Then
                        sellerPageUrl = ("http://www.amazon.com" + sellerPageUrl)
                    End If

                    ' Regex.Replace turns the value into a starred form; because each part of the
                    ' pattern can match empty text, stars also appear between characters, not only
                    ' where listed characters stood.
                    If Not (Current_Url_ASIN = "") Then
                        Current_Url_ASIN = Regex.Replace(Current_Url_ASIN, "[1]*[5]*[8]*", "*")
                    End If

                    If Not (Current_Url_Description = "") Then
                        Current_Url_Description = Regex.Replace(Current_Url_Description, "[Aa]*[Ee]*[Ii]*[Oo]*[Uu]*", "*")
                    End If
                    ' A setting of "No" blanks that field in every record written for this
                    ' product; any other value keeps it.
                    If SettingsTransfer.ModelNoScrapeorNot = "No" Then
                        Current_Url_ASIN = ""
                    End If
                    If SettingsTransfer.TitleScrapeorNot = "No" Then
                        Current_Url_Title = ""
                    End If
                    If SettingsTransfer.DescScrapeorNot = "No" Then
                        Current_Url_Description = ""
                    End If

                    Dim sellerHtml As String = String.Empty
                    sellerHtml = objBLScrappingFunction.str_Getpagesource(sellerPageUrl)
                    Dim sellerRows As ArrayList = New ArrayList()
                    ' The seller page is narrowed to the results set, cut before the first
                    ' right-aligned cell, then to its results table; each <tbody class="result">
                    ' block becomes one row.
                    sellerHtml = sellerHtml.Substring(sellerHtml.IndexOf("<div class=""resultsset"">"))
                    sellerHtml = sellerHtml.Substring(0, sellerHtml.IndexOf("<td class=""right"">"))
                    sellerHtml = sellerHtml.Substring(sellerHtml.IndexOf("<table cellspacing=""0"" cellpadding=""0"" width=""100%"" border=""0"">"))
                    sellerRows = objBLScrappingFunction.arr_GetArray(sellerHtml, "<tbody class=""result"">", "</tbody>")

                    ' Walking backwards keeps indexes valid while removing; a row equal to the one
                    ' before it is dropped, so runs of identical rows keep one copy.
                    For i As Integer = (sellerRows.Count - 1) To 1 Step (-1)
                        If sellerRows(i).ToString() = sellerRows((i - 1)).ToString() Then
                            sellerRows.RemoveAt(i)
                        End If
                    Next
                    ' Empty rows are removed except at index 0, since the loop stops at 1.
                    For i1 As Integer = (sellerRows.Count - 1) To 1 Step (-1)
                        If sellerRows(i1).ToString() = "" Then
                            sellerRows.RemoveAt(i1)
                        End If
                    Next


                    For intSeller As Integer = 0 To sellerRows.Count - 1

                        Dim strSellerRow As String = (CStr(sellerRows(intSeller)))
                        ' Seller price is the price span's text with "$" removed; rows without it
                        ' get "Not Display".
                        If Not strSellerRow.IndexOf("<span class=""price"">") = -1 Then

                            strSellerPrice = (strSellerRow.Substring(strSellerRow.IndexOf("<span class=""price"">")))

                            strSellerPrice = (strSellerPrice.Substring(0, strSellerPrice.IndexOf("</span>")))
                            strSellerPrice = strSellerPrice.Replace("$", "")
                            strSellerPrice = objBLScrappingFunction.str_Replace_junkcharacter(strSellerPrice)
                        Else
                            strSellerPrice = "Not Display"
                        End If

                        ' Shipping text has the word "shipping", "+" and "$" stripped, leaving the
                        ' amount.
                        If Not strSellerRow.IndexOf("<div class=""shipping_block"">") = -1 Then
                            strShippingPrice = (strSellerRow.Substring(strSellerRow.IndexOf("<div class=""shipping_block"">")))

                            strShippingPrice = (strShippingPrice.Substring(0, strShippingPrice.IndexOf("</div>")))
                            strShippingPrice = objBLScrappingFunction.str_Replace_junkcharacter(strShippingPrice)
                            strShippingPrice = strShippingPrice.Replace("  ", " ")
                            strShippingPrice = strShippingPrice.Replace("shipping", "")
                            strShippingPrice = strShippingPrice.Replace("+", "")
                            strShippingPrice = strShippingPrice.Replace("$", "")

                            strShippingPrice = objBLScrappingFunction.str_Replace_junkcharacter(strShippingPrice)

                        End If

                        ' Seller name is the alt text of the first linked image in the seller
                        ' information list.
                        If Not strSellerRow.IndexOf("<ul class=""sellerInformation"">") = -1 Then

                            strSellerDetail = (strSellerRow.Substring(strSellerRow.IndexOf("<ul class=""sellerInformation"">")))

                            strSellerDetail = (strSellerDetail.Substring(0, strSellerDetail.IndexOf("</a>")))

                            strSellerDetail = (strSellerDetail.Substring(strSellerDetail.IndexOf("alt=""")))

                            strSellerDetail = (strSellerDetail.Replace("alt=""", ""))
                            strSellerDetail = (strSellerDetail.Substring(0, strSellerDetail.IndexOf("""")))

                            strSellerDetail = objBLScrappingFunction.str_Replace_junkcharacter(strSellerDetail)


                        End If

                        If Not (strSellerDetail = "") Then
                            strSellerDetail = Regex.Replace(strSellerDetail, "[Aa]*[Ee]*[Ii]*[Oo]*[Uu]*", "*")
                        End If

                        If Not (strShippingPrice = "") Then
                            strShippingPrice = Regex.Replace(strShippingPrice, "[Aa]*[Ee]*[Ii]*[Oo]*[Uu]*", "*")
                        End If
                        If Not (strSellerPrice = "") Then
                            strSellerPrice = Regex.Replace(strSellerPrice, "[1]*[5]*[8]*", "*")
                        End If
                        ' Applied once per seller row, so with several rows the model number is
                        ' starred repeatedly.
                        Current_Url_ModelNumber = Regex.Replace(Current_Url_ModelNumber, "[1]*[5]*[8]*", "*")
                        If SettingsTransfer.SellerScrapeorNot = "No" Then
                            strSellerDetail = ""
                        End If
                        If SettingsTransfer.SelPriceOrNot = "No" Then
                            strSellerPrice = ""
                        End If

                        If isStopped Then
                            _bolResShow = True
                            Exit Function
                        End If
                        ' Counted before the limit check. Example: a count of 500 becomes 501,
                        ' which stops the run, so records 1 to 500 are written and the 501st is
                        ' not.
                        _intRecordCount = _intRecordCount + 1


                        ' Demo version stops after 500 records
                        If _intRecordCount > 500 Then
                            isStopped = True

                            ' Shown once when the limit is hit; isStopped then ends every loop
                            ' above.
                            MsgBox("Thanks for using Demo version. Please Click on below link to purchase the same application Full version.", MsgBoxStyle.Information)
                            setStatus_processurl("All Keywords Process Completed SuccessFully.")


                            Exit Function
                        End If

                        ' Queue entry format: ASIN~Title~Description~seller detail~seller price. The
                        ' CSV row also carries model number, shipping, and the product URL.
                        CurrentRecordQueue.Enqueue(Current_Url_ASIN + "~" + Current_Url_Title + "~" + Current_Url_Description + "~" + strSellerDetail + "~" + strSellerPrice)
                        ' Status line joins the record count and the _intUrlCount value with no
                        ' separator between the two parts.
                        setStatus_process("TotalRecordCount:" + _intRecordCount.ToString() + "TotalProcessed:" + _intUrlCount.ToString())


                        ' The CSV row takes the fields in this order: ASIN, model number, title,
                        ' description, seller, seller price, shipping, product URL.
                        objDLXmlMethod.Write_Data_To_CSV(_strOutPutpath, "Amazon", Current_Url_ASIN, Current_Url_ModelNumber, Current_Url_Title, Current_Url_Description, strSellerDetail, strSellerPrice, strShippingPrice, url)

                    Next
                Else
                    ' No offers link: the same starring, settings and record limit apply once for
                    ' the product, with seller and shipping values left empty.
                    If Not (Current_Url_ASIN = "") Then
                        Current_Url_ASIN = Regex.Replace(Current_Url_ASIN, "[1]*[5]*[8]*", "*")
                    End If

                    If Not (Current_Url_Description = "") Then
                        Current_Url_Description = Regex.Replace(Current_Url_Description, "[Aa]*[Ee]*[Ii]*[Oo]*[Uu]*", "*")
                    End If

                    If Not (strSellerDetail = "") Then
                        strSellerDetail = Regex.Replace(strSellerDetail, "[Aa]*[Ee]*[Ii]*[Oo]*[Uu]*", "*")
                    End If

                    If Not (strShippingPrice = "") Then
                        strShippingPrice = Regex.Replace(strShippingPrice, "[Aa]*[Ee]*[Ii]*[Oo]*[Uu]*", "*")
                    End If
                    If Not (strSellerPrice = "") Then
                        strSellerPrice = Regex.Replace(strSellerPrice, "[1]*[5]*[8]*", "*")
                    End If

                    Current_Url_ModelNumber = Regex.Replace(Current_Url_ModelNumber, "[1]*[5]*[8]*", "*")

                    ' Here the count is raised before the settings are applied, but the limit
                    ' check still comes before the write.
                    _intRecordCount = _intRecordCount + 1
                    If SettingsTransfer.ModelNoScrapeorNot = "No" Then
                        Current_Url_ASIN = ""
                    End If
                    If SettingsTransfer.TitleScrapeorNot = "No" Then
                        Current_Url_Title = ""
                    End If
                    If SettingsTransfer.DescScrapeorNot = "No" Then
                        Current_Url_Description = ""
                    End If

                    If SettingsTransfer.SellerScrapeorNot = "No" Then
                        strSellerDetail = ""
                    End If
                    If SettingsTransfer.SelPriceOrNot = "No" Then
                        strSellerPrice = ""
                    End If
                    If isStopped Then
                        _bolResShow = True
                        Exit Function
                    End If
                    ' Demo version stops after 500 records
                    If _intRecordCount > 500 Then
                        isStopped = True

                        MsgBox("Thanks for using Demo version. Please Click on below link to purchase the same application Full version.", MsgBoxStyle.Information)
                        setStatus_processurl("All Keywords Process Completed SuccessFully.")


                        Exit Function
                    End If
                    ' Same queue format as the seller branch above.
                    CurrentRecordQueue.Enqueue(Current_Url_ASIN + "~" + Current_Url_Title + "~" + Current_Url_Description + "~" + strSellerDetail + "~" + strSellerPrice)
                    setStatus_process("TotalRecordCount:" + _intRecordCount.ToString() + "TotalProcessed:" + _intUrlCount.ToString())

                    objDLXmlMethod.Write_Data_To_CSV(_strOutPutpath, "Amazon", Current_Url_ASIN, Current_Url_ModelNumber, Current_Url_Title, Current_Url_Description, strSellerDetail, strSellerPrice, strShippingPrice, url)


                End If

            Catch ex As Exception
                flag = False
                writeLog("Error occurs on DetailsScrape function : " + url + " " + ex.ToString(), True)
            End Try

        Catch ex As Exception

        End Try


' Reached after early failure jumps and after normal completion. With debugging on, the fetched
' source is saved as an .html file named after strModelNo in the configured source folder.
CONTINUESCRAPING:

        If SettingsTransfer.DebugEnableOrNot = "Yes" Then

            Dim strSourcePath As String = ""
            strSourcePath = GeneralCrawlingVariable.strSourcePath & "\" & strModelNo & ".html"
            WritePageSource(urlstrpagesrc, strSourcePath)
        End If

        Return flag
    End Function
    ''' <summary>
    ''' Collects product links from title anchors of class "title" on a result page, in page order
    ''' with duplicates removed. Any exception yields an empty list, which makes GetData try the
    ''' next pattern.
    ''' </summary>
    Public Function FindProduct(ByVal source As String) As ArrayList
        Dim listUrl As ArrayList = New ArrayList()
        Try
            Dim strLinkPattern As String = "<a class=""title"" href=""[^""]*"

            Dim str As String = ""


            Dim productLinkRegex As Regex = New Regex(strLinkPattern, RegexOptions.IgnoreCase)

            Dim productLinkMatch As Match = productLinkRegex.Match(source)

            ' Each match keeps only its href value; the next match is taken first so the loop
            ' always advances.
            While productLinkMatch.Success
                str = productLinkMatch.Value
                productLinkMatch = productLinkMatch.NextMatch()
                str = Regex.Match(str, "href=""[^""]*").Value
                str = str.Replace("href=""", "")
                ' The contains check keeps the first occurrence of a repeated link and preserves
                ' page order.
                If Not listUrl.Contains(str) Then
                    listUrl.Add(str)
                End If

            End While


        Catch ex As Exception

            listUrl = New ArrayList()
        End Try
        Return listUrl
    End Function
    ''' <summary>
    ''' Same link collection as FindProduct, for anchors inside an element of class "productTitle"
    ''' with quoted attributes.
    ''' </summary>
    Public Function FindProduct1(ByVal source As String) As ArrayList
        Dim listUrl As ArrayList = New ArrayList()
        Try
            Dim strLinkPattern As String = " class=""productTitle""><a href=""[^""]*"

            Dim str As String = ""


            Dim productLinkRegex As Regex = New Regex(strLinkPattern, RegexOptions.IgnoreCase)

            Dim productLinkMatch As Match = productLinkRegex.Match(source)

            ' Each match is reduced to its href value and added once.
            While productLinkMatch.Success
                str = productLinkMatch.Value
                productLinkMatch = productLinkMatch.NextMatch()
                str = Regex.Match(str, "href=""[^""]*").Value
                str = str.Replace("href=""", "")
                If Not listUrl.Contains(str) Then
                    listUrl.Add(str)
                End If

            End While


        Catch ex As Exception

            listUrl = New ArrayList()
        End Try
        Return listUrl
    End Function
    ''' <summary>
    ''' Same collection for a DIV of class title wrapping an anchor of class title, with unquoted
    ''' class values; matching ignores case.
    ''' </summary>
    Public Function FindProduct2(ByVal source As String) As ArrayList
        Dim listUrl As ArrayList = New ArrayList()
        Try
            Dim strLinkPattern As String = "<DIV class=title><A class=title href=""[^""]*"

            Dim str As String = ""

            Dim productLinkRegex As Regex = New Regex(strLinkPattern, RegexOptions.IgnoreCase)

            Dim productLinkMatch As Match = productLinkRegex.Match(source)

            ' Each match is reduced to its href value and added once.
            While productLinkMatch.Success
                str = productLinkMatch.Value
                productLinkMatch = productLinkMatch.NextMatch()
                str = Regex.Match(str, "href=""[^""]*").Value
                str = str.Replace("href=""", "")
                If Not listUrl.Contains(str) Then
                    listUrl.Add(str)
                End If

            End While


        Catch ex As Exception

            listUrl = New ArrayList()
        End Try
        Return listUrl
    End Function
    ''' <summary>
    ''' Same collection for an element of class productTitle with an unquoted class value, directly
    ''' wrapping the anchor.
    ''' </summary>
    Public Function FindProduct3(ByVal source As String) As ArrayList
        Dim listUrl As ArrayList = New ArrayList()
        Try
            Dim strLinkPattern As String = " class=productTitle><A href=""[^""]*"

            Dim str As String = ""

            Dim productLinkRegex As Regex = New Regex(strLinkPattern, RegexOptions.IgnoreCase)

            Dim productLinkMatch As Match = productLinkRegex.Match(source)

            ' Each match is reduced to its href value and added once.
            While productLinkMatch.Success
                str = productLinkMatch.Value
                productLinkMatch = productLinkMatch.NextMatch()
                str = Regex.Match(str, "href=""[^""]*").Value
                str = str.Replace("href=""", "")
                If Not listUrl.Contains(str) Then
                    listUrl.Add(str)
                End If

            End While


        Catch ex As Exception

            listUrl = New ArrayList()
        End Try
        Return listUrl
    End Function
    ''' <summary>
    ''' Same collection for a productTitle DIV with id srProductTitle; the pattern allows any
    ''' quote-free text between that id and the anchor.
    ''' </summary>
    Public Function FindProduct4(ByVal source As String) As ArrayList
        Dim listUrl As ArrayList = New ArrayList()
        Try
            Dim strLinkPattern As String = "<DIV class=productTitle id=srProductTitle[^""]*<A href=""[^""]*"

            Dim str As String = ""

            Dim productLinkRegex As Regex = New Regex(strLinkPattern, RegexOptions.IgnoreCase)

            Dim productLinkMatch As Match = productLinkRegex.Match(source)

            ' Each match is reduced to its href value and added once; GetData tries this last.
            While productLinkMatch.Success
                str = productLinkMatch.Value
                productLinkMatch = productLinkMatch.NextMatch()
                str = Regex.Match(str, "href=""[^""]*").Value
                str = str.Replace("href=""", "")
                If Not listUrl.Contains(str) Then
                    listUrl.Add(str)
                End If

            End While


        Catch ex As Exception

            listUrl = New ArrayList()
        End Try
        Return listUrl
    End Function

End Class
