' A settings form that loads one Setting element from the XML file at
' GeneralCrawlingVariable._strXMLpath into its controls, and writes the controls back to that file
' on save. On load, Fill_InitialSettings parses the file, sets the check boxes, proxy fields and
' delay combo, and copies each raw string into SettingsTransfer. Saving rebuilds the whole file
' from the controls as Yes/No strings. It then calls Fill_InitialSettings again, so
' SettingsTransfer matches the file before the form is disposed and frmscrapping is shown. The
' file must already exist with a Setting element carrying every attribute that is read.
Imports System.Xml
Imports System.Text
Imports System.Windows.Forms
Imports Online_shopping_scraper.BussinessLayer

Public Class frmsetting

    Private Sub frmsetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' The form opens showing the saved settings, because the controls are filled from the file
    ''' before it is shown.
    ''' </summary>
    Private Sub frmsetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call Fill_InitialSettings()

    End Sub

    Private Sub btnsavesetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsavesetting.Click
        '**** Fill all the parmeters while we click on save setting buttons
        Dim strDebug, strTitle, strDesc, strSeller, strSellerPrice, strModelNo As String

        Dim strXMLpath As String = GeneralCrawlingVariable._strXMLpath
        Dim strUseProxy, strProxyPath, strProxyUsername, strProxyPass, strDelay As String

        strUseProxy = "No"

        ' UseProxy depends only on whether the text contains ".csv". For example, "C:\proxies.csv"
        ' gives Yes, while an empty box or a ".txt" path gives No.
        If txtProxy.Text.Contains(".csv") = True Then
            strUseProxy = "Yes"
        End If

        strProxyPath = ""
        ' The same .csv test gates the path, so a non-csv path is saved as an empty string.
        If txtProxy.Text <> "" And txtProxy.Text.Contains(".csv") = True Then
            strProxyPath = txtProxy.Text
        End If
        strProxyUsername = ""
        ' Username and password are saved as typed, whatever the state of chkauthentication.
        If txtuser.Text <> "" Then
            strProxyUsername = txtuser.Text
        End If
        strProxyPass = ""
        If txtpassword.Text <> "" Then
            strProxyPass = txtpassword.Text
        End If

        strDelay = ""
        ' The combo's index is stored as text, not its displayed item, and index 0 is stored as an
        ' empty string. For example, index 3 saves "3", and Fill_InitialSettings turns "3" back
        ' into index 3.
        If cmbsecond.SelectedIndex = 0 Then
            strDelay = ""
        Else
            strDelay = cmbsecond.SelectedIndex.ToString
        End If

        strDebug = ""

        ' The two branches cover both check states, so Debug is always written as Yes or No.
        If chkenabledebug.Checked = True Then
            strDebug = "Yes"
        ElseIf chkenabledebug.Checked = False Then
            strDebug = "No"
        End If

        strTitle = "No"
        If chktitle.Checked = True Then
            strTitle = "Yes"
        End If

        strDesc = "No"
        If chkproddesc.Checked = True Then
            strDesc = "Yes"
        End If

        strSeller = "No"
        If chkseller.Checked = True Then
            strSeller = "Yes"
        End If

        strModelNo = "No"
        If chkmodelno.Checked = True Then
            strModelNo = "Yes"
        End If

        strSellerPrice = "No"
        If chkselprice.Checked = True Then
            strSellerPrice = "Yes"
        End If

        Dim unicode As New UnicodeEncoding()
        ' Constructing XmlTextWriter on a path creates or overwrites the file, so the whole
        ' settings file is replaced, encoded as UTF-16 by UnicodeEncoding.
        Dim XMLw As New XmlTextWriter(strXMLpath, unicode)

        XMLw.Formatting = Formatting.Indented
        XMLw.Indentation = 3

        XMLw.WriteStartDocument()
        XMLw.WriteStartElement("AmazonProductScraper")


        ' The element and attribute names written here must match the names Fill_InitialSettings
        ' looks up, or loading fails on the next start.
        XMLw.WriteStartElement("Setting")

        XMLw.WriteAttributeString("UseProxy", strUseProxy)
        XMLw.WriteAttributeString("ProxyPath", strProxyPath)
        XMLw.WriteAttributeString("ProxyUserName", strProxyUsername)
        XMLw.WriteAttributeString("ProxyPassword", strProxyPass)
        XMLw.WriteAttributeString("Delay", strDelay)
        XMLw.WriteAttributeString("Debug", strDebug)
        XMLw.WriteAttributeString("TitleScrape", strTitle)
        XMLw.WriteAttributeString("DescriptionScrape", strDesc)
        XMLw.WriteAttributeString("SellerScrape", strSeller)
        XMLw.WriteAttributeString("SellerPriceScrape", strSellerPrice)
        XMLw.WriteAttributeString("ModelNoScrape", strModelNo)

        ' Setting must be closed before the root element, and Close flushes the writer and
        ' releases the file before it is read back below.
        XMLw.WriteEndElement()

        XMLw.WriteEndElement()


        XMLw.Close()


        ' Reloading from the file just written keeps SettingsTransfer in step with what was
        ' actually saved.
        Call Fill_InitialSettings()

        Me.Dispose()
        frmscrapping.Show()

    End Sub
    ''' <summary>
    ''' Public, and called both on load and after save. Only the first Setting element is read; a
    ''' missing attribute makes Attributes(...) return Nothing, and reading .Value then throws.
    ''' </summary>
    Public Sub Fill_InitialSettings()


        Dim xdoc As New XmlDocument
        Dim strXMLpath, strDebug, strTitle, strDesc, strSeller, strSellerPrice, strModelNo As String
        strXMLpath = BussinessLayer.GeneralCrawlingVariable._strXMLpath

        xdoc.Load(strXMLpath)

        Dim strUseProxy, strProxyPath, strProxyUsername, strProxyPass, strDelay As String

        strUseProxy = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("UseProxy").Value
        strProxyPath = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("ProxyPath").Value
        strProxyUsername = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("ProxyUserName").Value
        strProxyPass = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("ProxyPassword").Value

        strDelay = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("Delay").Value
        strDebug = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("Debug").Value

        strTitle = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("TitleScrape").Value
        strDesc = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("DescriptionScrape").Value
        strSeller = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("SellerScrape").Value
        strSellerPrice = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("SellerPriceScrape").Value
        strModelNo = xdoc.GetElementsByTagName("Setting").Item(0).Attributes("ModelNoScrape").Value

        ' When UseProxy is No, the proxy text boxes keep whatever they already hold.
        If strUseProxy = "Yes" Then
            txtProxy.Text = strProxyPath
            ' The authentication box changes only when both credentials are empty or both are
            ' filled. If just one is set, the box and text boxes are left as they are.
            If strProxyUsername = "" And strProxyPass = "" Then
                chkauthentication.Checked = False
            ElseIf strProxyUsername <> "" And strProxyPass <> "" Then
                ' Checking the box raises chkauthentication_CheckedChanged, which enables the user
                ' and password boxes.
                chkauthentication.Checked = True
                txtuser.Text = strProxyUsername
                txtpassword.Text = strProxyPass
            End If


        End If


        ' Any value other than exactly "Yes" or "No" leaves the check box unchanged; the same
        ' holds for the scrape flags below.
        If strDebug = "Yes" Then
            chkenabledebug.Checked = True
        ElseIf strDebug = "No" Then
            chkenabledebug.Checked = False
        End If

        If strDelay <> "" Then
            ' The stored index text is converted back to an index, so it must be a valid position
            ' in the combo's items.
            cmbsecond.SelectedIndex = Convert.ToInt32(strDelay)
        ElseIf strDelay = "" Then
            cmbsecond.SelectedIndex = 0
        End If

        If strTitle = "Yes" Then
            chktitle.Checked = True
        ElseIf strTitle = "No" Then
            chktitle.Checked = False
        End If


        If strDesc = "Yes" Then
            chkproddesc.Checked = True
        ElseIf strDesc = "No" Then
            chkproddesc.Checked = False
        End If

        If strSeller = "Yes" Then
            chkseller.Checked = True
        ElseIf strSeller = "No" Then
            chkseller.Checked = False
        End If


        If strModelNo = "Yes" Then
            chkmodelno.Checked = True
        ElseIf strModelNo = "No" Then
            chkmodelno.Checked = False
        End If

        If strSellerPrice = "Yes" Then
            chkselprice.Checked = True
        ElseIf strSellerPrice = "No" Then
            chkselprice.Checked = False
        End If

        '' Set the text value in Setting general class
        SettingsTransfer.UseProxyOrNot = strUseProxy
        ' The path and credentials are passed on whatever UseProxy holds.
        SettingsTransfer.ProxyFilePath = strProxyPath
        SettingsTransfer.ProxyUserName = strProxyUsername
        SettingsTransfer.ProxyPassword = strProxyPass

        ' Delay is handed over as the index string, with an empty string meaning index 0.
        SettingsTransfer.RequestDelaySecond = strDelay
        SettingsTransfer.DebugEnableOrNot = strDebug

        SettingsTransfer.TitleScrapeorNot = strTitle
        SettingsTransfer.DescScrapeorNot = strDesc
        SettingsTransfer.SellerScrapeorNot = strSeller
        SettingsTransfer.SelPriceOrNot = strSellerPrice
        SettingsTransfer.ModelNoScrapeorNot = strModelNo

    End Sub


    ''' <summary>
    ''' Cancel hides rather than disposes, and leaves the file and SettingsTransfer as they were.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Hide()
        frmscrapping.Show()
    End Sub

    Private Sub chkAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim FN As New OpenFileDialog()

        ''*****  Allow only the *.csv file only
        FN.Filter = "Excel CSV (*.csv)|*.csv"
        ''*****  Set the initial directory to the location of the file to Search
        FN.InitialDirectory = "C:\\"

        ''*****  Check that the file exists before proceeding
        FN.CheckFileExists = True
        ''*****  Only allow selection of one file
        FN.Multiselect = False
        FN.FileName = ""

        ' Cancelling the dialog clears the text box, so a later save writes UseProxy as No.
        If FN.ShowDialog = DialogResult.OK Then
            txtProxy.Text = FN.FileName()
        Else
            txtProxy.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Keeps the credential boxes editable only while authentication is checked.
    ''' </summary>
    Private Sub chkauthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkauthentication.CheckedChanged
        If (chkauthentication.Checked = True) Then
            txtuser.Enabled = True
            txtpassword.Enabled = True

        Else
            txtuser.Enabled = False
            txtpassword.Enabled = False

        End If
    End Sub
End Class
