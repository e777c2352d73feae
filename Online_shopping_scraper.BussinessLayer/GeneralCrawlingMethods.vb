' Downloads web pages over HTTP and pulls text out of their HTML. str_Getpagesource reads the
' delay, proxy file and proxy credentials from SettingsTransfer, and GeneralCrawlingVariable
' supplies the stop flag, the log, the status display and the page counters. The extraction
' methods rest on str_matchStr, which turns a marker into the exact text it matches.
' str_GetSubString cuts the text between two such markers, and both arr_GetArray overloads repeat
' that cut down the page; FindLink instead collects every match of one pattern.
' str_Replace_junkcharacter, str_ReplaceTag and removewhitespace then reduce the extracted
' fragments to plain text.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Threading
''' <summary>
''' The class declares no fields, so calls on one instance share nothing except the shared members
''' of GeneralCrawlingVariable and SettingsTransfer.
''' </summary>
Public Class GeneralCrawlingMethods


    ''' <summary>
    ''' str_Getpagesource() used to get htmlcode of any page, set to variable 
    ''' </summary>
    ''' <param name="strurl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function str_Getpagesource(ByVal strurl As String) As Object


        ' When the shared stop flag is set, the function leaves before any logging, counting or
        ' request is made. Because the return type is Object, the caller then gets Nothing rather
        ' than an empty string.
        If GeneralCrawlingVariable.isStopped = True Then
            Exit Function
        End If
        ' Links taken from HTML carry "&amp;" in their query strings, and these must be decoded to
        ' "&" before they are requested.
        strurl = strurl.Replace("&amp;", "&").Trim
        GeneralCrawlingVariable.writeLog("Process On This Url :" & strurl, True)
        ' The counter goes up once per call, before any request, so URLs whose download later
        ' fails are counted as well.
        GeneralCrawlingVariable._intUrlCount += 1

        GeneralCrawlingVariable.setStatus_processurl("Process On Url :" & strurl)

        Dim strhtml As String = ""
        Dim rstreq As HttpWebRequest = Nothing

        Dim rstres As HttpWebResponse = Nothing
        Dim rdr As StreamReader = Nothing
        Dim pro As New WebProxy
        Dim proxyReader As StreamReader = Nothing
        Dim strproxy As String = ""
        Dim i As Integer = 0
        strurl = strurl.Replace("//", "/")
        strurl = strurl.Replace(":/", "://")
      
        Dim strProxyFilePath As String = ""
        Dim strDelay As String = ""
        Dim strUsername As String = SettingsTransfer.ProxyUserName
        Dim strPasswordProxy As String = SettingsTransfer.ProxyPassword
        Dim intDelay As Integer = 0
        strDelay = SettingsTransfer.strDelay
        ' The setting is in whole seconds and is applied before every request. For example, "3"
        ' becomes 3000 ms of sleep. Text that is not an integer makes Convert.ToInt32 throw.
        If strDelay <> "" Then
            intDelay = Convert.ToInt32(strDelay)
            intDelay = intDelay * 1000
            Thread.Sleep(intDelay)
        End If
        strProxyFilePath = SettingsTransfer.ProxyFilePath

        ' When a proxy file is configured, direct requests are never made. The same URL is tried
        ' through each proxy line in file order until one returns a page.
        If Not String.IsNullOrEmpty(strProxyFilePath) Then

            GeneralCrawlingVariable.writeLog("Application runs with Proxy", True)
            proxyReader = New StreamReader(strProxyFilePath)
            strproxy = proxyReader.ReadLine()


            ' Each pass of this loop uses the current line of the proxy file as one proxy address.
            Do While Not strproxy.Trim Is Nothing
                Try
                    strhtml = ""

                    ' Quotes are stripped from the line, so a proxy written as "host:port" in
                    ' quotes is still accepted.
                    strproxy = strproxy.Replace("""", "").Trim
                    pro = New WebProxy(strproxy)
                    ' Credentials are attached only when both the user name and the password are
                    ' non-empty. If either is blank, the proxy is used without authentication.
                    If Not String.IsNullOrEmpty(strPasswordProxy) And Not String.IsNullOrEmpty(strUsername) Then
                        pro.Credentials = New NetworkCredential(strUsername, strPasswordProxy)
                    End If
                    rstreq = HttpWebRequest.Create(strurl)

                    rstreq.Proxy = pro
                    rstres = rstreq.GetResponse

                    rdr = New StreamReader(rstres.GetResponseStream)
                    strhtml = rdr.ReadToEnd()
                    rstres.Close()
                    ' The proxy file is closed here, on the success path, before the page is
                    ' returned.
                    proxyReader.Close()
                    Return strhtml


                Catch ex As Exception
                    ' A 403 is recognised only by the exception's message text. Only 403s are
                    ' counted, while every failure is logged together with the proxy that was
                    ' used.
                    If ex.Message.Contains("The remote server returned an error: (403) Forbidden") Then
                        GeneralCrawlingVariable._intReqPage += 1

                    End If
                    GeneralCrawlingVariable.writeLog("Source Code Not Found ::" & strurl & ex.StackTrace & " " & ex.Message & " " & strproxy, True)
                    If rstres IsNot Nothing Then rstres.Close()


                    ' After a failure the next proxy line is read, and the loop tries the same URL
                    ' again through that proxy.
                    strproxy = proxyReader.ReadLine


                End Try
            Loop


        Else
            ' Without a proxy file, the request is sent directly, with at most four attempts.
            Do

                Try
                    rstreq = HttpWebRequest.Create(strurl)
                    GeneralCrawlingVariable.setStatus_processurl(strurl)
                    ' This fixed browser user agent is set only on direct requests. The proxy
                    ' branch sets none.
                    rstreq.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.0; .NET CLR 1.1.4322)"
                    rstres = rstreq.GetResponse
                   
                    rdr = New StreamReader(rstres.GetResponseStream)
                    strhtml = rdr.ReadToEnd()
                    ' Closing the response frees its connection for the next request.
                    rstres.Close()
                    rstreq = Nothing
                    rstres = Nothing
                    rdr = Nothing

                Catch ex As Exception
                    If ex.Message.Contains("The remote server returned an error: (403) Forbidden") Then
                        GeneralCrawlingVariable._intReqPage += 1
                    End If
                    GeneralCrawlingVariable.writeLog("Source Code Not Found ::" & strurl & ex.StackTrace & " " & ex.Message, True)
                    ' A response that failed while being read is closed too, so its connection is freed.
                    If rstres IsNot Nothing Then rstres.Close()
                    ' Tracing the counter: failures leave i at 1, 2 and 3 and each time lead to
                    ' another try. A fourth failure makes i equal 4, and the loop exits. A success
                    ' at any point reaches Exit Do at once.
                    i += 1
                    If i < 4 Then
                        Continue Do
                    End If
                End Try
                Exit Do
            Loop

        End If
        ' When all four direct attempts fail, strhtml still holds its initial "", so the caller
        ' receives an empty string.
        Return strhtml
    End Function

    ''' <summary>
    ''' str_GetSubString() used to get content between two string 
    ''' </summary>
    ''' <param name="sourceStr">takes source html code</param>
    ''' <param name="startStr">takes first string</param>
    ''' <param name="endStr">takes last string</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function str_GetSubString(ByVal sourceStr As String, ByVal startStr As String, ByVal endStr As String) As Object
        ' Both markers are treated as regex patterns and matched case-insensitively. The actual
        ' text they matched is then used for the position lookups.
        startStr = str_matchStr(sourceStr, startStr)
        If startStr <> "" Then
            ' Worked example: source "<b>Price</b>" with start "<b>" and end "</b>" gives startpos
            ' 3. The end marker is then searched only after that point, giving endpos 8 and the
            ' result "Price".
            Dim startpos As Integer = sourceStr.IndexOf(startStr) + startStr.Length
            endStr = str_matchStr(sourceStr.Substring(startpos), endStr)
            If endStr <> "" Then
                Dim endpos As Integer = sourceStr.IndexOf(endStr, startpos)
                sourceStr = sourceStr.Substring(startpos, endpos - startpos)
                Return sourceStr
            End If
        End If
        ' "" is returned when either marker has no match, including when the start marker is
        ' empty.
        Return ""
    End Function

    ''' <summary>
    '''  str_matchStr() used to find a given pattern in string and matched pattern
    ''' </summary>
    ''' <param name="strSource">takes string</param>
    ''' <param name="strPattern">takes pattern  </param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function str_matchStr(ByVal strSource As String, ByVal strPattern As String) As Object
        ' Only "?" is escaped, so query-string markers match literally. Other regex characters
        ' keep their meaning; in "page.php?id=" the "." still matches any character. When nothing
        ' matches, Match.Value is "".
        strPattern = strPattern.Replace("?", "\?")
        Dim objMatch As Match = Regex.Match(strSource, strPattern, RegexOptions.IgnoreCase)
        Return objMatch.Value
    End Function

    ''' <summary>
    ''' arr_GetArray() used to get list of links between two string from html code
    ''' </summary>
    ''' <param name="Strsource">takes htmlcode</param>
    ''' <param name="startstr">takes first string</param>
    ''' <param name="endstr">takes last string</param>
    ''' <returns>arraylist</returns>
    ''' <remarks></remarks>
    Public Function arr_GetArray(ByVal Strsource As String, ByVal startstr As String, ByVal endstr As String) As Object
        Dim arr As New ArrayList
        Try

            ' Contains is a case-sensitive literal test, while str_GetSubString matches the
            ' markers case-insensitively. Each pass cuts the remaining text after the first end
            ' marker, in any case, so the next pass continues from there; with no end marker
            ' left the loop ends.
            Do While (Strsource.Contains(startstr))
                ' This overload keeps every result, including duplicates and the empty strings
                ' that come back when no end marker follows.
                arr.Add(str_GetSubString(Strsource, startstr, endstr))
                Dim intEnd As Integer = Strsource.IndexOf(endstr, StringComparison.OrdinalIgnoreCase)
                If intEnd = -1 Then Exit Do
                Strsource = Strsource.Substring(intEnd + endstr.Length)
            Loop
        Catch ex As Exception
        End Try
        ' An exception inside the loop is swallowed, and the items collected up to that point are
        ' returned.
        Return arr
    End Function

    ''' <summary>
    ''' arr_GetArray() used to get list of links between two string from html code
    ''' </summary>
    ''' <param name="strsource">takes htmlcode</param>
    ''' <param name="startstr">takes first string</param>
    ''' <param name="endstr">takes last string</param>
    ''' <param name="url">takes url of the page</param>
    ''' <returns>arraylist</returns>
    ''' <remarks></remarks>
    Public Function arr_GetArray(ByVal strSource As String, ByVal startstr As String, ByVal endstr As String, ByVal url As String) As Object
        Dim arr As New ArrayList

        Try
            Do While (strSource.Contains(startstr))
                Dim strLink As String = str_GetSubString(strSource, startstr, endstr)
                ' Unlike the overload above, this one drops duplicates, empty results and any link
                ' equal to the page's own url, keeping the first-seen order.
                If Not arr.Contains(strLink) Then
                    If strLink <> "" Then
                        If strLink <> url Then
                            arr.Add(strLink)
                        End If
                    End If
                End If
                ' As in the overload above, the cut follows the end marker in any case, and stops without one.
                Dim intEnd As Integer = strSource.IndexOf(endstr, StringComparison.OrdinalIgnoreCase)
                If intEnd = -1 Then Exit Do
                strSource = strSource.Substring(intEnd + endstr.Length)
            Loop
        Catch ex As Exception
        End Try
        Return arr
    End Function
    ''' <summary>
    ''' Str_Replace_junkcharacter() to replace junk character by blank
    ''' </summary>
    ''' <param name="str">take string</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function str_Replace_junkcharacter(ByVal str As String) As String
        ' The order of the steps matters. "<BR>" and "<br>" become spaces before tag stripping, so
        ' text on either side of a line break is not joined together.
        str = str.Trim
        str = str.Replace("<BR>", " ")
        str = str.Replace("<br>", " ")
        ' The &lt; and &gt; entities are decoded before the tag regex runs, so markup that was
        ' entity-encoded is stripped as a tag too. Moving these after the regex would leave the
        ' tags in the output.
        str = str.Replace("&lt;", "<")
        str = str.Replace("&gt;", ">")
        str = Regex.Replace(str, "<[^>]*>", "")
        ' In Visual Basic "\r", "\n" and "\t" are not escapes, so these three calls remove the
        ' two-character texts. The real control characters are removed further down, with vbCr,
        ' vbLf and vbTab.
        str = str.Replace("\r", "")
        str = str.Replace("\n", "")
        str = str.Replace("\t", "")
        str = str.Replace("<BR />", "")
        str = str.Replace("<BR/>", "")
        str = str.Replace("<BR>", "")
        str = str.Replace("<p>", "")
        str = str.Replace("<P>", "")
        str = str.Replace("<i>", "")
        str = str.Replace("</i>", "")
        ' This single pass only halves runs of spaces. The loop at the end collapses them fully.
        str = str.Replace("  ", " ")
        str = str.Replace("&nbsp;", " ")
        str = str.Replace("&quot;", """")
        str = str.Replace("&amp;", "&")

        str = str.Replace("&lt;", "<")

        str = str.Replace("&gt;", ">")


        ' Named entities are folded to a plain ASCII letter or dropped. Every Replace here is
        ' case-sensitive, so "&Aacute;" and "&aacute;" need separate calls.
        str = str.Replace("&euro;", "")
        str = str.Replace("&nbsp;", "")
        str = str.Replace("&Aacute;", "A")
        str = str.Replace("&aacute;", "a")
        str = str.Replace("&Acirc;", "A")
        str = str.Replace("&acirc;", "a")
        str = str.Replace("&acute;", "'")
        str = str.Replace("&AElig;", "A")
        str = str.Replace("&Agrave;", "A")
        str = str.Replace("&aring;", "a")
        str = str.Replace("&Atilde;", "A")
        str = str.Replace("&aacute;", "a")
        str = str.Replace("&Aring;", "A")
        str = str.Replace("&agrave;", "a")
        str = str.Replace("&auml;", "a")
        str = str.Replace("&brvbar;", "")
        str = str.Replace("&Ccedil;", "C")
        str = str.Replace("&euml;", "e")
        str = str.Replace("&eacute;", "e")
        str = str.Replace("&fnof;", "f")
        str = str.Replace("&copy;", "")
        str = str.Replace("&Eacute;", "E")
        str = str.Replace("&Iacute;", "I")
        str = str.Replace("&iuml;", "i")
        str = str.Replace("&laquo;", "")
        str = str.Replace("&curren;", "")
        str = str.Replace("&Oacute;", "O")
        str = str.Replace("&oacute;", "o")
        str = str.Replace("&otilde;", "o")
        str = str.Replace("&ograve;", "o")
        str = str.Replace("&Oslash;", "")
        str = str.Replace("&ntilde;", "n")
        str = str.Replace("&plusmn;", "")
        str = str.Replace("&Uacute;", "")
        str = str.Replace("&omega;", "")
        str = str.Replace("&chi;", "")
        str = str.Replace("&Sigma;", "")
        str = str.Replace("&upsilon;", "")
        str = str.Replace("&Pi;", "")
        str = str.Replace("&Tau;", "")
        str = str.Replace("&Omicron;", "")
        str = str.Replace("&beta;", "")
        str = str.Replace("&alpha;", "")
        str = str.Replace("&Psi;", "")
        str = str.Replace("&psi;", "")
        str = str.Replace("&thetasym;", "")
        str = str.Replace("&lambda;", "")
        str = str.Replace("&Lambda;", "")
        str = str.Replace("&delta;", "")
        str = str.Replace("&le;", "")
        str = str.Replace("&bull;", "")
        str = str.Replace("&lsaquo;", "")
        str = str.Replace("&rsaquo;", "")
        str = str.Replace("&Dagger;", "")
        str = str.Replace("&Pi;", "")
        str = str.Replace("&Omicron;", "")
        str = str.Replace("&Gamma;", "")
        str = str.Replace("&omega;", "")
        str = str.Replace("&Omega;", "")
        str = str.Replace(vbCr, "")
        str = str.Replace(vbLf, "")
        str = str.Replace(vbTab, "")
        str = str.Replace("<BR>", "")
        ' Literal accented characters are folded to unaccented ones, one case-sensitive Replace
        ' per character.
        str = str.Replace("è", "e")
        str = str.Replace("é", "e")
        str = str.Replace("ô", "o")
        str = str.Replace("À", "A")
        str = str.Replace("Á", "A")
        str = str.Replace("Â", "A")
        str = str.Replace("Ã", "A")
        str = str.Replace("Ä", "A")
        str = str.Replace("Å", "A")
        str = str.Replace("Ç", "C")
        str = str.Replace("Ä", "A")
        str = str.Replace("È", "E")
        str = str.Replace("É", "E")
        str = str.Replace("Ê", "E")
        str = str.Replace("Ë", "E")
        str = str.Replace("Ì", "I")
        str = str.Replace("Í", "I")
        str = str.Replace("Î", "I")
        str = str.Replace("Ï", "I")
        str = str.Replace("Ð", "D")
        str = str.Replace("Ñ", "N")
        str = str.Replace("Ò", "o")
        str = str.Replace("Ó", "o")
        str = str.Replace("Ô", "o")
        str = str.Replace("Õ", "o")
        str = str.Replace("Ö", "o")
        str = str.Replace("Ù", "U")
        str = str.Replace("Ú", "U")
        str = str.Replace("Û", "U")
        str = str.Replace("Ü", "U")
        str = str.Replace("Ý", "Y")
        str = str.Replace("ß", "B")
        str = str.Replace("à", "a")
        str = str.Replace("á", "a")
        str = str.Replace("â", "a")
        str = str.Replace("ã", "a")
        str = str.Replace("ä", "a")
        str = str.Replace("å", "a")
        str = str.Replace("è", "e")
        str = str.Replace("é", "e")
        str = str.Replace("ê", "e")
        str = str.Replace("ë", "e")
        str = str.Replace("ì", "i")
        str = str.Replace("í", "i")
        str = str.Replace("î", "i")
        str = str.Replace("ï", "i")
        str = str.Replace("ñ", "n")
        str = str.Replace("ò", "o")
        str = str.Replace("ó", "o")
        str = str.Replace("ô", "o")
        str = str.Replace("õ", "o")
        str = str.Replace("ö", "o")
        str = str.Replace("ù", "u")
        str = str.Replace("ú", "u")
        str = str.Replace("û", "u")
        str = str.Replace("ü", "u")
        str = str.Replace("ý", "y")
        str = str.Replace("ÿ", "y")
        str = str.Replace("Ā", "A")
        str = str.Replace("ā", "a")
        str = str.Replace("Ă", "A")
        str = str.Replace("ă", "a")
        str = str.Replace("Ą", "A")
        str = str.Replace("ą", "a")
        str = str.Replace("Ć", "c")
        str = str.Replace("ć", "c")
        str = str.Replace("Ĉ", "C")
        str = str.Replace("ĉ", "c")
        ' The optional "amp;" also matches references that are still double-encoded, such as
        ' "&amp;#34;". Quote-like references (#34, #168, #8220, #8221, #8243) become a double quote.
        str = Regex.Replace(str, "&(amp;)?#34;", """")
        str = Regex.Replace(str, "&(amp;)?#96;", "'")
        str = Regex.Replace(str, "&(amp;)?#168;", """")
        str = Regex.Replace(str, "&(amp;)?#170;", "a")
        str = Regex.Replace(str, "&(amp;)?#173;", "-")
        str = Regex.Replace(str, "&(amp;)?#175;", "-")
        str = Regex.Replace(str, "&(amp;)?#180;", "'")
        str = Regex.Replace(str, "&(amp;)?#183;", ".")
        str = Regex.Replace(str, "&(amp;)?#184;", ",")
        str = Regex.Replace(str, "&(amp;)?#192;", "A")
        str = Regex.Replace(str, "&(amp;)?#194;", "A")
        str = Regex.Replace(str, "&(amp;)?#195;", "A")
        str = Regex.Replace(str, "&(amp;)?#196;", "A")
        str = Regex.Replace(str, "&(amp;)?#197;", "A")
        str = Regex.Replace(str, "&(amp;)?#198;", "A")
        str = Regex.Replace(str, "&(amp;)?#199;", "C")
        str = Regex.Replace(str, "&(amp;)?#200;", "E")
        str = Regex.Replace(str, "&(amp;)?#201;", "E")
        str = Regex.Replace(str, "&(amp;)?#202;", "E")
        str = Regex.Replace(str, "&(amp;)?#203;", "E")
        str = Regex.Replace(str, "&(amp;)?#204;", "I")
        str = Regex.Replace(str, "&(amp;)?#205;", "I")
        str = Regex.Replace(str, "&(amp;)?#206;", "I")
        str = Regex.Replace(str, "&(amp;)?#207;", "I")
        str = Regex.Replace(str, "&(amp;)?#208;", "D")
        str = Regex.Replace(str, "&(amp;)?#209;", "N")
        str = Regex.Replace(str, "&(amp;)?#210;", "O")
        str = Regex.Replace(str, "&(amp;)?#211;", "O")
        str = Regex.Replace(str, "&(amp;)?#212;", "O")
        str = Regex.Replace(str, "&(amp;)?#213;", "O")
        str = Regex.Replace(str, "&(amp;)?#214;", "O")
        str = Regex.Replace(str, "&(amp;)?#215;", "x")
        str = Regex.Replace(str, "&(amp;)?#216;", "O")
        str = Regex.Replace(str, "&(amp;)?#217;", "U")
        str = Regex.Replace(str, "&(amp;)?#218;", "U")
        str = Regex.Replace(str, "&(amp;)?#219;", "U")
        str = Regex.Replace(str, "&(amp;)?#220;", "U")
        str = Regex.Replace(str, "&(amp;)?#221;", "Y")
        str = Regex.Replace(str, "&(amp;)?#224;", "a")
        str = Regex.Replace(str, "&(amp;)?#225;", "a")
        str = Regex.Replace(str, "&(amp;)?#226;", "a")
        str = Regex.Replace(str, "&(amp;)?#227;", "a")
        str = Regex.Replace(str, "&(amp;)?#228;", "a")
        str = Regex.Replace(str, "&(amp;)?#229;", "a")
        str = Regex.Replace(str, "&(amp;)?#230;", "a")
        str = Regex.Replace(str, "&(amp;)?#231;", "c")
        str = Regex.Replace(str, "&(amp;)?#232;", "e")
        str = Regex.Replace(str, "&(amp;)?#233;", "e")
        str = Regex.Replace(str, "&(amp;)?#234;", "e")
        str = Regex.Replace(str, "&(amp;)?#235;", "e")
        str = Regex.Replace(str, "&(amp;)?#236;", "i")
        str = Regex.Replace(str, "&(amp;)?#237;", "i")
        str = Regex.Replace(str, "&(amp;)?#238;", "i")
        str = Regex.Replace(str, "&(amp;)?#239;", "i")
        str = Regex.Replace(str, "&(amp;)?#240;", "o")
        str = Regex.Replace(str, "&(amp;)?#241;", "n")
        str = Regex.Replace(str, "&(amp;)?#242;", "o")
        str = Regex.Replace(str, "&(amp;)?#243;", "o")
        str = Regex.Replace(str, "&(amp;)?#244;", "o")
        str = Regex.Replace(str, "&(amp;)?#245;", "o")
        str = Regex.Replace(str, "&(amp;)?#246;", "o")
        str = Regex.Replace(str, "&(amp;)?#248;", "o")
        str = Regex.Replace(str, "&(amp;)?#249;", "u")
        str = Regex.Replace(str, "&(amp;)?#250;", "u")
        str = Regex.Replace(str, "&(amp;)?#251;", "u")
        str = Regex.Replace(str, "&(amp;)?#252;", "u")
        str = Regex.Replace(str, "&(amp;)?#253;", "y")
        str = Regex.Replace(str, "&(amp;)?#255;", "y")
        str = Regex.Replace(str, "&(amp;)?#338;", "O")
        str = Regex.Replace(str, "&(amp;)?#339;", "o")
        str = Regex.Replace(str, "&(amp;)?#352;", "S")
        str = Regex.Replace(str, "&(amp;)?#353;", "s")
        str = Regex.Replace(str, "&(amp;)?#376;", "Y")
        str = Regex.Replace(str, "&(amp;)?#710;", "^")
        str = Regex.Replace(str, "&(amp;)?#8211;", "-")
        str = Regex.Replace(str, "&(amp;)?#8212;", "-")
        str = Regex.Replace(str, "&(amp;)?#8216;", "'")
        str = Regex.Replace(str, "&(amp;)?#8217;", "'")
        str = Regex.Replace(str, "&(amp;)?#8218;", ",")
        str = Regex.Replace(str, "&(amp;)?#8220;", """")
        str = Regex.Replace(str, "&(amp;)?#8221;", """")
        str = Regex.Replace(str, "&(amp;)?#8230;", "…")
        str = Regex.Replace(str, "&(amp;)?#8240;", "%")
        str = Regex.Replace(str, "&(amp;)?#8242;", "'")
        str = Regex.Replace(str, "&(amp;)?#8243;", """")
        str = Regex.Replace(str, "&(amp;)?#8254;", "-")
        str = Regex.Replace(str, "&(amp;)?#8260;", "/")
        str = Regex.Replace(str, "&(amp;)?#8722;", "-")
        str = Regex.Replace(str, "&(amp;)?#8727;", "*")
        str = str.Replace("=-=-=-=", "")
        ' Zero-padded forms are handled separately because the pattern "&#34;" does not match
        ' "&#034;".
        str = str.Replace("&#034;", """")
        str = str.Replace("&#039;", "'")
        ' This catch-all deletes any decimal reference still left, for example "&#8482;". It must
        ' stay after the specific mappings above, or it would remove them first. Hex forms such as
        ' "&#x27;" are not matched by it.
        str = Regex.Replace(str, "&#[0-9]+;", "")
        str = str.Trim()
        ' At most one leading and one trailing hyphen are removed. For example, "-Sale-" becomes
        ' "Sale", while "--x" becomes "-x".
        If str.StartsWith("-") Then
            str = str.Substring(1)
        End If
        If str.EndsWith("-") Then
            str = str.Substring(0, str.Length - 1)
        End If
        ' Repeating the Replace until no double space is left turns any run into one space. For
        ' example, "a    b" becomes "a b".
        While str.Contains("  ")
            str = str.Replace("  ", " ")
        End While
        Return str
    End Function
    ''' <summary>
    ''' str_ReplaceTag() to replace tag from string
    ''' </summary>
    ''' <param name="str">take string</param> 
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function str_ReplaceTag(ByVal str As String) As String
        ' Trimming happens before tags are stripped, so spaces uncovered by tag removal remain.
        ' For example, " <b> x</b>" gives " x".
        str = str.Trim
        ' Only "&amp;" is decoded, and only after tags are stripped; other entities are left as
        ' they are.
        str = Regex.Replace(str, "<[^>]*>", "")
        str = str.Replace("&amp;", "&")
        Return str
    End Function
    ''' <summary>
    ''' removewhitespace() to remove contiue whitespce from string 
    ''' </summary>
    ''' <param name="str">take string</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function removewhitespace(ByVal str As String) As Object
        ' The pattern can match empty text, so a space is inserted at every position between
        ' characters and also replaces each whitespace run. For example, "ab" becomes " a b ". The
        ' next steps mark every space with "|", turn each adjacent pair into a real space and
        ' delete the lone markers, so " a b " returns to "ab".
        str = Regex.Replace(str, "[\n\s]*", " ")
        str = str.Replace(" ", "|")
        str = str.Replace("||", " ")
        str = str.Replace("|", "")
        Return str
    End Function

    ''' <summary>
    ''' The pattern is used unchanged and matched case-sensitively, unlike str_matchStr. Only the
    ''' first match is returned, or "" when there is none.
    ''' </summary>
    Public Function pattern(ByVal source As String, ByVal strPattern As String) As String
        Dim objMatch As Match = Regex.Match(source, strPattern)
        Return objMatch.Value
    End Function

    ''' <summary>
    ''' This does the same as pattern, a case-sensitive first match returning "" when nothing
    ''' matches, but its result is typed as Object.
    ''' </summary>
    Public Function phonereg(ByVal source As String, ByVal strPattern As String) As Object

        Dim objMatch As Match
        objMatch = Regex.Match(source, strPattern)
        Return objMatch.Value

    End Function
    ''' <summary>
    ''' FindLink() used to get list of link from html code using pattern 
    ''' </summary>
    ''' <param name="source">takes html code</param>
    ''' <param name="strPattern">takes pattern to find link</param>
    ''' <returns>arraylist</returns>
    ''' <remarks></remarks>
    Public Function FindLink(ByVal source As String, ByVal strPattern As String) As Object
        Dim arr As New ArrayList
        Dim link As String
        Dim match As Match
        ' The pattern is matched case-insensitively, and every whole match is collected, not its
        ' capture groups.
        Dim reg As Regex = New Regex(strPattern, RegexOptions.IgnoreCase)
        match = reg.Match(source)
        Do While match.Success
            link = match.Value
            match = match.NextMatch
            ' Duplicates are skipped with ArrayList.Contains, which compares strings
            ' case-sensitively. So "A.html" and "a.html" are both kept, in the order they first
            ' appear.
            If Not arr.Contains(link) Then arr.Add(link)
        Loop
        Return arr
    End Function
End Class
