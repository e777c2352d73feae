' Loads search keywords from a CSV file and the keyword box, then runs the crawl in
' AmazonScrapper.mainScraping on a background thread. The form and that thread share state only
' through GeneralCrawlingVariable: the isStopped flag, status strings, the keyword lists and a
' record queue. timer1 polls that state on the UI thread to update the counters, the log box and a
' grid of up to 26 recent records. It also restores the controls when the status text reports
' completion. createfiles runs at load, before any other step, because it sets the log, output,
' status and settings paths that the rest of the code reads.
Imports System.Threading
Imports Online_shopping_scraper.BussinessLayer
Imports System.IO
Imports System.IO.StreamReader
Imports System.Windows.Forms
Imports System.Xml
Imports System.Text
Imports System.Diagnostics
Imports System.Net.Mail
Imports System.Configuration
Imports System.Data

Public Class frmscrapping
    Dim objDataLayer As New DataLayer.XmlMethod
    Dim ObjAmazon As New BussinessLayer.AmazonScrapper
    Dim objGeneralCrawlMethods As New GeneralCrawlingMethods
    ''' <summary>
    ''' Lines of the chosen input file, split on "*". btnbrowsefile_Click fills it before starting
    ''' FillKeywordData, which reads it on another thread.
    ''' </summary>
    Dim str_InputKeyworddata() As String
    ''' <summary>
    ''' Handshake flag between threads. FillKeywordData sets it once its table is complete,
    ''' btnbrowsefile_Click waits on it, then sets it back to False for the next file.
    ''' </summary>
    Dim bolFillKeyword As Boolean = False
    Dim dtInputKeyword As New DataTable
    Dim dtInputAsin As New DataTable
    Dim datstarttime As Date
    Public sendmailNow As Boolean = False
    ''' <summary>
    ''' Reset to 0 on each file pick. A value of 1 makes btnbrowsefile_Click re-enable the controls
    ''' and report an invalid CSV.
    ''' </summary>
    Dim intCsvFlag As Object = 0
    Dim intStop As Integer = 0
    Dim span As TimeSpan
    Dim strtimeduration As String
    Dim strtemp As String
    Dim strApplicationStatusUrl As String
    Dim strRecordCount As String
    Dim strProcessUrl As String
    Dim strProcessUrlCount As String
    ''' <summary>
    ''' The thread of the latest crawl, kept so StartScraping can join it before starting another.
    ''' </summary>
    Dim thrScraping As Thread

    Public Sub New()
        InitializeComponent()
        ' These two buttons are wired here instead of with Handles clauses. Their Click subs are
        ' reached only through these AddHandler calls.
        AddHandler btnresume.Click, AddressOf btnresume_Click
        AddHandler btnstartkeyword.Click, AddressOf btnstartkeyword_Click
    End Sub

    ''' <summary>
    ''' Sets isStopped and clears the status before killing the process. Killing the own process
    ''' ends the crawl thread too, without waiting for it to notice the flag.
    ''' </summary>
    Private Sub frmscrapping_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GeneralCrawlingVariable.setStatus_process("")
        GeneralCrawlingVariable.setStatus_processurl("")
        GeneralCrawlingVariable.isStopped = True
        Process.GetCurrentProcess.Kill()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Shared lock object. In this form only timer1_Tick takes it.
    ''' </summary>
    Private Shared locker As Object = New Object()
    ''' <summary>
    ''' createfiles must come first: it sets the settings XML path and creates that file with
    ''' defaults when it is missing. Pause and Stop stay disabled until timer1 sees _bolResShow.
    ''' </summary>
    Private Sub frmscrapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.createfiles()
        GeneralCrawlingVariable.setStatus_process("")
        GeneralCrawlingVariable.setStatus_processurl("")
        Me.btnStop.Enabled = False
        Me.btnresume.Enabled = False

        frmsetting.Fill_InitialSettings()
    End Sub

    ''' <summary>
    ''' Asks the worker to stop and resets the shared counters and keyword lists, so a later start
    ''' begins from empty. Resume is disabled, so a stopped run can only be started again, not
    ''' resumed.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        GeneralCrawlingVariable.isStopped = True
        Me.btnbrowse.Enabled = True
        Me.btnsetting.Enabled = True
        Me.btnstartkeyword.Enabled = True
        Me.cmbCategory.Enabled = True

        Me.btnresume.Enabled = False
        Me.btnbrowsefile.Enabled = True
        Me.btnGetCategory.Enabled = True
        intStop = 1

        ' Saves the current progress counter through setStatus, as Pause does.
        GeneralCrawlingVariable.setStatus(GeneralCrawlingVariable.strProcessCounter)

        ' The lists are replaced with new, empty ArrayLists, not cleared in place.
        GeneralCrawlingVariable._arrCompleteKeyword = New ArrayList()
        GeneralCrawlingVariable._arrTotalProcessedKeyword = New ArrayList()

        GeneralCrawlingVariable._intRecordCount = 0
        GeneralCrawlingVariable._intUrlCount = 0
        GeneralCrawlingVariable._IntPageCounter = 0


        ' ViewMessage only appends to the log file. The text the user sees goes through
        ' setStatus_processurl, which timer1 copies into txtLog.
        Me.ViewMessage("Stop Scrapping Process and its take some time to stop all Runing Scrapping Process")
        GeneralCrawlingVariable.setStatus_processurl("Stop Scrapping Process and its take some time to stop all Runing Scrapping Process.")
    End Sub

    ''' <summary>
    ''' Runs the crawl for the keywords loaded from the input file and those typed in txtkeywords, in
    ''' the picked category, on its own thread. timer1 shows its progress and ends the run.
    ''' </summary>
    Private Sub btnstartkeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Typed keywords are split on ";", trimmed, and blanks and repeats are dropped. They are
        ' added to the shared list only, after any keywords loaded from a file. For example,
        ' "shoes; bags;;shoes" adds "shoes" and then "bags".
        For Each strKeyword As String In Me.txtkeywords.Text.Split(";")
            strKeyword = strKeyword.Trim
            If strKeyword <> "" AndAlso Not GeneralCrawlingVariable.arrTotalProcessedKeyword.Contains(strKeyword) Then
                GeneralCrawlingVariable.arrTotalProcessedKeyword.Add(strKeyword)
                If Not Me.lstTotalKeyword.Items.Contains(strKeyword) Then Me.lstTotalKeyword.Items.Add(strKeyword)
            End If
        Next
        Me.lblkeywordtotal.Text = GeneralCrawlingVariable.arrTotalProcessedKeyword.Count.ToString

        ' With no category picked the search runs over All Departments, index 0.
        GeneralCrawlingVariable._selectedIndex = Math.Max(Me.cmbCategory.SelectedIndex, 0)
        ' The category text is stored alongside its index. Index 0 is "All Departments", which has
        ' no entry in _arrcatAmazonURL.
        GeneralCrawlingVariable._selectedCategory = Me.cmbCategory.Text

        ' timer1 enables Pause and Stop once _bolResShow is set.
        GeneralCrawlingVariable._bolResShow = True
        ' timer1 measures the elapsed time shown on the form from this moment.
        datstarttime = Date.Now
        Me.btnresume.Text = "Pause"
        Me.timer1.Enabled = True
        Me.btnstartkeyword.Enabled = False
        Me.btnbrowse.Enabled = False
        Me.btnbrowsefile.Enabled = False
        Me.btnsetting.Enabled = False
        Me.btnGetCategory.Enabled = False
        Me.cmbCategory.Enabled = False
        Me.StartScraping("btnstartkeyword")
    End Sub

    ''' <summary>
    ''' Pause asks the crawl to stop and saves its "keyword,row" point; Resume runs it again from there.
    ''' </summary>
    Private Sub btnresume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The button caption holds the pause state. Pause leaves timer1 running and does not wait
        ' for the thread. StartScraping joins it on Resume. Unlike Stop, neither branch resets the
        ' counters.
        If Me.btnresume.Text = "Pause" Then
            GeneralCrawlingVariable.isStopped = True
            GeneralCrawlingVariable.setStatus(GeneralCrawlingVariable.strProcessCounter)
            Me.btnresume.Text = "Resume"
        Else
            Me.btnresume.Text = "Pause"
            Me.StartScraping("btnresume")
        End If
    End Sub

    ''' <summary>
    ''' mainScraping reads the button text to tell a fresh start from a resume. The thread of the run
    ''' before is waited for while isStopped still holds, so two crawls never run at once.
    ''' </summary>
    Private Sub StartScraping(ByVal strButtonText As String)
        ' Join blocks the UI thread, so the form does not respond until the earlier worker
        ' returns.
        If thrScraping IsNot Nothing Then thrScraping.Join()
        GeneralCrawlingVariable.strProcessbutttontext = strButtonText
        GeneralCrawlingVariable.isStopped = False
        ' A finished Thread cannot be started again, so each run gets a new one.
        thrScraping = New Thread(AddressOf ObjAmazon.mainScraping)
        thrScraping.Name = "mainScraping"
        thrScraping.Start()
    End Sub

    ''' <summary>
    ''' Runs on the "FillKeyword" thread. Rebuilds dtInputKeyword and the shared keyword list from
    ''' str_InputKeyworddata, keeping only the text before the first comma of each line. For
    ''' example, the line "red shoes",12 yields red shoes. bolFillKeyword is set only at the end, so
    ''' the waiting UI loop sees a complete table.
    ''' </summary>
    Public Sub FillKeywordData()
        dtInputKeyword = New DataTable
        dtInputAsin = New DataTable
        dtInputKeyword.Columns.Add("keyword")
        Dim drinputK As DataRow
        Dim aryInput() As String = {}
        Dim strInputdata As String

        ' The upper bound is read once, before the loop. Removing at index 0 that many times
        ' empties the list.
        For cn As Integer = 0 To GeneralCrawlingVariable.arrTotalProcessedKeyword.Count - 1
            GeneralCrawlingVariable.arrTotalProcessedKeyword.RemoveAt(0)
        Next
        For i As Integer = 0 To str_InputKeyworddata.Length - 1
            If str_InputKeyworddata(i).ToString.Equals("") = False Then
                ' Only the first comma-separated field is used. A line with no comma is taken
                ' whole.
                aryInput = str_InputKeyworddata(i).ToString.Split(",")
                strInputdata = aryInput(0)
                If strInputdata.Equals("") = False Then
                    ' Turns the "~~" placeholder back into "*". btnbrowsefile_Click swapped each
                    ' "*" for "~~" before it used "*" as the line separator. Quote characters are
                    ' then removed, so "a~~b",1 becomes a*b.
                    strInputdata = strInputdata.Replace("~~", "*").Trim
                    strInputdata = strInputdata.Replace(ControlChars.Quote, "").Trim
                    ' Duplicate keywords are skipped, compared once cleaned. The first occurrence
                    ' wins and file order is kept.
                    If Not GeneralCrawlingVariable.arrTotalProcessedKeyword.Contains(strInputdata) Then
                        GeneralCrawlingVariable.arrTotalProcessedKeyword.Add(strInputdata)

                        drinputK = Me.dtInputKeyword.NewRow
                        drinputK("keyword") = strInputdata
                        dtInputKeyword.Rows.Add(drinputK)
                    End If
                End If
            End If
        Next
        bolFillKeyword = True
    End Sub

    Private Sub linkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim frm As New frmhelpinput
        frm.Show()
    End Sub

    ''' <summary>
    ''' Builds a time-stamped output file name inside the chosen folder. The last line runs even
    ''' when the dialog is cancelled, so txtFilepath always shows the current strOutPutFilepath.
    ''' </summary>
    Private Sub btnbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbrowse.Click
        Dim fbd As New System.Windows.Forms.FolderBrowserDialog()
        If (fbd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtoutputfilepath.Text = fbd.SelectedPath
            Me.ForOutPutFile()
            txtoutputfilepath.Text = GeneralCrawlingVariable.strOutPutFilepath
        End If
        Me.txtFilepath.Text = GeneralCrawlingVariable.strOutPutFilepath
    End Sub

    ''' <summary>
    ''' Process.Start with a web address hands it to the shell, which opens it in the default
    ''' browser. The help button and the picture boxes below work the same way.
    ''' </summary>
    Private Sub btnbuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbuy.Click
        Process.Start("http://www.talralor.example/")
    End Sub

    Private Sub btnsetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsetting.Click
        frmsetting.Show()
    End Sub

    Private Sub btnhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnhelp.Click
        Process.Start("http://www.talralor.example/")
    End Sub

    ''' <summary>
    ''' Clears the status text and deletes status.txt, page.txt and ApplicationProcessStatus.txt, if
    ''' present, so that createfiles recreates them empty on the next launch. ProcessURL.txt is not
    ''' deleted. Errors while deleting are swallowed, so the exit still happens.
    ''' </summary>
    Private Sub btnexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexit.Click
        GeneralCrawlingVariable.isStopped = True
        GeneralCrawlingVariable.setStatus_processurl("")
        GeneralCrawlingVariable.setStatus_process("")
        Try
            If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status") Then
                If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status\status.txt") Then
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status\status.txt")
                End If

                If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status\page.txt") Then
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status\page.txt")
                End If

                If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status\ApplicationProcessStatus.txt") Then
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status\ApplicationProcessStatus.txt")
                End If
            End If
        Catch ex As Exception

        End Try

        Process.GetCurrentProcess.Kill()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Creates the Log, Output, Source and Status folders under the user's Documents folder and
    ''' records each path in GeneralCrawlingVariable. The log and output file names carry year,
    ''' month, day, hour, minute and second with no zero padding, so minute 5 appears as 5, not 05.
    ''' </summary>
    Sub createfiles()
        Dim F_Path As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Log"
        If Not Directory.Exists(F_Path) Then Directory.CreateDirectory(F_Path)
        GeneralCrawlingVariable._strLogpath = F_Path & "\Log_File_" & DateTime.Now.Year.ToString & "_" & DateTime.Now.Month.ToString & "_" & DateTime.Now.Day.ToString & "__" & DateTime.Now.Hour.ToString & "_" & DateTime.Now.Minute.ToString & "_" & DateTime.Now.Second.ToString & ".txt"

        F_Path = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Output"
        If Not Directory.Exists(F_Path) Then Directory.CreateDirectory(F_Path)
        GeneralCrawlingVariable._strOutPutpath = F_Path & "\Output_" & DateTime.Now.Year.ToString & "_" & DateTime.Now.Month.ToString & "_" & DateTime.Now.Day.ToString & "__" & DateTime.Now.Hour.ToString & "_" & DateTime.Now.Minute.ToString & "_" & DateTime.Now.Second.ToString & ".csv"
        F_Path = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Source"
        If Not Directory.Exists(F_Path) Then Directory.CreateDirectory(F_Path)
        GeneralCrawlingVariable.strSourcePath = F_Path

        F_Path = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Status"
        If Not Directory.Exists(F_Path) Then Directory.CreateDirectory(F_Path)
        GeneralCrawlingVariable._statusFileName = F_Path & "\status.txt"
        ' File.Create returns an open stream. Closing it at once releases the handle, so other
        ' code can open the empty file.
        If Not File.Exists(GeneralCrawlingVariable._statusFileName) Then File.Create(GeneralCrawlingVariable._statusFileName).Close()
        GeneralCrawlingVariable._pageFileName = F_Path & "\page.txt"
        If Not File.Exists(GeneralCrawlingVariable._pageFileName) Then File.Create(GeneralCrawlingVariable._pageFileName).Close()
        GeneralCrawlingVariable._ApplicationProcessStatusFileName = F_Path & "\ApplicationProcessStatus.txt"
        If Not File.Exists(GeneralCrawlingVariable._ApplicationProcessStatusFileName) Then File.Create(GeneralCrawlingVariable._ApplicationProcessStatusFileName).Close()
        GeneralCrawlingVariable._ProcessURLFileName = F_Path & "\ProcessURL.txt"
        If Not File.Exists(GeneralCrawlingVariable._ProcessURLFileName) Then File.Create(GeneralCrawlingVariable._ProcessURLFileName).Close()

        GeneralCrawlingVariable._strXMLpath = F_Path & "\AllSettings.xml"
        ' The settings file is written with defaults only when it is absent, so settings saved
        ' earlier are kept.
        If Not File.Exists(GeneralCrawlingVariable._strXMLpath) Then Me.createXmlFile()

        Me.txtFilepath.Text = GeneralCrawlingVariable._strOutPutpath
    End Sub

    ''' <summary>
    ''' Writes a UTF-16 XML file with an AmazonProductScraper root and one Setting element. Its
    ''' attributes hold the defaults: no proxy, an empty delay, debug off and every scrape option
    ''' set to Yes. If writing fails, the error is logged and the file may be missing.
    ''' </summary>
    Private Sub createXmlFile()
        Try
            Dim oUE As New System.Text.UnicodeEncoding()
            Dim oXWS As New XmlTextWriter(GeneralCrawlingVariable._strXMLpath, oUE)
            oXWS.Formatting = Formatting.Indented
            oXWS.Indentation = 3
            oXWS.WriteStartDocument()
            oXWS.WriteStartElement("AmazonProductScraper")
            oXWS.WriteStartElement("Setting")
            oXWS.WriteAttributeString("UseProxy", "No")
            oXWS.WriteAttributeString("ProxyPath", "")
            oXWS.WriteAttributeString("ProxyUserName", "")
            oXWS.WriteAttributeString("ProxyPassword", "")
            oXWS.WriteAttributeString("Delay", "")
            oXWS.WriteAttributeString("Debug", "No")
            oXWS.WriteAttributeString("TitleScrape", "Yes")
            oXWS.WriteAttributeString("DescriptionScrape", "Yes")
            oXWS.WriteAttributeString("SellerScrape", "Yes")
            oXWS.WriteAttributeString("SellerPriceScrape", "Yes")
            oXWS.WriteAttributeString("ModelNoScrape", "Yes")
            oXWS.WriteEndElement()
            oXWS.WriteEndElement()
            oXWS.Close()
        Catch ex As Exception
            GeneralCrawlingVariable.writeLog("Error in creating XML File", True)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one time-stamped line to strLogfileName. The file is opened in append mode and
    ''' closed on every call, so no handle stays open between messages. DoEvents lets the form
    ''' repaint while the file is written. Any error is swallowed, so logging never interrupts the
    ''' caller.
    ''' </summary>
    Sub ViewMessage(ByVal msg As String)

        Dim sw As System.IO.StreamWriter = Nothing
        Try
            Application.DoEvents()
            sw = New System.IO.StreamWriter(GeneralCrawlingVariable.strLogfileName, True)            'open log file
            Application.DoEvents()
            sw.Write(DateTime.Now.ToString & " : " & msg + System.Environment.NewLine)
            sw.Close()
            Application.DoEvents()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds "RESULT_" followed by month, day, year, hour, minute and second joined by
    ''' underscores, plus ".csv". The file goes into the folder in txtoutputfilepath or, when that
    ''' box is empty, into the default Output folder. The result is stored in _strOutPutpath rather
    ''' than returned.
    ''' </summary>
    Public Function ForOutPutFile()
        Dim strOutputFilePath As String
        If Me.txtoutputfilepath.Text = "" Then
            Dim strFileName As String = "RESULT_" & DateTime.Now.Month.ToString & "_" & DateTime.Now.Day & "_" & DateTime.Now.Year & "_" & DateTime.Now.Hour.ToString & "_" & DateTime.Now.Minute.ToString & "_" & DateTime.Now.Second.ToString
            strOutputFilePath = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Amazon Product Scraper\Output\" & strFileName & ".csv"
        Else
            Dim strFileName As String = "RESULT_" & DateTime.Now.Month.ToString & "_" & DateTime.Now.Day & "_" & DateTime.Now.Year & "_" & DateTime.Now.Hour.ToString & "_" & DateTime.Now.Minute.ToString & "_" & DateTime.Now.Second.ToString
            strOutputFilePath = txtoutputfilepath.Text & "\" & strFileName & ".csv"
        End If
        GeneralCrawlingVariable._strOutPutpath = strOutputFilePath
    End Function

    ''' <summary>
    ''' The UI side of the crawl. Each tick, under locker, it enables Pause and Stop and starts a
    ''' pending mail send. It then updates the elapsed time, the completed keywords and the
    ''' counters, shows the status text, handles completion and moves queued records into the grid.
    ''' Any exception is logged with its stack trace, and the timer keeps running.
    ''' </summary>
    Private Sub timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer1.Tick
        SyncLock locker
            Try

                If GeneralCrawlingVariable._bolResShow = True Then
                    Me.btnresume.Enabled = True
                    Me.btnStop.Enabled = True
                End If

                ' The send runs on its own thread so the SMTP call does not freeze the form. The
                ' flag is cleared right after, so one click sends once.
                If Me.sendmailNow = True Then
                    Dim thr As New Thread(AddressOf Me.send_mail)
                    thr.Name = "send_mail"
                    thr.Start()
                    Me.sendmailNow = False
                End If
                span = Date.Now.Subtract(datstarttime)
                ' TotalHours is truncated, not taken modulo 24, so long runs keep counting hours.
                ' Minutes and seconds are unpadded: 1 day, 2 hours, 3 minutes and 7 seconds gives
                ' TotalHours 26.05 and shows "26:3:7".
                strtimeduration = String.Format("{0}:{1}:{2}", CInt(System.Math.Truncate(span.TotalHours)), span.Minutes, span.Seconds)

                Me.lblprocesskeyword.Text = GeneralCrawlingVariable._strProcesKeyword

                ' The worker sets IsCompleteKeyword when a keyword finishes. The completed list is
                ' then rebuilt, and each completed keyword is removed from lstTotalKeyword, which
                ' leaves only pending keywords there. Clearing the flag makes the rebuild happen
                ' once per change.
                If GeneralCrawlingVariable.IsCompleteKeyword = True Then
                    Me.lstcompletedKeyword.Items.Clear()
                    For i As Integer = 0 To GeneralCrawlingVariable.arrCompleteKeyword.Count - 1
                        Me.lstcompletedKeyword.Items.Add(GeneralCrawlingVariable.arrCompleteKeyword(i).ToString())
                        Me.lstTotalKeyword.Items.Remove(GeneralCrawlingVariable.arrCompleteKeyword(i).ToString())
                    Next
                    GeneralCrawlingVariable.IsCompleteKeyword = False
                End If

                Me.lbltimeduration.Text = strtimeduration
                strtemp = GeneralCrawlingVariable.getStatus_process()
                strApplicationStatusUrl = GeneralCrawlingVariable.getStatus_processurl()
                strRecordCount = ""
                strProcessUrl = ""
                strProcessUrlCount = ""
                ' Status text has the form "TotalRecordCount: n TotalProcessed: m". For
                ' "TotalRecordCount: 120 TotalProcessed: 15", lblCounter shows "120" and
                ' lblurlcount shows "15". Without the first marker, both labels are blanked.
                ' TotalProcessed must follow TotalRecordCount, or Substring throws and the catch
                ' logs it.
                If Not String.IsNullOrEmpty(strtemp) Then
                    If strtemp.IndexOf("TotalRecordCount:") <> -1 Then
                        strRecordCount = strtemp.Substring(strtemp.IndexOf("TotalRecordCount:") + "TotalRecordCount:".Length).Trim()
                        strRecordCount = strRecordCount.Substring(0, strRecordCount.IndexOf("TotalProcessed:")).Trim()
                        strProcessUrlCount = strtemp.Substring(strtemp.IndexOf("TotalProcessed:") + "TotalProcessed:".Length).Trim()
                    End If
                    Me.lblCounter.Text = strRecordCount
                    Me.lblurlcount.Text = strProcessUrlCount
                End If

                If Not String.IsNullOrEmpty(strApplicationStatusUrl) Then
                    Me.strProcessUrl = strApplicationStatusUrl
                    ' Completion is detected by an exact substring match on this text. The record
                    ' queue below is still drained on this tick, so the last rows reach the grid.
                    If strProcessUrl.Contains("All Keywords Process Completed SuccessFully.") = True Then
                        ' Ends the run: timer1 stops, the controls return, and the shared status,
                        ' lists and counters are reset as Stop does, so the next start begins from
                        ' empty.
                        Me.timer1.Enabled = False
                        Me.lblprocesskeyword.Text = "0"
                        Me.btnstartkeyword.Enabled = True
                        Me.btnStop.Enabled = False
                        Me.btnresume.Enabled = False
                        Me.btnbrowse.Enabled = True
                        Me.btnbrowsefile.Enabled = True
                        Me.btnGetCategory.Enabled = True
                        btnsetting.Enabled = True
                        Me.cmbCategory.Enabled = True
                        Me.lblprocesskeyword.Text = "0"
                        Me.btnsetting.Enabled = True
                        GeneralCrawlingVariable.setStatus_process("")
                        GeneralCrawlingVariable.setStatus_processurl("")
                        GeneralCrawlingVariable._arrCompleteKeyword = New ArrayList()
                        GeneralCrawlingVariable._arrTotalProcessedKeyword = New ArrayList()
                        GeneralCrawlingVariable._intRecordCount = 0
                        GeneralCrawlingVariable._intUrlCount = 0
                        GeneralCrawlingVariable._IntPageCounter = 0
                        txtLog.Text = "All Keywords Process Completed SuccessFully."
                    Else
                        txtLog.Text = strProcessUrl
                    End If
                End If

                ' Drains the whole queue each tick. Each record is split on "~" and must have at
                ' least five fields. Otherwise the index throws, and the catch logs it and leaves
                ' the remaining records for the next tick.
                If GeneralCrawlingVariable.CurrentRecordQueue.Count <> 0 Then
                    Dim strvalue As String()
                    Do
                        strtemp = GeneralCrawlingVariable.CurrentRecordQueue.Dequeue()
                        strvalue = strtemp.Split("~")
                        ' Rows are appended until there are 26. After that, each record removes
                        ' the row at IntRemovedRowindex, advances that index and inserts the new
                        ' row at the top, so the count stays 26. With the index at 0, row 0 is
                        ' removed, the index becomes 1 and the new row goes to 0. The index wraps
                        ' from 26 back to 0.
                        If dgvrecord.Rows.Count < 26 Then
                            dgvrecord.Rows.Add(strvalue(0), strvalue(1), strvalue(2), strvalue(3), strvalue(4))
                        Else
                            dgvrecord.Rows.RemoveAt(GeneralCrawlingVariable.IntRemovedRowindex)
                            GeneralCrawlingVariable.IntRemovedRowindex = GeneralCrawlingVariable.IntRemovedRowindex + 1

                            dgvrecord.Rows.Insert(0, strvalue(0), strvalue(1), strvalue(2), strvalue(3), strvalue(4))
                            If GeneralCrawlingVariable.IntRemovedRowindex = 26 Then
                                GeneralCrawlingVariable.IntRemovedRowindex = 0
                            End If
                        End If
                    Loop Until GeneralCrawlingVariable.CurrentRecordQueue.Count = 0
                End If

            Catch ex As Exception
                ViewMessage("Error occurs on Timertick function : " & ex.StackTrace)

            End Try
        End SyncLock
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        Process.Start("www.dorlaren.example")
    End Sub

    Private Sub lnkerrorlog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkerrorlog.LinkClicked
        ' Only sets a flag. timer1 starts the send on its next tick.
        sendmailNow = True
    End Sub

    ''' <summary>
    ''' Reads the recipients, sender, SMTP server and port from appSettings under the keys mailTo,
    ''' mailTo1, mailCC, maiFrom, smtpserver and port. It attaches a copy of the log rather than the
    ''' live file, and sends with the current Windows user's network credentials. When the log file
    ''' does not exist, nothing is sent and no message is shown. Any failure shows a message
    ''' pointing to app.config.
    ''' </summary>
    Public Sub send_mail()
        Try
            Dim mailTo, mailTo1, mailCC, mailFrom As String
            mailTo = System.Configuration.ConfigurationSettings.AppSettings("mailTo")
            mailTo1 = System.Configuration.ConfigurationSettings.AppSettings("mailTo1")
            mailCC = System.Configuration.ConfigurationSettings.AppSettings("mailCC")
            mailFrom = System.Configuration.ConfigurationSettings.AppSettings("maiFrom")

            Dim mailSub, mailbody, strSmtpServer As String
            Dim oSmtp As System.Net.Mail.SmtpClient
            mailSub = "Amazon Product Scraper Log File"
            mailbody = "Please find Amazon Product Scraper Application Log File from Attachment"
            strSmtpServer = System.Configuration.ConfigurationSettings.AppSettings("smtpserver")
            Dim mmail As New System.Net.Mail.MailMessage(mailFrom, mailTo, mailSub, mailbody)
            mmail.To.Add(mailTo1)
            mmail.CC.Add(mailCC)
            Dim strCopySuffix As String
            ' The copy's suffix comes from the current second and millisecond, so repeated sends
            ' make differently named copies. At second 12 and millisecond 345, Log_File_x.txt is
            ' copied to Log_File_x12_345_Copy.txt.
            strCopySuffix = Date.Now.Second & "_" & Date.Now.Millisecond
            If System.IO.File.Exists(GeneralCrawlingVariable._strLogpath) Then
                File.Copy(GeneralCrawlingVariable._strLogpath, GeneralCrawlingVariable._strLogpath.Replace(".txt", strCopySuffix & "_Copy.txt").Trim)

                Dim Atc As New System.Net.Mail.Attachment(GeneralCrawlingVariable._strLogpath.Replace(".txt", strCopySuffix & "_Copy.txt").Trim)
                mmail.Attachments.Add(Atc)
            Else
                Exit Sub
            End If
            Dim intPort As Integer = 0
            Dim strport As String
            strport = System.Configuration.ConfigurationSettings.AppSettings("port")
            ' If the port setting does not parse, intPort stays 0.
            Integer.TryParse(strport, intPort)
            oSmtp = New System.Net.Mail.SmtpClient(strSmtpServer, intPort)
            oSmtp.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Try
                oSmtp.Send(mmail)
                ' Disposing the message releases the attached copy, so it can be deleted.
                mmail.Dispose()
                MessageBox.Show("LogFile Successfully Send")
                Try
                    File.Delete(GeneralCrawlingVariable._strLogpath.Replace(".txt", strCopySuffix & "_Copy.txt").Trim)
                Catch ex As Exception
                End Try
            Catch ex As Exception
                MsgBox("Please Check your Mail Server Setting from app.config file for send Mail, " & vbCrLf & "You can find this file where application installed for send Email", vbInformation)
            End Try

        Catch ex As Exception
            MsgBox("Please Check your Mail Server Setting from app.config file for send Mail, " & vbCrLf & "You can find this file where application installed for send Email", vbInformation)
        End Try
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim frm As New frmhelpinput
        frm.Show()
    End Sub

    ''' <summary>
    ''' The combo box gets 28 fixed names and _arrcatAmazonURL gets 27 addresses, in the same order.
    ''' "All Departments" has no address, so the category at combo index i has its address at index
    ''' i - 1. Baby, for example, is combo index 2 and address index 1.
    ''' </summary>
    Private Sub btnGetCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCategory.Click
        Try
            ' Another click lists the categories and their addresses once again, not twice.
            Me.cmbCategory.Items.Clear()
            GeneralCrawlingVariable._arrcatAmazonURL.Clear()
            Me.cmbCategory.Items.Add("All Departments")
            Me.cmbCategory.Items.Add("Automotive")
            Me.cmbCategory.Items.Add("Baby")
            Me.cmbCategory.Items.Add("Beauty")
            Me.cmbCategory.Items.Add("Books")
            Me.cmbCategory.Items.Add("Clothing & Accessories")
            Me.cmbCategory.Items.Add("Electronics")
            Me.cmbCategory.Items.Add("Grocery & Gourmet Food")
            Me.cmbCategory.Items.Add("Health & Personal Care")
            Me.cmbCategory.Items.Add("Home & Garden")
            Me.cmbCategory.Items.Add("Industrial & Scientific")
            Me.cmbCategory.Items.Add("Jewelry")
            Me.cmbCategory.Items.Add("Kindle Store")
            Me.cmbCategory.Items.Add("Magazines Subscription")
            Me.cmbCategory.Items.Add("Movies & TV")
            Me.cmbCategory.Items.Add("MP3 Downloads")
            Me.cmbCategory.Items.Add("Music")
            Me.cmbCategory.Items.Add("Musical Instruments")
            Me.cmbCategory.Items.Add("Office Products & Supplies")
            Me.cmbCategory.Items.Add("Shoes")
            Me.cmbCategory.Items.Add("Software")
            Me.cmbCategory.Items.Add("Sports & Outdoors")
            Me.cmbCategory.Items.Add("Tools & Home Improvement")
            Me.cmbCategory.Items.Add("Toys & Games")
            Me.cmbCategory.Items.Add("VHS")
            Me.cmbCategory.Items.Add("Video Games")
            Me.cmbCategory.Items.Add("Video On Demand")
            Me.cmbCategory.Items.Add("Watches")

            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dautomotive")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dbaby-products")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dbeauty")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dstripbooks")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dapparel")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Delectronics")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dgrocery")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dhpc")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dgarden")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dindustrial")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Djewelry")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Ddigital-text")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dmagazines")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Ddvd")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Ddigital-music")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dpopular")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dmi")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Doffice-products")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dshoes")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dsoftware")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dsporting")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dtools")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dtoys-and-games")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dvhs")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dvideogames")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Damazontv")
            GeneralCrawlingVariable._arrcatAmazonURL.Add("http://www.amazon.com/s/ref=nb_sb_noss?url=search-alias%3Dwatches")

            ' Selecting index 0 makes "All Departments" the default pick.
            Me.cmbCategory.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole CSV, sends it to FillKeywordData on another thread and lists the resulting
    ''' keywords. While the thread works, the UI thread keeps pumping messages. Controls are
    ''' disabled during the load and re-enabled after it, or in the catch if reading fails.
    ''' </summary>
    Private Sub btnbrowsefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbrowsefile.Click
        Try
            intCsvFlag = 0
            Dim objcsvfile As New OpenFileDialog
            objcsvfile.Filter = "Excel CSV (*.csv)|*.csv"
            objcsvfile.InitialDirectory = "C:\\"
            objcsvfile.CheckFileExists = True
            objcsvfile.Multiselect = False
            objcsvfile.FileName = ""
            If objcsvfile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.btnstartkeyword.Enabled = False
                Me.btnbrowsefile.Enabled = False
                Me.Panel5.Visible = True
                Me.txtLog.Text = "Please wait, Application Processing for Collect Keywords from Input file."
                Me.txtCsvInput.Text = objcsvfile.FileName
                Dim objStreamReader As StreamReader = New StreamReader(Me.txtCsvInput.Text)
                Dim str_inputData As String = objStreamReader.ReadToEnd()
                objStreamReader.Close()

                ' "*" becomes the line separator below, so any asterisk already in the file is
                ' first turned into "~~". FillKeywordData turns it back. Line ends must match
                ' Environment.NewLine to become separators.
                If str_inputData.Contains("*") Then
                    str_inputData = str_inputData.Replace("*", "~~").Trim
                End If
                str_inputData = str_inputData.Replace(Environment.NewLine, "*").Trim
                Me.str_InputKeyworddata = str_inputData.Split("*")

                ' The upper bound is read once, so removing item 0 that many times empties the
                ' list.
                For ink As Integer = 0 To Me.lstTotalKeyword.Items.Count - 1
                    Me.lstTotalKeyword.Items.RemoveAt(0)
                Next
                GeneralCrawlingVariable.arrTotalProcessedKeyword = New ArrayList()
                Dim thread1 As New Thread(AddressOf FillKeywordData)
                thread1.Name = "FillKeyword"
                thread1.Start()
                ' Busy-waits with DoEvents until FillKeywordData sets bolFillKeyword, so the form
                ' keeps painting while the keywords are collected.
                Do Until bolFillKeyword = True
                    If bolFillKeyword = False Then
                        Application.DoEvents()
                    ElseIf bolFillKeyword = True Then
                        Exit Do
                    End If
                Loop
                If intCsvFlag = 1 Then
                    Me.btnstartkeyword.Enabled = True
                    Me.btnStop.Enabled = False
                    Me.btnresume.Enabled = False
                    Me.btnbrowse.Enabled = True
                    Me.btnbrowsefile.Enabled = True
                    Me.btnsetting.Enabled = True
                    Me.cmbCategory.Enabled = True
                    Me.btnGetCategory.Enabled = True
                    MessageBox.Show("Csv Format is not Valid")
                End If
                ' dtInputKeyword is read only after the flag is set, so the worker has finished
                ' adding rows.
                For i As Integer = 0 To Me.dtInputKeyword.Rows.Count - 1
                    Me.lstTotalKeyword.Items.Add(Me.dtInputKeyword.Rows(i).Item("keyword"))
                Next
                If intCsvFlag = 1 Then
                    Me.txtLog.Text = "Please Insert Valid Csv file"
                    Me.Panel5.Visible = False
                Else
                    Me.txtLog.Text = "All Input file Keywords has been collected Successfully."
                    Me.Panel5.Visible = False
                End If

                Me.btnbrowsefile.Enabled = True
                Me.btnstartkeyword.Enabled = True
                ' Cleared so the wait loop for the next file waits again.
                bolFillKeyword = False
            End If
        Catch Ex As Exception
            MessageBox.Show("Problem with Input File Format Please check you selected file")
            Me.btnstartkeyword.Enabled = True
            Me.btnStop.Enabled = False
            Me.btnresume.Enabled = False
            Me.btnbrowse.Enabled = True
            Me.btnbrowsefile.Enabled = True
            Me.btnsetting.Enabled = True
            Me.cmbCategory.Enabled = True
            Me.btnGetCategory.Enabled = True
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Process.Start("www.velmelin.example")
    End Sub
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        Process.Start("www.talralor.example")
    End Sub
End Class
