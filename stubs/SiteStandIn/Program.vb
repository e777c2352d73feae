' Stand-in for the shopping site, which these machines cannot reach. It listens on localhost at
' the port given on its command line and answers HTTP GET, in proxy form (the whole address in
' the request line, as a client sends it through http_proxy or a proxy list) or plain form. Every
' page is rendered from the catalogue file in the markup that AmazonScrapper reads:
'   /s/...?url=search-alias%3D<alias>&field-keywords=<words>[&page=N]   search results
'   /<slug>/dp/<id>/...                                                product page
'   /gp/offer-listing/<id>                                             seller offers
'   /gp/product/du/map-popover-update.html?asin=<id>&...               price popover of a product
'                                                                      whose price is hidden
' and anything else is 404. Usage: mono SiteStandIn.exe PORT [catalogue.xml]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Xml

Module Program
    Const Site As String = "http://www.amazon.com"
    ''' <summary>
    ''' Two results per search page, far fewer than the real site shows on one page, so a handful of
    ''' catalogue products already spreads a keyword over several result pages and the Next link.
    ''' </summary>
    Const PageSize As Integer = 2
    Private products As XmlNodeList

    Sub Main(ByVal args() As String)
        Dim catalogueFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalogue.xml"))
        Dim catalogue As New XmlDocument()
        catalogue.Load(catalogueFile)
        products = catalogue.SelectNodes("/catalogue/product")
        ' Listens only on the loopback address, unlike the real site, so only clients on this
        ' machine can connect.
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("Site stand-in listening on localhost:" & args(0))
        Do
            Dim connection As New Thread(AddressOf Serve)
            connection.IsBackground = True
            connection.Start(listener.AcceptTcpClient())
        Loop
    End Sub

    Private Sub Serve(ByVal state As Object)
        Using client As TcpClient = CType(state, TcpClient)
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine As String = reader.ReadLine()
                ' Connections are kept alive: requests are answered one after another until the
                ' client closes.
                While Not String.IsNullOrEmpty(requestLine)
                    ' Header lines, including any Content-Length, are read and dropped, and the
                    ' method in the request line is never checked. Every request therefore gets a
                    ' full page as if it were a GET, whereas an HTTP server sends no body for HEAD
                    ' and reads a request body before the next request line.
                    Do
                    Loop Until String.IsNullOrEmpty(reader.ReadLine())
                    Console.WriteLine(requestLine)
                    Dim target As String = requestLine.Split(" "c)(1)
                    If target.StartsWith("http://") Then
                        Dim pathStart As Integer = target.IndexOf("/", "http://".Length)
                        target = If(pathStart = -1, "/", target.Substring(pathStart))
                    End If
                    Dim body As String = Render(target)
                    Dim status As String = If(body Is Nothing, "404 Not Found", "200 OK")
                    If body Is Nothing Then body = "<html><body>Not Found</body></html>"
                    Dim content() As Byte = Encoding.UTF8.GetBytes(body)
                    Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf &
                                                                 "Content-Length: " & content.Length & vbCrLf & vbCrLf)
                    stream.Write(head, 0, head.Length)
                    stream.Write(content, 0, content.Length)
                    requestLine = reader.ReadLine()
                End While
            Catch ex As Exception
                Console.WriteLine("Stand-in error: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The page for a path and query, or Nothing for 404.
    ''' </summary>
    Private Function Render(ByVal target As String) As String
        Dim pathPart As String = target.Split("?"c)(0)
        Dim query As String = If(target.Contains("?"), target.Substring(target.IndexOf("?") + 1), "")
        If pathPart.StartsWith("/s/") OrElse pathPart = "/s" Then Return SearchPage(query)
        If pathPart.Contains("/dp/") Then Return ProductPage(Find(pathPart.Substring(pathPart.IndexOf("/dp/") + 4).Split("/"c)(0)))
        If pathPart.StartsWith("/gp/offer-listing/") Then Return OffersPage(Find(pathPart.Substring("/gp/offer-listing/".Length).Split("/"c)(0)))
        If pathPart = "/gp/product/du/map-popover-update.html" Then Return PricePopover(Find(RegularExpressions.Regex.Match(query, "asin=([^&]*)").Groups(1).Value))
        Return Nothing
    End Function

    Private Function SearchPage(ByVal query As String) As String
        Dim parameters As New Dictionary(Of String, String)
        For Each pair As String In query.Replace("&amp;", "&").Split("&"c)
            Dim equals As Integer = pair.IndexOf("=")
            If equals > 0 Then parameters(pair.Substring(0, equals)) = Uri.UnescapeDataString(pair.Substring(equals + 1).Replace("+", " "))
        Next
        Dim department As String = If(parameters.ContainsKey("url"), parameters("url"), "search-alias=aps").Replace("search-alias=", "")
        Dim words As String = If(parameters.ContainsKey("field-keywords"), parameters("field-keywords"), "").Trim()
        Dim page As Integer = If(parameters.ContainsKey("page"), Integer.Parse(parameters("page")), 1)

        Dim found As New List(Of XmlElement)
        For Each product As XmlElement In products
            If department <> "aps" AndAlso product.GetAttribute("department") <> department Then Continue For
            Dim title As String = product.GetAttribute("title").ToLowerInvariant()
            If words.ToLowerInvariant().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).All(Function(w) title.Contains(w)) Then found.Add(product)
        Next

        Dim html As New StringBuilder("<html><head><title>Amazon.com: " & WebUtility.HtmlEncode(words) & "</title></head><body>" & vbLf)
        If found.Count = 0 Then
            html.Append("<h1 id=""noResultsTitle"">Your search """ & WebUtility.HtmlEncode(words) & """ did not match any products.</h1>" & vbLf)
        Else
            html.Append("<div id=""atfResults"">" & vbLf)
            For i As Integer = (page - 1) * PageSize To Math.Min(page * PageSize, found.Count) - 1
                html.Append("<div class=""result""><a class=""title"" href=""" & Site & "/" & Slug(found(i)) & "/dp/" & Id(found(i)) & "/ref=sr_1_" & (i + 1) & """>" &
                            WebUtility.HtmlEncode(found(i).GetAttribute("title")) & "</a></div>" & vbLf)
            Next
            html.Append("</div>" & vbLf)
            If page * PageSize < found.Count Then
                html.Append("<span class=""pagnNext""><a href=""/s/ref=sr_pg_" & (page + 1) & "?url=" & Uri.EscapeDataString("search-alias=" & department) &
                            "&amp;field-keywords=" & Uri.EscapeDataString(words).Replace("%20", "+") & "&amp;page=" & (page + 1) & """>Next</a></span>" & vbLf)
            End If
        End If
        Return html.Append("</body></html>").ToString()
    End Function

    Private Function ProductPage(ByVal product As XmlElement) As String
        If product Is Nothing Then Return Nothing
        Dim html As New StringBuilder("<html><head><title>Amazon.com: " & WebUtility.HtmlEncode(product.GetAttribute("title")) & "</title></head><body>" & vbLf)
        If product.HasAttribute("listprice") Then
            ' The price is hidden: the page shows the list price, and its script names the popover
            ' that holds the price.
            html.Append("<table><tr><td class=""priceBlockLabel"">Price:</td><td>To see our price, add this item to your cart. <b class=""priceLarge"">$" & product.GetAttribute("listprice") & "</b> list price</td></tr></table>" & vbLf &
                        "<input type=""hidden"" id=""merchantID"" name=""merchantID"" value=""STANDIN01"">" & vbLf &
                        "<script>var popover = '/gp/product/du/map-popover-update.html?asin=" & Id(product) & "&merchantID='+merchantID+'', width = 300;</script>" & vbLf)
        Else
            html.Append("<table><tr><td class=""priceBlockLabel"">Price:</td><td><b class=""priceLarge"">$" & product.GetAttribute("price") & "</b></td></tr></table>" & vbLf)
        End If
        Dim offers As Integer = product.SelectNodes("offer").Count
        If offers > 0 Then
            html.Append("<div class=""mbcOlp""><span class=""olpCondLink""><a href=""/gp/offer-listing/" & Id(product) & """>" & offers & " new</a> <span>from other sellers</span></span></div>" & vbLf)
        End If
        html.Append("<h3 class=""productDescriptionSource"">Product Description</h3>" & vbLf &
                    "<div class=""productDescriptionWrapper"">" & WebUtility.HtmlEncode(product.SelectSingleNode("description").InnerText) & "<div class=""emptyClear""> </div></div>" & vbLf)
        html.Append("<h2>Product Details</h2><ul>" & vbLf)
        If product.HasAttribute("asin") Then html.Append("<li><b>ASIN:</b> " & product.GetAttribute("asin") & "</li>" & vbLf)
        If product.HasAttribute("model") Then html.Append("<li><b>Item model number:</b> " & product.GetAttribute("model") & "</li>" & vbLf)
        If product.HasAttribute("isbn10") Then html.Append("<li><b>ISBN-10:</b> " & product.GetAttribute("isbn10") & "</li>" & vbLf)
        If product.HasAttribute("isbn13") Then html.Append("<li><b>ISBN-13:</b> " & product.GetAttribute("isbn13") & "</li>" & vbLf)
        Return html.Append("</ul></body></html>").ToString()
    End Function

    Private Function OffersPage(ByVal product As XmlElement) As String
        If product Is Nothing Then Return Nothing
        Dim html As New StringBuilder("<html><head><title>Amazon.com: Buying Choices: " & WebUtility.HtmlEncode(product.GetAttribute("title")) & "</title></head><body>" & vbLf)
        html.Append("<div class=""resultsset"">" & vbLf & "<table cellspacing=""0"" cellpadding=""0"" width=""100%"" border=""0"">" & vbLf)
        For Each offer As XmlElement In product.SelectNodes("offer")
            html.Append("<tbody class=""result""><tr><td><span class=""price"">$" & offer.GetAttribute("price") & "</span>" &
                        "<div class=""shipping_block"">+ $" & offer.GetAttribute("shipping") & " shipping</div></td>" &
                        "<td><ul class=""sellerInformation""><li><a href=""/shops/" & Uri.EscapeDataString(offer.GetAttribute("seller")) & """><img alt=""" &
                        WebUtility.HtmlEncode(offer.GetAttribute("seller")) & """ src=""/images/seller.gif""></a></li></ul></td></tr></tbody>" & vbLf)
        Next
        html.Append("</table></div>" & vbLf & "<table><tr><td class=""right"">Page 1</td></tr></table>" & vbLf)
        Return html.Append("</body></html>").ToString()
    End Function

    Private Function PricePopover(ByVal product As XmlElement) As String
        If product Is Nothing Then Return Nothing
        Return "<html><body><div class=""map-popover"">Our price: <b class=""priceLarge"">$" & product.GetAttribute("price") & "</b></div></body></html>"
    End Function

    Private Function Find(ByVal id As String) As XmlElement
        For Each product As XmlElement In products
            If Program.Id(product) = id Then Return product
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A product is known by its ASIN, a book by its ISBN-10.
    ''' </summary>
    Private Function Id(ByVal product As XmlElement) As String
        Return If(product.HasAttribute("asin"), product.GetAttribute("asin"), product.GetAttribute("isbn10"))
    End Function

    Private Function Slug(ByVal product As XmlElement) As String
        Return RegularExpressions.Regex.Replace(product.GetAttribute("title"), "[^A-Za-z0-9]+", "-").Trim("-"c)
    End Function
End Module
