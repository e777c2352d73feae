Imports System.Configuration
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Online_shopping_scraper
Imports Online_shopping_scraper.BussinessLayer

''' <summary>
''' The main window, the sample-input window and the Settings window, used as a user uses them.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' The exact log text the main window shows once every queued keyword is processed, and crawl
    ''' tests poll txtLog for it to know the crawl has ended.
    ''' </summary>
    Private Const Completed As String = "All Keywords Process Completed SuccessFully."

    Private Sub ClickLink(ByVal window As Form, ByVal name As String)
        Dim link As LinkLabel = FindControl(Of LinkLabel)(window, name)
        ' LinkLabel has no PerformClick and OnLinkClicked is protected, so reflection calls it
        ' with the first link to raise LinkClicked as a real click does.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Function Items(ByVal window As Form, ByVal listName As String) As String()
        ' Items are turned into strings so whole lists can be compared with string arrays.
        Return FindControl(Of ListBox)(window, listName).Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Loads keywords through Browse on the keyword tab, answering the file dialog with the file.
    ''' </summary>
    Private Sub LoadInputCsv(ByVal window As Form, ByVal content As String)
        ' A GUID file name keeps repeated loads from overwriting each other's input files.
        Dim csv As String = Path.Combine(AppFolder(), Guid.NewGuid().ToString() & ".csv")
        File.WriteAllText(csv, content)
        ' The dialog that Browse opens is answered with csv only while this Using block is open.
        Using New DialogAnswers(csv)
            FindControl(Of Button)(window, "btnbrowsefile").PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Points the output at a new folder, as Browse on the output tab does once a folder is picked.
    ''' </summary>
    Private Function UseOutputFolder(ByVal window As frmscrapping) As String
        Dim folder As String = Path.Combine(AppFolder(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        FindControl(Of TextBox)(window, "txtoutputfilepath").Text = folder
        ' ForOutPutFile reads txtoutputfilepath and sets _strOutPutpath, the CSV path the crawl
        ' writes to, which is returned to the caller.
        window.ForOutPutFile()
        Return GeneralCrawlingVariable._strOutPutpath
    End Function

    Private Function StartCrawl(ByVal window As Form, ByVal keywords As String) As String
        ' The output folder is set before Start, so each crawl writes into a fresh CSV that can be
        ' read back on its own.
        Dim output As String = UseOutputFolder(CType(window, frmscrapping))
        FindControl(Of TextBox)(window, "txtkeywords").Text = keywords
        FindControl(Of Button)(window, "btnstartkeyword").PerformClick()
        Return output
    End Function

    ''' <summary>
    ''' The settings as SettingsTransfer holds them, in the order AllSettings.xml lists them.
    ''' </summary>
    Private Function AppliedSettings() As String()
        ' The tests compare whole arrays, so the order is fixed: index 4 is the delay, 5 the debug
        ' flag, and 6 to 10 the five scrape flags.
        Return {SettingsTransfer.UseProxyOrNot, SettingsTransfer.ProxyFilePath, SettingsTransfer.ProxyUserName, SettingsTransfer.ProxyPassword, SettingsTransfer.RequestDelaySecond, SettingsTransfer.DebugEnableOrNot,
                SettingsTransfer.TitleScrapeorNot, SettingsTransfer.DescScrapeorNot, SettingsTransfer.SellerScrapeorNot, SettingsTransfer.SelPriceOrNot, SettingsTransfer.ModelNoScrapeorNot}
    End Function

    <Fact>
    Public Sub StartMakesFoldersStatusFilesAndDefaultSettingsAndKeepsChangedOnes()
        ' Deleting the application folder forces a first start, so opening the window must create
        ' the folders, status files and AllSettings.xml with defaults.
        If Directory.Exists(AppFolder()) Then Directory.Delete(AppFolder(), True)
        OpenMainWindow()
        For Each folder As String In {"Log", "Output", "Source", "Status"}
            Assert.True(Directory.Exists(Path.Combine(AppFolder(), folder)), folder)
        Next
        For Each name As String In {"status.txt", "page.txt", "ApplicationProcessStatus.txt", "ProcessURL.txt", "AllSettings.xml"}
            Assert.True(File.Exists(Path.Combine(AppFolder(), "Status", name)), name)
        Next
        ' Right after a first start the status files take what is written.
        GeneralCrawlingVariable.setStatus("0,3")
        GeneralCrawlingVariable.setStatus_page("2")
        GeneralCrawlingVariable.setStatus_process("TotalRecordCount:4TotalProcessed:9")
        GeneralCrawlingVariable.setStatus_processurl("Process On Url :x")
        ' Each status setter and its getter round-trip through their own file, so the four values
        ' come back unchanged.
        Assert.Equal({"0,3", "2", "TotalRecordCount:4TotalProcessed:9", "Process On Url :x"},
                     {GeneralCrawlingVariable.getStatus(), GeneralCrawlingVariable.getStatus_page(), GeneralCrawlingVariable.getStatus_process(), GeneralCrawlingVariable.getStatus_processurl()})
        ' The defaults are: proxy off with an empty path, user, password and delay; debug off; all
        ' five scrape flags on.
        Assert.Equal({"No", "", "", "", "", "No", "Yes", "Yes", "Yes", "Yes", "Yes"},
                     AppliedSettings())

        Dim settings As String = Path.Combine(AppFolder(), "Status", "AllSettings.xml")
        ' The file is rewritten in UTF-16, the encoding the save produces, and Debug is flipped in
        ' place, so reopening with keepSettings shows that an existing file is read and not reset
        ' to defaults.
        File.WriteAllText(settings, File.ReadAllText(settings).Replace("Debug=""No""", "Debug=""Yes"""), Text.Encoding.Unicode)
        OpenMainWindow(keepSettings:=True)
        Assert.Equal("Yes", SettingsTransfer.DebugEnableOrNot)
    End Sub

    <Fact>
    Public Sub SeeSampleInputFileOpensTheSampleWindowAndItsCloseClosesIt()
        Dim window As frmscrapping = OpenMainWindow()
        ClickLink(window, "LinkLabel2")
        ' Last() takes the newest sample window, in case earlier tests left others open.
        Dim sample As frmhelpinput = Application.OpenForms.OfType(Of frmhelpinput)().Last()
        Assert.True(sample.Visible)
        FindControl(Of Button)(sample, "button1").PerformClick()
        ' DoEvents lets the close be processed before the disposal is checked.
        Application.DoEvents()
        Assert.True(sample.IsDisposed)
        ' Closing the sample window leaves the main window showing.
        Assert.True(window.Visible)
    End Sub

    <Fact>
    Public Sub GetCategoryListsTheCategoriesWithTheirAddressesOneSlotLower()
        Dim window As frmscrapping = OpenMainWindow()
        FindControl(Of Button)(window, "btnGetCategory").PerformClick()
        Dim categories As ComboBox = FindControl(Of ComboBox)(window, "cmbCategory")
        ' The combo has 28 entries and the URL list 27, indexed one below the combo, so a category
        ' at combo index i has its URL at i-1 (for example Books ends in
        ' search-alias%3Dstripbooks).
        Assert.Equal(28, categories.Items.Count)
        Assert.Equal("All Departments", categories.Text)
        Assert.Equal(27, GeneralCrawlingVariable._arrcatAmazonURL.Count)
        For Each category As String() In {New String() {"Automotive", "automotive"}, New String() {"Books", "stripbooks"}, New String() {"Movies & TV", "dvd"}, New String() {"Watches", "watches"}}
            Assert.EndsWith("url=search-alias%3D" & category(1), CStr(GeneralCrawlingVariable._arrcatAmazonURL(categories.Items.IndexOf(category(0)) - 1)))
        Next
    End Sub

    <Fact>
    Public Sub InputCsvQueuesTheFirstFieldOfEachLineOnce()
        Dim window As frmscrapping = OpenMainWindow()
        ' Only the first field of each line is kept: the quotes around "desk lamp" are dropped,
        ' the blank line is skipped, the second kettle is ignored as a repeat, and usb*c keeps its
        ' asterisk, which gives three keywords.
        LoadInputCsv(window, """desk lamp"",12" & vbLf & "kettle,3" & vbLf & vbLf & "kettle,4" & vbLf & "usb*c,5" & vbLf)
        Assert.Equal({"desk lamp", "kettle", "usb*c"}, Items(window, "lstTotalKeyword"))
        ' The same three keywords fill _arrTotalProcessedKeyword, the queue the crawl works
        ' through.
        Assert.Equal({"desk lamp", "kettle", "usb*c"}, GeneralCrawlingVariable._arrTotalProcessedKeyword.Cast(Of String)())
        Assert.Equal("All Input file Keywords has been collected Successfully.", FindControl(Of TextBox)(window, "txtLog").Text)
    End Sub

    <Fact>
    Public Sub OutputFolderNamesTheResultFileInItOrElseInTheOutputFolder()
        Dim window As frmscrapping = OpenMainWindow()
        Dim output As String = UseOutputFolder(window)
        ' The file is named RESULT_ followed by six numeric groups joined by underscores, the
        ' third of four digits.
        Assert.Matches("[/\\]RESULT_\d+_\d+_\d{4}_\d+_\d+_\d+\.csv$", output)
        ' Backslashes are turned into slashes before the folder is taken, so the check works when
        ' the path is built with "\" on a platform that splits on "/".
        Assert.True(Directory.Exists(Path.GetDirectoryName(output.Replace("\", "/"))))
        FindControl(Of TextBox)(window, "txtoutputfilepath").Text = ""
        window.ForOutPutFile()
        ' With an empty box, the result file falls back to the Output folder under "Amazon Product
        ' Scraper".
        Assert.Matches("\\Amazon Product Scraper\\Output\\RESULT_[0-9_]+\.csv$", GeneralCrawlingVariable._strOutPutpath)
    End Sub

    <Fact>
    Public Sub StartCrawlsTheLoadedAndTypedKeywordsInTheCategoryIntoTheCsvAndTheGrid()
        StartSite()
        Dim window As frmscrapping = OpenMainWindow()
        LoadInputCsv(window, "lamp" & vbLf)
        FindControl(Of Button)(window, "btnGetCategory").PerformClick()
        FindControl(Of ComboBox)(window, "cmbCategory").SelectedItem = "Electronics"
        ' A keyword with no match, and one already loaded.
        Dim output As String = StartCrawl(window, "zzz; lamp")
        ' Start turns itself off while a crawl runs.
        Assert.False(FindControl(Of Button)(window, "btnstartkeyword").Enabled)
        Assert.True(PumpUntil(Function() FindControl(Of TextBox)(window, "txtLog").Text = Completed, 60))

        ' Both result pages of the four lamps in Electronics, a row per offer.
        Dim titles As String() = CsvRows(output).Select(Function(r) r(3)).ToArray()
        ' Titles keep a leading space; the first lamp has three offers and so three rows, the
        ' others one each, and "zzz" adds none.
        Assert.Equal({" Desk Lamp LED Dimmable", " Desk Lamp LED Dimmable", " Desk Lamp LED Dimmable", " Clip Desk Lamp with USB Port", " Swing Arm Desk Lamp Metal", " Arc Floor Lamp Tall"}, titles)
        Dim grid As DataGridView = FindControl(Of DataGridView)(window, "dgvrecord")
        Assert.Equal(titles, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        ' The typed "lamp" merges with the loaded one, so two keywords complete and the pending
        ' list is empty.
        Assert.Equal({"lamp", "zzz"}, Items(window, "lstcompletedKeyword"))
        Assert.Empty(Items(window, "lstTotalKeyword"))
        ' lblkeywordtotal counts the two distinct keywords, and lblCounter counts the six rows
        ' written.
        Assert.Equal("2", FindControl(Of Label)(window, "lblkeywordtotal").Text)
        Assert.Equal("6", FindControl(Of Label)(window, "lblCounter").Text)
        Assert.Matches("^\d+:\d+:\d+$", FindControl(Of Label)(window, "lbltimeduration").Text)
        ' Once the crawl completes, all four buttons are enabled again.
        For Each name As String In {"btnstartkeyword", "btnbrowse", "btnbrowsefile", "btnGetCategory"}
            Assert.True(FindControl(Of Button)(window, name).Enabled, name)
        Next
    End Sub

    <Fact>
    Public Sub PauseStopsTheCrawlAndResumeFinishesIt()
        StartSite()
        Dim window As frmscrapping = OpenMainWindow()
        ' A one-second delay per page keeps the crawl running long enough to pause it.
        SaveSettings(Sub(s) FindControl(Of ComboBox)(s, "cmbsecond").SelectedIndex = 1)
        Dim output As String = StartCrawl(window, "lamp")
        Dim pause As Button = FindControl(Of Button)(window, "btnresume")
        ' Waiting for Pause to be enabled and at least one row to be written makes the click land
        ' mid-crawl.
        Assert.True(PumpUntil(Function() pause.Enabled AndAlso CsvRows(output).Count > 0, 30))
        pause.PerformClick()
        Assert.Equal("Resume", pause.Text)
        Pump(3)
        Dim pausedRows As Integer = CsvRows(output).Count
        Pump(2)
        ' No rows are added across the extra two seconds of pumping, which shows the crawl is
        ' paused and not just slow.
        Assert.Equal(pausedRows, CsvRows(output).Count)
        ' While paused, the status file starts with "0,".
        Assert.Matches("^0,\d+$", GeneralCrawlingVariable.getStatus())

        pause.PerformClick()
        Assert.Equal("Pause", pause.Text)
        Assert.True(PumpUntil(Function() FindControl(Of TextBox)(window, "txtLog").Text = Completed, 90))
        ' No category is picked here, so titles beyond the six Electronics rows appear, and
        ' Distinct with sorting makes the check independent of offer counts and order.
        Assert.Equal({" A Short History of Lamps", " Arc Floor Lamp Tall", " Clip Desk Lamp with USB Port", " Desk Lamp LED Dimmable", " Solar Garden Lamp Set of 6", " Swing Arm Desk Lamp Metal"},
                     CsvRows(output).Select(Function(r) r(3)).Distinct().OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub StopEndsTheCrawlAndResetsCountersAndLists()
        StartSite()
        Dim window As frmscrapping = OpenMainWindow()
        SaveSettings(Sub(s) FindControl(Of ComboBox)(s, "cmbsecond").SelectedIndex = 1)
        Dim output As String = StartCrawl(window, "lamp")
        Assert.True(PumpUntil(Function() FindControl(Of Button)(window, "btnStop").Enabled, 30))
        FindControl(Of Button)(window, "btnStop").PerformClick()
        ' Stop resets the state at once: the record count is zero, both keyword lists are empty,
        ' Start is on and Pause is off.
        Assert.Equal(0, GeneralCrawlingVariable._intRecordCount)
        Assert.Empty(GeneralCrawlingVariable._arrTotalProcessedKeyword)
        Assert.Empty(GeneralCrawlingVariable._arrCompleteKeyword)
        Assert.True(FindControl(Of Button)(window, "btnstartkeyword").Enabled)
        Assert.False(FindControl(Of Button)(window, "btnresume").Enabled)
        Pump(3)
        Dim rows As Integer = CsvRows(output).Count
        Pump(2)
        ' The row count does not move after Stop, so no further rows are written; up to nine rows
        ' may land before Stop takes effect.
        Assert.Equal(rows, CsvRows(output).Count)
        Assert.InRange(rows, 0, 9)
    End Sub

    <Fact>
    Public Sub SettingsSaveWritesEveryValueAndTheWindowReadsThemBack()
        OpenMainWindow()
        Dim proxies As String = Path.Combine(AppFolder(), "proxies.csv")
        SaveSettings(Sub(s)
                         FindControl(Of TextBox)(s, "txtProxy").Text = proxies
                         FindControl(Of CheckBox)(s, "chkauthentication").Checked = True
                         FindControl(Of TextBox)(s, "txtuser").Text = "proxyuser"
                         FindControl(Of TextBox)(s, "txtpassword").Text = "secret"
                         ' Index 7 of cmbsecond is saved as a delay of "7".
                         FindControl(Of ComboBox)(s, "cmbsecond").SelectedIndex = 7
                         FindControl(Of CheckBox)(s, "chkenabledebug").Checked = True
                         FindControl(Of CheckBox)(s, "chktitle").Checked = False
                         FindControl(Of CheckBox)(s, "chkproddesc").Checked = False
                         ' chkseller and chkmodelno are left alone and stay Yes, which is why
                         ' positions 8 and 10 read Yes.
                         FindControl(Of CheckBox)(s, "chkselprice").Checked = False
                     End Sub)
        ' The proxy turns on because the path ends in .csv, and the file need not exist for the
        ' save.
        Assert.Equal({"Yes", proxies, "proxyuser", "secret", "7", "Yes", "No", "No", "Yes", "No", "Yes"},
                     AppliedSettings())
        ' The bytes FF FE are the UTF-16 little-endian byte order mark, so the settings file is
        ' written as Unicode.
        Assert.Equal({&HFF, &HFE}, File.ReadAllBytes(GeneralCrawlingVariable._strXMLpath).Take(2).Select(Function(b) CInt(b)))

        ' A fresh settings window loads the saved file, and the checked authentication box enables
        ' the user and password boxes.
        Dim reopened As New frmsetting()
        reopened.Show()
        Application.DoEvents()
        Assert.Equal(proxies, FindControl(Of TextBox)(reopened, "txtProxy").Text)
        Assert.True(FindControl(Of CheckBox)(reopened, "chkauthentication").Checked)
        Assert.True(FindControl(Of TextBox)(reopened, "txtuser").Enabled AndAlso FindControl(Of TextBox)(reopened, "txtpassword").Enabled)
        Assert.Equal({"proxyuser", "secret", "7"}, {FindControl(Of TextBox)(reopened, "txtuser").Text, FindControl(Of TextBox)(reopened, "txtpassword").Text, FindControl(Of ComboBox)(reopened, "cmbsecond").Text})
        Assert.Equal({True, False, False, True, False, True},
                     {FindControl(Of CheckBox)(reopened, "chkenabledebug").Checked, FindControl(Of CheckBox)(reopened, "chktitle").Checked, FindControl(Of CheckBox)(reopened, "chkproddesc").Checked, FindControl(Of CheckBox)(reopened, "chkseller").Checked, FindControl(Of CheckBox)(reopened, "chkselprice").Checked, FindControl(Of CheckBox)(reopened, "chkmodelno").Checked})
    End Sub

    <Fact>
    Public Sub SettingsWithoutACsvProxyOrADelaySaveNoProxyAndNoDelay()
        OpenMainWindow()
        SaveSettings(Sub(s)
                         FindControl(Of TextBox)(s, "txtProxy").Text = Path.Combine(AppFolder(), "proxies.txt")
                         FindControl(Of ComboBox)(s, "cmbsecond").SelectedIndex = 0
                     End Sub)
        ' A proxy path ending in .txt is rejected, so the proxy is off with an empty path, and
        ' index 0 of cmbsecond saves an empty delay.
        Assert.Equal({"No", "", ""}, {SettingsTransfer.UseProxyOrNot, SettingsTransfer.ProxyFilePath, SettingsTransfer.RequestDelaySecond})
    End Sub

    <Fact>
    Public Sub SettingsBrowseAuthenticationAndCancel()
        OpenMainWindow()
        Dim proxies As String = Path.Combine(AppFolder(), "proxies.csv")
        File.WriteAllText(proxies, "localhost:1" & vbLf)
        Dim window As New frmsetting()
        window.Show()
        Application.DoEvents()
        Dim authentication As CheckBox = FindControl(Of CheckBox)(window, "chkauthentication")
        authentication.Checked = True
        Assert.True(FindControl(Of TextBox)(window, "txtuser").Enabled AndAlso FindControl(Of TextBox)(window, "txtpassword").Enabled)
        authentication.Checked = False
        ' Unchecking authentication disables both boxes again.
        Assert.False(FindControl(Of TextBox)(window, "txtuser").Enabled OrElse FindControl(Of TextBox)(window, "txtpassword").Enabled)

        ' Button.PerformClick only clicks a control that can be selected, and controls on a hidden
        ' tab page cannot be, so the proxy tab is shown first.
        FindControl(Of TabControl)(window, "Setting").SelectedTab = FindControl(Of TabPage)(window, "TabPage1")
        Using New DialogAnswers(proxies)
            FindControl(Of Button)(window, "btnBrowse").PerformClick()
        End Using
        Assert.Equal(proxies, FindControl(Of TextBox)(window, "txtProxy").Text)
        ' A DialogAnswers with no file cancels the dialog, and the cancel clears txtProxy.
        Using New DialogAnswers()
            FindControl(Of Button)(window, "btnBrowse").PerformClick()
        End Using
        Assert.Equal("", FindControl(Of TextBox)(window, "txtProxy").Text)

        ' Cancel hides the window without saving.
        FindControl(Of Button)(window, "btnCancel").PerformClick()
        Assert.False(window.Visible)
    End Sub

    <Fact>
    Public Sub SendLogMailsACopyOfTheLogOrShowsTheSettingsMessage()
        Dim window As frmscrapping = OpenMainWindow()
        GeneralCrawlingVariable.writeLog("line for the mail")
        Dim logFolder As String = Path.Combine(AppFolder(), "Log")
        Dim mailFolder As String = Path.Combine(AppFolder(), "mail-" & Guid.NewGuid().ToString())
        Dim port As Integer = CInt(ConfigurationManager.AppSettings("port"))
        ' The aiosmtpd Mailbox handler stores each message it receives as a file in the maildir's
        ' "new" folder, which is read back after sending.
        Dim smtp As Process = Process.Start("/usr/bin/python3", "-m aiosmtpd -n -l localhost:" & port & " -c aiosmtpd.handlers.Mailbox """ & mailFolder & """")
        Try
            ' Sending before the server listens would take the failure path.
            WaitForPort(port)
            Using answers As New DialogAnswers()
                window.send_mail()
                Assert.Equal({"LogFile Successfully Send"}, answers.Messages)
            End Using
        Finally
            ' The server is killed in Finally, so a failed assertion cannot leave it holding the
            ' port.
            smtp.Kill()
            smtp.WaitForExit()
        End Try
        Dim mail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(mailFolder, "new")).Single())
        Assert.Matches("(?m)^From: scraper@localhost", mail)
        Assert.Matches("(?m)^To: support@localhost, developer@localhost", mail)
        Assert.Matches("(?m)^Cc: logs@localhost", mail)
        ' The regex skips the attachment's header lines and the blank line after them, and
        ' captures the base64 body, which is decoded and must hold the logged line.
        Dim attachment As String = Regex.Match(mail, "(?i)Content-Disposition: attachment[^\n]*\n(?:[^\n]+\n)*\r?\n([A-Za-z0-9+/=\r\n]+)").Groups(1).Value
        Assert.Contains("line for the mail", Text.Encoding.UTF8.GetString(Convert.FromBase64String(attachment)))
        ' A successful send leaves no _Copy.txt in the Log folder.
        Assert.Empty(Directory.GetFiles(logFolder, "*_Copy.txt"))

        ' With no server listening nothing is sent and the copy stays.
        Using answers As New DialogAnswers()
            window.send_mail()
            ' With no server listening, send_mail shows a single message starting with the
            ' settings hint.
            Assert.StartsWith("Please Check your Mail Server Setting", answers.Messages.Single())
        End Using
        ' After the failed send exactly one copy remains, and the mailbox still holds only the
        ' first message.
        Assert.Single(Directory.GetFiles(logFolder, "*_Copy.txt"))
        Assert.Single(Directory.GetFiles(Path.Combine(mailFolder, "new")))
    End Sub
End Class
