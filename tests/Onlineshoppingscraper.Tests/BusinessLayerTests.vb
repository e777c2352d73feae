Imports Online_shopping_scraper.BussinessLayer

''' <summary>
''' AmazonScrapper and the page fetch against the site stand-in, set up as the main window sets
''' them up, and the text and status helpers of the business layer.
''' </summary>
Public Class BusinessLayerTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own
    ''' GeneralCrawlingMethods; the state that does carry over between tests is in the Shared
    ''' GeneralCrawlingVariable members.
    ''' </summary>
    Private ReadOnly methods As New GeneralCrawlingMethods()

    ''' <summary>
    ''' Runs mainScraping for the keywords as the Start button hands them on, in All Departments,
    ''' into a new output file, and returns its rows.
    ''' </summary>
    Private Function Crawl(ByVal buttonText As String, ByVal ParamArray keywords() As String) As List(Of String())
        ' Each crawl writes to a new GUID-named file under Output, so rows from earlier crawls in
        ' the same folder never reach CsvRows.
        GeneralCrawlingVariable._strOutPutpath = Path.Combine(AppFolder(), "Output", Guid.NewGuid().ToString() & ".csv")
        ' These values are set through the type name, so they outlive a single crawl; each one is
        ' reset here so the keyword lists, record count and selected index left by the previous
        ' crawl don't steer this one.
        GeneralCrawlingVariable.arrTotalProcessedKeyword = New ArrayList(keywords)
        GeneralCrawlingVariable.arrCompleteKeyword = New ArrayList()
        GeneralCrawlingVariable._intRecordCount = 0
        GeneralCrawlingVariable._selectedIndex = 0
        ' The button text picks the mode: "btnstartkeyword" starts at the first keyword, while
        ' "btnresume" starts from the point held in the status files, as the resume tests show.
        GeneralCrawlingVariable.strProcessbutttontext = buttonText
        Dim scrapper As New AmazonScrapper()
        scrapper.mainScraping()
        Return CsvRows(GeneralCrawlingVariable._strOutPutpath)
    End Function

    ''' <summary>
    ''' Takes one field from every row; a row with fewer fields makes the indexer throw.
    ''' </summary>
    Private Function Column(ByVal rows As List(Of String()), ByVal index As Integer) As String()
        Return rows.Select(Function(r) r(index)).ToArray()
    End Function

    ''' <summary>
    ''' Returns only the log text written after an earlier LogLength reading. Math.Min keeps
    ''' Substring in range when the log is now shorter than that reading.
    ''' </summary>
    Private Function LogSince(ByVal length As Long) As String
        Dim log As String = File.ReadAllText(GeneralCrawlingVariable._strLogpath)
        Return log.Substring(CInt(Math.Min(length, log.Length)))
    End Function

    ''' <summary>
    ''' A missing log counts as length 0, so a later LogSince returns the whole log.
    ''' </summary>
    Private Function LogLength() As Long
        Return If(File.Exists(GeneralCrawlingVariable._strLogpath), New FileInfo(GeneralCrawlingVariable._strLogpath).Length, 0)
    End Function

    <Fact>
    Public Sub OneKeywordOverTwoPagesWritesARowPerOfferAndOneForAProductWithoutOffers()
        StartSite()
        OpenMainWindow()
        Dim rows = Crawl("btnstartkeyword", "desk lamp")

        Assert.Equal({" Desk Lamp LED Dimmable", " Desk Lamp LED Dimmable", " Desk Lamp LED Dimmable", " Clip Desk Lamp with USB Port", " Swing Arm Desk Lamp Metal"}, Column(rows, 3))
        ' The demo masking stars the ASIN, model, description, seller, price and shipping fields.
        Assert.Equal({"Amazon", "*B*0*0*L*A*M*P*0*0**", "*D*L*-**0*0*", " Desk Lamp LED Dimmable",
                      "** *b*r**g*h*t* *L**D* *d**s*k* *l**m*p*;* *w**t*h* *f**v** *l**v**l*s* **f* *l**g*h*t*.*",
                      "*B*r**g*h*t* *H**m**", "**9*.*9*9*", "*4*.*9*9*", "http://www.amazon.com/Desk-Lamp-LED-Dimmable/dp/B00LAMP001/ref=sr_1_1"}, rows(0))
        Assert.Equal({"*L**m*p* *W**r*l*d*", "**f*f**c** *L**g*h*t*", "*G**d*g**t* *Y**r*d*", ""}, Column(rows, 5).Skip(1).ToArray())
        ' The last product has no offers, so it still gets one row, with its seller, price and
        ' shipping fields (5 to 7) empty.
        Assert.Equal({"", "", ""}, rows(4).Skip(5).Take(3).ToArray())
        Assert.Equal({"desk lamp"}, GeneralCrawlingVariable._arrCompleteKeyword.Cast(Of String)())
        Assert.Equal("All Keywords Process Completed SuccessFully.", GeneralCrawlingVariable.getStatus_processurl())
    End Sub

    <Fact>
    Public Sub KeywordWithNoMatchIsCompletedWithNoRow()
        StartSite()
        OpenMainWindow()
        Assert.Empty(Crawl("btnstartkeyword", "zzz"))
        Assert.Equal({"zzz"}, GeneralCrawlingVariable._arrCompleteKeyword.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub KeywordAfterAThreePageKeywordStartsOnItsFirstPage()
        StartSite()
        OpenMainWindow()
        Dim rows = Crawl("btnstartkeyword", "lamp", "kettle")
        ' Six distinct lamp titles at two per page take three result pages. The kettle rows then
        ' show that the page count restarts for the next keyword, because kettle's only result is
        ' on page 1.
        Assert.Equal(6, Column(rows, 3).Where(Function(t) t.Contains("Lamp")).Distinct().Count())
        Assert.Equal({" Cordless Electric Kettle", " Cordless Electric Kettle"}, Column(rows, 3).Where(Function(t) t.Contains("Kettle")))
    End Sub

    <Fact>
    Public Sub WhatToExtractNoLeavesItsColumnEmpty()
        StartSite()
        OpenMainWindow()
        SaveSettings(Sub(s)
                         FindControl(Of CheckBox)(s, "chktitle").Checked = False
                         FindControl(Of CheckBox)(s, "chkselprice").Checked = False
                     End Sub)
        Dim rows = Crawl("btnstartkeyword", "desk lamp")
        ' Unchecking fields blanks their columns but leaves the row count unchanged. Column 3 is
        ' the title and column 6 the seller price, while the ASIN (1) and seller (5) columns keep
        ' their values.
        Assert.Equal(5, rows.Count)
        Assert.All(rows, Sub(r)
                             Assert.Equal("", r(3))
                             Assert.Equal("", r(6))
                             Assert.NotEqual("", r(1))
                         End Sub)
        Assert.Equal("*B*r**g*h*t* *H**m**", rows(0)(5))
    End Sub

    <Fact>
    Public Sub DebugSavesEachProductPageInTheSourceFolder()
        StartSite()
        OpenMainWindow()
        SaveSettings(Sub(s) FindControl(Of CheckBox)(s, "chkenabledebug").Checked = True)
        Dim source As String = Path.Combine(AppFolder(), "Source")
        ' Pages saved by earlier runs are deleted first, so only this crawl's files can satisfy
        ' the file-name check.
        For Each page As String In Directory.GetFiles(source)
            File.Delete(page)
        Next
        Crawl("btnstartkeyword", "desk lamp")
        ' One page is saved per product, not per offer, and each file is named by its ASIN plus
        ' ".html".
        Assert.Equal({"B00LAMP001.html", "B00LAMP002.html", "B00LAMP003.html"}, Directory.GetFiles(source).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.Contains("<title>Amazon.com: Clip Desk Lamp with USB Port</title>", File.ReadAllText(Path.Combine(source, "B00LAMP002.html")))
    End Sub

    <Fact>
    Public Sub ResumeFromASavedKeywordRowAndPageSkipsWhatWasDone()
        StartSite()
        OpenMainWindow()
        ' Paused on keyword 1, row 0 of its second result page.
        GeneralCrawlingVariable.setStatus("1,0")
        GeneralCrawlingVariable.setStatus_page("2")
        Dim rows = Crawl("btnresume", "kettle", "desk lamp")
        ' Resuming at keyword 1, page 2 skips kettle entirely and fetches only the second page of
        ' "desk lamp", which holds just its third product.
        Assert.Equal({" Swing Arm Desk Lamp Metal"}, Column(rows, 3))

        ' A saved page for a keyword whose results fit on one page keeps that page.
        GeneralCrawlingVariable.setStatus("0,0")
        GeneralCrawlingVariable.setStatus_page("2")
        Assert.Equal({" Cordless Electric Kettle", " Cordless Electric Kettle"}, Column(Crawl("btnresume", "kettle"), 3))
    End Sub

    <Fact>
    Public Sub ResumedRunSavesTheNextKeywordsPointUnderItsOwnIndex()
        StartSite()
        OpenMainWindow()
        ' A one-second delay per page leaves time to read the saved point.
        SaveSettings(Sub(s) FindControl(Of ComboBox)(s, "cmbsecond").SelectedIndex = 1)
        GeneralCrawlingVariable.setStatus("0,0")
        GeneralCrawlingVariable.setStatus_page("")
        ' The crawl runs on another thread so this thread can poll the status file while the crawl
        ' is still going.
        Dim run As New Threading.Thread(Sub() Crawl("btnresume", "kettle", "desk lamp"))
        run.Start()
        Dim saved As String = ""
        ' Polls until the saved point names keyword index 1 or the crawl ends, for at most 60
        ' seconds. If it times out, saved keeps the last value read and the assertion below fails.
        Threading.SpinWait.SpinUntil(Function()
                                         saved = GeneralCrawlingVariable.getStatus()
                                         Return saved.StartsWith("1,") OrElse Not run.IsAlive
                                     End Function, 60000)
        ' Setting the stop flag ends the crawl early, so Join does not have to wait for every
        ' page.
        GeneralCrawlingVariable.isStopped = True
        run.Join()
        Assert.StartsWith("1,", saved)
    End Sub

    <Fact>
    Public Sub HiddenPriceIsAskedOfThePricePopover()
        StartSite()
        OpenMainWindow()
        Dim start As Long = LogLength()
        ' The catalogue entry behind this URL has a hidden price, so its product page carries a
        ' list price and a script naming the popover. The scraper must build the popover URL from
        ' that script, merchantID included, and fetch it.
        Assert.True(New AmazonScrapper().DetailsScrape("http://www.amazon.com/Espresso-Machine-Steel/dp/B00ESPR001/ref=sr_1_1"))
        Dim log As String = LogSince(start)
        Assert.Contains("Process On This Url :http://www.amazon.com/gp/product/du/map-popover-update.html?asin=B00ESPR001&merchantID=STANDIN01", log)
        ' No "Source Code Not Found" line shows that the popover request returned a page.
        Assert.DoesNotContain("Source Code Not Found", log)
    End Sub

    <Fact>
    Public Sub PageFetchGoesThroughTheProxyListToTheFirstProxyThatAnswers()
        StartSite()
        OpenMainWindow()
        Dim proxies As String = Path.Combine(AppFolder(), "proxies.csv")
        ' FreePort gives a port that nothing listens on, so the first proxy in the list cannot
        ' answer. The second entry is quoted, as a CSV field may be.
        Dim deadPort As Integer = FreePort()
        File.WriteAllText(proxies, "localhost:" & deadPort & vbLf & """localhost:" & SitePort & """" & vbLf)
        SaveSettings(Sub(s) FindControl(Of TextBox)(s, "txtProxy").Text = proxies)
        Dim start As Long = LogLength()
        Dim page As String = methods.str_Getpagesource("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Daps&field-keywords=desk+lamp")
        Assert.Contains("Desk Lamp LED Dimmable", page)
        Dim log As String = LogSince(start)
        Assert.Contains("Application runs with Proxy", log)
        ' The dead proxy's address appears in the log, which shows it was tried before the working
        ' one.
        Assert.Contains("localhost:" & deadPort, log)

        ' With UseProxy "No" the fetch goes straight out, here to the stand-in named by http_proxy.
        SaveSettings(Sub(s) FindControl(Of TextBox)(s, "txtProxy").Text = "")
        start = LogLength()
        Assert.Contains("Desk Lamp LED Dimmable", methods.str_Getpagesource("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Daps&field-keywords=desk+lamp"))
        Assert.DoesNotContain("Application runs with Proxy", LogSince(start))
    End Sub

    <Fact>
    Public Sub PageFetchTriesFourTimesThenGivesEmptyAndNothingWhenStopped()
        StartSite()
        OpenMainWindow()
        Dim start As Long = LogLength()
        Dim urls As Integer = GeneralCrawlingVariable._intUrlCount
        Assert.Equal("", methods.str_Getpagesource("http://www.amazon.com/no-such-page"))
        Assert.Equal(4, Text.RegularExpressions.Regex.Matches(LogSince(start), "Source Code Not Found ::http://www.amazon.com/no-such-page").Count)
        ' The URL counter goes up once per call, not once per attempt.
        Assert.Equal(urls + 1, GeneralCrawlingVariable._intUrlCount)

        GeneralCrawlingVariable.isStopped = True
        Try
            ' With the stop flag set, the fetch returns Nothing instead of "". The flag is Shared,
            ' so Finally clears it even when the assertion fails.
            Assert.Null(methods.str_Getpagesource("http://www.amazon.com/no-such-page"))
        Finally
            GeneralCrawlingVariable.isStopped = False
        End Try
    End Sub

    <Fact>
    Public Sub GetSubStringMatchesTheStartWithoutCaseAndSeeksTheEndAfterIt()
        ' The start marker matches regardless of case, and the end marker is sought only after it,
        ' so the "</a>" before "<A>" is ignored.
        Assert.Equal("Red", methods.str_GetSubString("x</a><A>Red</a>", "<a>", "</a>"))
        Assert.Equal("", methods.str_GetSubString("<b>Price</b>", "<i>", "</b>"))
        ' A missing start marker and a missing end marker both give "".
        Assert.Equal("", methods.str_GetSubString("<b>Price", "<b>", "</b>"))
    End Sub

    <Fact>
    Public Sub GetArrayKeepsEveryPieceAndTheUrlFormKeepsEachNewLinkOnce()
        Dim html As String = "<li>a</li><li></li><li>a</li><li>page</li><li>b</li>"
        ' The three-argument form keeps empty and repeated pieces in order. The four-argument form
        ' drops the empty piece, the repeat of "a" and the piece matching "page".
        Assert.Equal({"a", "", "a", "page", "b"}, CType(methods.arr_GetArray(html, "<li>", "</li>"), ArrayList).Cast(Of String)())
        Assert.Equal({"a", "b"}, CType(methods.arr_GetArray(html, "<li>", "</li>", "page"), ArrayList).Cast(Of String)())

        ' A one-character end marker in another case, then none at all: both forms end.
        Dim pieces = Threading.Tasks.Task.Run(Function() {methods.arr_GetArray("<b>xA<b>yA<b>z", "<b>", "a"), methods.arr_GetArray("<b>xA<b>yA<b>z", "<b>", "a", "y")})
        Assert.True(pieces.Wait(5000))
        ' The end marker "a" matches "A", and the last "<b>" has no end after it, which gives the
        ' trailing "".
        Assert.Equal({"x", "y", ""}, CType(pieces.Result(0), ArrayList).Cast(Of String)())
        Assert.Equal({"x"}, CType(pieces.Result(1), ArrayList).Cast(Of String)())
    End Sub

    <Fact>
    Public Sub TextCleanersStripTagsEntitiesAndSpaces()
        ' Tags are stripped and entities decoded, including the double-encoded "&amp;#8221;". Runs
        ' of spaces shrink to one, and leading and trailing dashes, tabs and line breaks are cut.
        Assert.Equal("Cafe & Bar's "" Menu ""Special""", methods.str_Replace_junkcharacter("  -<b>Caf&eacute;</b>   &amp;  Bar&#8217;s &#34; <i>Menu</i> &#8220;Special&amp;#8221;" & vbCrLf & vbTab & "-  "))
        ' str_ReplaceTag decodes &amp; but keeps &lt;, and trims the outer spaces.
        Assert.Equal("Tea & Cake &lt;", methods.str_ReplaceTag(" <p>Tea &amp; <b>Cake</b> &lt;</p> "))
        ' The leading space stays, while the line breaks and the spaces after them become one
        ' space.
        Assert.Equal(" a b", methods.removewhitespace(" a" & vbLf & vbLf & "  b"))
        Assert.Equal("B00LAMP001", methods.pattern("ASIN: B00LAMP001.", "B0[0-9A-Z]+"))
        ' pattern is case-sensitive, and it returns "" when nothing matches.
        Assert.Equal("", methods.pattern("asin: b00lamp001", "B0[0-9A-Z]+"))
    End Sub

    <Fact>
    Public Sub FindLinkKeepsEachMatchOnceWhateverItsCase()
        ' Matching ignores case, and a later match that differs only in case is dropped, so the
        ' first spelling found is the one kept.
        Assert.Equal({"HREF=""/a""", "href=""/b"""}, CType(methods.FindLink("<a HREF=""/a""><a href=""/b""><a HREF=""/a"">", "href=""[^""]*"""), ArrayList).Cast(Of String)())
    End Sub

    <Fact>
    Public Sub StatusFilesHoldOneLineAndAMissingFileReadsEmptyOrNothing()
        OpenMainWindow()
        GeneralCrawlingVariable.setStatus("first")
        ' setStatus overwrites the file rather than appending, so only the last value is read
        ' back.
        GeneralCrawlingVariable.setStatus("2,7")
        Assert.Equal("2,7", GeneralCrawlingVariable.getStatus())
        Dim start As Long = LogLength()
        GeneralCrawlingVariable.writeLog("one")
        GeneralCrawlingVariable.writeLog("two")
        ' Each writeLog call adds its own line, ending in " : " plus the message.
        Assert.Matches(": one\r?\n.* : two\r?\n$", LogSince(start))

        Dim saved As String = GeneralCrawlingVariable._statusFileName
        Dim savedPage As String = GeneralCrawlingVariable._pageFileName
        Try
            ' The file names are Shared, so they are restored in Finally to keep later tests on
            ' the real status files.
            GeneralCrawlingVariable._statusFileName = Path.Combine(AppFolder(), "missing.txt")
            GeneralCrawlingVariable._pageFileName = Path.Combine(AppFolder(), "missing.txt")
            Assert.Equal("", GeneralCrawlingVariable.getStatus())
            ' A missing file reads as "" through getStatus but as Nothing through getStatus_page.
            Assert.Null(GeneralCrawlingVariable.getStatus_page())
        Finally
            GeneralCrawlingVariable._statusFileName = saved
            GeneralCrawlingVariable._pageFileName = savedPage
        End Try
    End Sub
End Class
