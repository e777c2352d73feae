Imports System.IO

Public Class XmlMethod
    ''' <summary>
    ''' Shared, so a SyncLock on it serializes the database calls of every instance in the process,
    ''' not just those of one object.
    ''' </summary>
    Shared locker As New Object

#Region "XML Save Method"


  
    ''' <summary>
    ''' Builds one INSERT into the setting table with each of the twelve values wrapped in single
    ''' quotes after SqlText doubles any embedded quote. It returns what strExecuteNonQuery reports:
    ''' True on success, False if the command threw.
    ''' </summary>
    Public Function strInsertXmlSetting(ByVal strconnectionstring As String, ByVal sstate As String, ByVal scategory As String, ByVal scountryscrape As String, ByVal scityscrape As String, ByVal sstatescrape As String, ByVal stitlescrpe As String, ByVal semailscrape As String, ByVal sbusinessdetailsscrape As String, ByVal sphonescrape As String,
                                            ByVal sfaxscrape As String, ByVal scategoryscrape As String, ByVal surlscrape As String)
        Dim blnSave As Boolean = False
        Dim strQuery As String
        strQuery = "insert into setting (sstate,scategory,scountryscrape,scityscrape,sstatescrape,stitlescrpe,semailscrape,sbusinessdetailsscrape,sphonescrape,sfaxscrape,scategoryscrape,surlscrape) VALUES ( '" & SqlText(sstate) & "','" & SqlText(scategory) & "','" & SqlText(scountryscrape) & "','" & SqlText(scityscrape) & "', '" & SqlText(sstatescrape) & "','" & SqlText(stitlescrpe) & "','" & SqlText(semailscrape) & "', '" & SqlText(sbusinessdetailsscrape) & "','" & SqlText(sphonescrape) & "','" & SqlText(sfaxscrape) & "','" & SqlText(scategoryscrape) & "','" & SqlText(surlscrape) & "')"
        blnSave = strExecuteNonQuery(strQuery, strconnectionstring)
        Return blnSave
    End Function

    ''' <summary>
    ''' Doubling keeps a value such as O'Brien inside its quoted SQL literal as O''Brien. A Nothing
    ''' value is returned as is, and the concatenation in the caller then produces an empty literal
    ''' ''.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function


    ''' <summary>
    ''' Runs one command that returns no rows and reports success as a Boolean. Any exception from
    ''' building or executing the command is caught and turned into False.
    ''' </summary>
    Public Function strExecuteNonQuery(ByVal strQuery As String, ByVal strConnectionString As String)


        Dim blnResult As Boolean = False
        SyncLock locker
            Dim conf As New System.Configuration.AppSettingsReader()


            Dim objDbConnection As Wilson.XmlDbClient.XmlDbConnection
            ' The same settings key that the scalar methods accept is read from app settings here.
            If strConnectionString = "DataListXML.savesetting" Then
                strConnectionString = conf.GetValue("DataListXML.savesetting", "".GetType).ToString
            End If
            objDbConnection = New Wilson.XmlDbClient.XmlDbConnection(strConnectionString)

            ' The connection is opened before the Try, so a failure to open escapes to the caller
            ' instead of becoming a False result.
            If objDbConnection.State = ConnectionState.Closed Then
                objDbConnection.Open()
            End If
            Try
                Dim objCmd As System.Data.IDbCommand
                objCmd = objDbConnection.CreateCommand()
                objCmd.CommandText = strQuery
                objCmd.ExecuteNonQuery()

                ' This line is reached only when ExecuteNonQuery returns without throwing. Its
                ' affected-row count is ignored, so a statement that matches no rows still counts
                ' as success.
                blnResult = True
            Catch ex As Exception
                blnResult = False

            Finally
                ' Closing in Finally releases the connection whether the command succeeded or
                ' threw, and does so before the lock is let go.
                If objDbConnection.State = ConnectionState.Open Then
                    objDbConnection.Close()
                End If
            End Try
        End SyncLock

        Return blnResult
    End Function

    ''' <summary>
    ''' Returns the first column of the first row converted to a string, so a numeric result 5 comes
    ''' back as "5". If the command or the conversion throws, the result stays the empty string.
    ''' </summary>
    Function strExecuteScalar(ByVal strQuery As String, ByVal strConnectionString As String)
        Dim strValue As String = ""
        SyncLock locker
            Dim conf As New System.Configuration.AppSettingsReader()

            If strConnectionString = "DataListXML.savesetting" Then
                strConnectionString = conf.GetValue("DataListXML.savesetting", "".GetType).ToString
            End If
            Dim objDbConnection As Wilson.XmlDbClient.XmlDbConnection
            objDbConnection = New Wilson.XmlDbClient.XmlDbConnection(strConnectionString)
            If objDbConnection.State = ConnectionState.Closed Then
                objDbConnection.Open()
            End If
            Try
                Dim objCmd As System.Data.IDbCommand
                objCmd = objDbConnection.CreateCommand()
                objCmd.CommandText = strQuery
                strValue = objCmd.ExecuteScalar()
            Catch ex As Exception
            Finally
                If objDbConnection.State = ConnectionState.Open Then
                    objDbConnection.Close()
                End If
            End Try
        End SyncLock
        Return strValue
    End Function


    ''' <summary>
    ''' Follows the same flow as strExecuteScalar but converts the scalar to Integer. Callers get 0
    ''' both for a real zero result and for any exception.
    ''' </summary>
    Function intExecuteScalar(ByVal strQuery As String, ByVal strConnectionString As String)
        Dim intValue As Integer = 0
        SyncLock locker
            Dim conf As New System.Configuration.AppSettingsReader()

            If strConnectionString = "DataListXML.savesetting" Then
                strConnectionString = conf.GetValue("DataListXML.savesetting", "".GetType).ToString
            End If
            Dim objDbConnection As Wilson.XmlDbClient.XmlDbConnection
            objDbConnection = New Wilson.XmlDbClient.XmlDbConnection(strConnectionString)
            If objDbConnection.State = ConnectionState.Closed Then
                objDbConnection.Open()
            End If
            Try
                Dim objCmd As System.Data.IDbCommand
                objCmd = objDbConnection.CreateCommand()
                objCmd.CommandText = strQuery
                ' The Object-to-Integer conversion happens inside the Try. A non-numeric result
                ' such as text therefore throws here, is caught, and leaves intValue at 0.
                intValue = objCmd.ExecuteScalar()
            Catch ex As Exception
            Finally
                If objDbConnection.State = ConnectionState.Open Then
                    objDbConnection.Close()
                End If
            End Try
        End SyncLock
        Return intValue
    End Function
#End Region

    ''' <summary>
    ''' Opens the file in binary read/write mode with a read/write lock, and returns True if that
    ''' open throws. When the file is missing or the open succeeds, the function ends without a
    ''' Return and yields the Boolean default, False.
    ''' </summary>
    Public Function FileInUse(ByVal sFile As String) As Boolean
        'PURPOSE:   To determine if a file is in use or not.
        'Accepts:   sFile = File to check
        'Returns:   True if file is in use or false if it isn't
        'Alert:     If a file does not exist the it is not in use.
        Dim f As Short

        If File.Exists(sFile) Then
            Try
                'Get a free file handle
                f = FreeFile()
                'Try to open the file and lock it.
                FileOpen(f, sFile, OpenMode.Binary,
                    OpenAccess.ReadWrite, OpenShare.LockReadWrite)
                'If we succeeded then close and return false
                FileClose(f)
            Catch
                'An error occured so the file must be in use.
                Return True
            End Try
        End If

    End Function

    ''' <summary>
    ''' Appends one row for a scraped item, creating the file with a header row first if it does not
    ''' exist yet. The header depends on whether strsitename equals "Amazon" exactly,
    ''' case-sensitively. Other sites get a different nine-column header, but both data rows use the
    ''' same nine values in the same order. Any exception, including a Nothing field reaching
    ''' Replace, is swallowed.
    ''' </summary>
    Function Write_Data_To_CSV(ByVal strOutPutFilePath As String, ByVal strsitename As String, ByVal Asin As String, ByVal ModelNo As String, ByVal Title As String, ByVal Description As String, ByVal SellerDetail As String, ByVal SellerPrice As String, ByVal ShippingPrice As String, ByVal strUrl As String)

        Try
            ' Double quotes are stripped because each field is later wrapped in them. A title like
            ' 15" Laptop becomes 15 Laptop, and any comma stays inside its field's quotes.
            Asin = Asin.Replace("""", "")
            ModelNo = ModelNo.Replace("""", "")
            Title = Title.Replace("""", "")
            Description = Description.Replace("""", "")
            SellerDetail = SellerDetail.Replace("""", "")
            SellerPrice = SellerPrice.Replace("""", "")
            ShippingPrice = ShippingPrice.Replace("""", "")
            strUrl = strUrl.Replace("""", "")

            If Not IO.File.Exists(strOutPutFilePath) Then
                Dim sw As New System.IO.StreamWriter(strOutPutFilePath, True)
                If strsitename.Equals("Amazon") Then
                    sw.WriteLine("Site Name" + "," + "Asin" + "," + "Model No" + "," + "Title" + "," + "Description" + "," + "Seller Detail" + "," + "Seller Price" + "," + "Shipping Price" + "," + "URL")
                Else
                    sw.WriteLine("Site Name" + "," + "Item No" + "," + "Title" + "," + "Condition" + "," + "Seller" + "," + "Price" + "," + "No Of Sold" + "," + "Feedback" + "," + "URL")
                End If
                ' Each value is quoted and comma-separated, so site Amazon with Asin B01 starts
                ' the line as "Amazon","B01",.
                sw.WriteLine("""" + strsitename + """,""" + Asin + """,""" + ModelNo + """,""" + Title + """,""" + Description + """,""" + SellerDetail + """,""" + SellerPrice + """,""" + ShippingPrice + """,""" + strUrl + """")
                ' Close flushes the buffered header and row to disk. Until it runs, the text may
                ' not be in the file.
                sw.Close()
                sw.Dispose()
            Else
                Dim sw As New System.IO.StreamWriter(strOutPutFilePath, True)
                sw.WriteLine("""" + strsitename + """,""" + Asin + """,""" + ModelNo + """,""" + Title + """,""" + Description + """,""" + SellerDetail + """,""" + SellerPrice + """,""" + ShippingPrice + """,""" + strUrl + """")
                sw.Close()
                sw.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Function

End Class
