Imports Online_shopping_scraper.DataLayer

''' <summary>
''' XmlMethod on the XML database, the output CSV and the file-in-use check.
''' </summary>
Public Class DataLayerTests
    Private ReadOnly xml As New XmlMethod()
    ''' <summary>
    ''' Each test gets its own temporary folder named with a fresh GUID, because xUnit builds a new
    ''' instance per test, so no two tests share a settings.xml or CSV file.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "datalayer-" & Guid.NewGuid().ToString())

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    <Fact>
    Public Sub InsertedSettingIsReadBackByBothScalarForms()
        Dim connection As String = "Data Source=" & Path.Combine(folder, "settings.xml")
        ' The apostrophes in "O'Neil's" must survive the insert and come back unchanged from a
        ' quoted lookup, and the two inserted rows give the count of 2 checked below.
        Assert.True(xml.strInsertXmlSetting(connection, "NY", "Books", "US", "Albany", "Yes", "O'Neil's", "No", "Yes", "Yes", "No", "Yes", "No"))
        Assert.True(xml.strInsertXmlSetting(connection, "CA", "Toys", "US", "Fresno", "No", "Plain", "No", "No", "No", "No", "No", "No"))

        ' strExecuteScalar returns the first selected value as text, and intExecuteScalar returns
        ' a count as an integer.
        Assert.Equal("O'Neil's", xml.strExecuteScalar("select stitlescrpe from setting where sstate = 'NY'", connection))
        Assert.Equal("Fresno", xml.strExecuteScalar("select scityscrape from setting where stitlescrpe = 'Plain'", connection))
        Assert.Equal(2, xml.intExecuteScalar("select count(*) from setting", connection))
        ' Only the CA row has the category Toys, so the filtered count is 1.
        Assert.Equal(1, xml.intExecuteScalar("select count(*) from setting where scategory = 'Toys'", connection))
    End Sub

    <Fact>
    Public Sub SettingsKeyReadsTheConnectionStringFromTheConfiguration()
        ' The configuration names DataList.xml in the current folder.
        Dim before As String = Environment.CurrentDirectory
        ' Moving the current directory into the temporary folder makes the relative DataList.xml
        ' resolve there, and Finally restores it so later tests see the old directory.
        Environment.CurrentDirectory = folder
        Try
            Assert.True(xml.strInsertXmlSetting("Data Source=DataList.xml", "TX", "Music", "US", "Austin", "", "", "", "", "", "", "", ""))
            ' The key DataListXML.savesetting is passed in place of a connection string and finds
            ' the TX row written through "Data Source=DataList.xml", so both must reach the same
            ' file.
            Assert.Equal("Music", xml.strExecuteScalar("select scategory from setting", "DataListXML.savesetting"))
            Assert.True(xml.strInsertXmlSetting("DataListXML.savesetting", "OH", "Games", "US", "Dayton", "", "", "", "", "", "", "", ""))
            ' One row was inserted through the explicit string and one through the key, and both
            ' land in one table: a count of 2.
            Assert.Equal(2, xml.intExecuteScalar("select count(*) from setting", "DataListXML.savesetting"))
        Finally
            Environment.CurrentDirectory = before
        End Try
    End Sub

    <Fact>
    Public Sub QueriesThatFailGiveFalseEmptyAndZero()
        Dim connection As String = "Data Source=" & Path.Combine(folder, "settings.xml")
        ' No insert has run in this folder, so every query fails: a non-query gives False, a
        ' string scalar gives "", an integer scalar gives 0.
        Assert.False(xml.strExecuteNonQuery("delete from setting", connection))
        Assert.Equal("", xml.strExecuteScalar("select sstate from setting", connection))
        Assert.Equal(0, xml.intExecuteScalar("select count(*) from nowhere", connection))
        ' Failed queries and deletes must not create the XML file as a side effect.
        Assert.False(File.Exists(Path.Combine(folder, "settings.xml")))
    End Sub

    <Fact>
    Public Sub CsvGetsItsHeaderOnceAndQuotesAreStripped()
        Dim amazon As String = Path.Combine(folder, "amazon.csv")
        ' Embedded double quotes are removed, not doubled, so A "big" lamp is written as "A big
        ' lamp", and every field is wrapped in quotes.
        xml.Write_Data_To_CSV(amazon, "Amazon", "B00X", "M-1", "A ""big"" lamp", "Bright", "Shop", "9.99", "1.00", "http://x/1")
        xml.Write_Data_To_CSV(amazon, "Amazon", "B00Y", "M-2", "Kettle", "Hot", "Shop", "5.00", "2.00", "http://x/2")
        ' The header is written only when the file is new, so the second call appends just its
        ' row.
        Assert.Equal({"Site Name,Asin,Model No,Title,Description,Seller Detail,Seller Price,Shipping Price,URL",
                      """Amazon"",""B00X"",""M-1"",""A big lamp"",""Bright"",""Shop"",""9.99"",""1.00"",""http://x/1""",
                      """Amazon"",""B00Y"",""M-2"",""Kettle"",""Hot"",""Shop"",""5.00"",""2.00"",""http://x/2"""}, File.ReadAllLines(amazon))

        Dim other As String = Path.Combine(folder, "other.csv")
        ' For the site name "eBay", the header switches to the item, condition and sold columns.
        xml.Write_Data_To_CSV(other, "eBay", "1", "2", "3", "4", "5", "6", "7", "8")
        Assert.Equal("Site Name,Item No,Title,Condition,Seller,Price,No Of Sold,Feedback,URL", File.ReadAllLines(other)(0))
    End Sub

    <Fact>
    Public Sub FileInUseOnlyForALockedFile()
        Dim path As String = IO.Path.Combine(folder, "output.csv")
        File.WriteAllText(path, "x")
        ' An existing file that nothing holds open is not in use.
        Assert.False(xml.FileInUse(path))
        ' FileShare.None makes any second open fail while this handle lives, and FileInUse reports
        ' that as True.
        Using File.Open(path, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.True(xml.FileInUse(path))
        End Using
        ' A missing file counts as not in use, and no exception is raised.
        Assert.False(xml.FileInUse(IO.Path.Combine(folder, "missing.csv")))
    End Sub
End Class
