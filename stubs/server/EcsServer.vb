' Stand-in for the product-search web service (ECS 4.0 REST, operation ItemSearch) on the hosts
' ecs.amazonaws.jp, .com and .co.uk, and for the home page's info.xml. The program reaches it
' through http_proxy, so every host it names comes here:
'   mono EcsServer.exe PORT [INFO_FILE]
' It checks each request's signature with the key in ABCVS_SECRET_KEY (as the stand-in signing
' library does), picks items from catalogue.xml by site, SearchIndex and the search parameters,
' sorts them, and answers ten a page, single or batch (ItemSearch.1/.2/.Shared).
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

Module EcsServer
    Private Const m_intPageSize As Integer = 10
    Private m_catalogue As New XmlDocument
    Private m_strInfoFile As String
    Private m_key As Byte()

    ' Sort value -> field and whether it runs high to low.
    Private ReadOnly m_dicSort As New Dictionary(Of String, String()) From {
        {"salesrank", {"rank", ""}}, {"price", {"price", ""}}, {"pricerank", {"price", ""}},
        {"-price", {"price", "desc"}}, {"-pricerank", {"price", "desc"}}, {"inverse-pricerank", {"price", "desc"}},
        {"titlerank", {"title", ""}}, {"-titlerank", {"title", "desc"}},
        {"daterank", {"date", "desc"}}, {"-orig-rel-date", {"date", "desc"}}, {"-video-release-date", {"date", "desc"}},
        {"releasedate", {"date", "desc"}}, {"orig-rel-date", {"date", ""}}, {"release-date", {"date", ""}},
        {"-releasedate", {"date", ""}}}

    Sub Main(ByVal args() As String)
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        m_catalogue.Load(Path.Combine(strDir, "catalogue.xml"))
        m_strInfoFile = If(args.Length > 1, args(1), Path.Combine(strDir, "info.xml"))
        m_key = Encoding.UTF8.GetBytes(If(Environment.GetEnvironmentVariable("ABCVS_SECRET_KEY"), ""))
        ' A plain socket, since requests through a proxy name other hosts than this one.
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on " & args(0))
        Do
            Using client As Sockets.TcpClient = listener.AcceptTcpClient()
                Dim stream As Sockets.NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim strRequest As String = reader.ReadLine()
                If strRequest Is Nothing Then Continue Do
                Dim strUrl As String = strRequest.Split(" "c)(1)
                Dim strHost As String = ""
                Dim strLine As String = reader.ReadLine()
                While Not String.IsNullOrEmpty(strLine)
                    If strLine.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then strHost = strLine.Substring(5).Trim().Split(":"c)(0)
                    strLine = reader.ReadLine()
                End While
                Dim strStatus As String = "200 OK"
                Dim strBody As String = ""
                Try
                    strBody = Serve(strHost, strUrl)
                    If strBody Is Nothing Then strStatus = "404 Not Found" : strBody = ""
                Catch ex As Exception
                    Console.Error.WriteLine(ex.ToString())
                    strStatus = "500 Internal Server Error"
                End Try
                Dim body As Byte() = Encoding.UTF8.GetBytes(strBody)
                Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & strStatus & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf &
                                                            "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

    ' The reply's XML, or Nothing for what is not served here.
    Private Function Serve(ByVal strHost As String, ByVal strUrl As String) As String
        Dim strPath As String = New Uri(New Uri("http://" & strHost), strUrl).AbsolutePath
        Console.WriteLine(strHost & " " & strUrl)
        If strPath.EndsWith("/info.xml") AndAlso File.Exists(m_strInfoFile) Then
            Return File.ReadAllText(m_strInfoFile)
        ElseIf strPath = "/onca/xml" AndAlso strHost.StartsWith("ecs.amazonaws.") Then
            Dim lstParam As List(Of KeyValuePair(Of String, String)) = ParseQuery(strUrl)
            ' Only the signature is checked here. Timestamp and AWSAccessKeyId take part in the
            ' signed string but are never examined on their own, whereas the web service rejects a
            ' request whose Timestamp has expired or whose access key it does not know.
            If Not IsSigned(strHost, lstParam) Then
                Return "<Errors><Error><Code>AWS.InvalidSignature</Code><Message>The request signature we calculated does not match the signature you provided.</Message></Error></Errors>"
            End If
            Return ItemSearch(strHost, lstParam).OuterXml
        End If
        Return Nothing
    End Function

    ' Names and values percent-decoded, "+" left as it is.
    Private Function ParseQuery(ByVal strUrl As String) As List(Of KeyValuePair(Of String, String))
        Dim lst As New List(Of KeyValuePair(Of String, String))
        Dim i As Integer = strUrl.IndexOf("?"c)
        If i < 0 Then Return lst
        For Each strPair As String In strUrl.Substring(i + 1).Split("&"c)
            Dim kv() As String = strPair.Split(New Char() {"="c}, 2)
            lst.Add(New KeyValuePair(Of String, String)(Uri.UnescapeDataString(kv(0)), If(kv.Length > 1, Uri.UnescapeDataString(kv(1)), "")))
        Next
        Return lst
    End Function

    Private Function IsSigned(ByVal strHost As String, ByVal lstParam As List(Of KeyValuePair(Of String, String))) As Boolean
        Dim strSignature As String = (From kv In lstParam Where kv.Key = "Signature" Select kv.Value).FirstOrDefault()
        Dim lstSorted As List(Of String) = (From kv In lstParam Where kv.Key <> "Signature"
                                            Select Encode(kv.Key) & "=" & Encode(kv.Value)).ToList()
        lstSorted.Sort(StringComparer.Ordinal)
        Dim strToSign As String = "GET" & vbLf & strHost & vbLf & "/onca/xml" & vbLf & String.Join("&", lstSorted)
        Dim sig As Byte() = New HMACSHA256(m_key).ComputeHash(Encoding.UTF8.GetBytes(strToSign))
        Return Convert.ToBase64String(sig) = strSignature
    End Function

    ' RFC 3986: only A-Z a-z 0-9 - _ . ~ stay as they are.
    Private Function Encode(ByVal str As String) As String
        Dim sb As New StringBuilder
        For Each b As Byte In Encoding.UTF8.GetBytes(str)
            Dim c As Char = ChrW(b)
            If (c >= "A"c And c <= "Z"c) Or (c >= "a"c And c <= "z"c) Or (c >= "0"c And c <= "9"c) Or "-_.~".IndexOf(c) >= 0 Then
                sb.Append(c)
            Else
                sb.Append("%" & b.ToString("X2"))
            End If
        Next
        Return sb.ToString()
    End Function

    Private Function ItemSearch(ByVal strHost As String, ByVal lstParam As List(Of KeyValuePair(Of String, String))) As XmlDocument
        Dim strSite As String = If(strHost.EndsWith(".jp"), "JP", If(strHost.EndsWith(".co.uk"), "UK", "US"))
        Dim doc As New XmlDocument
        Dim root As XmlElement = doc.AppendChild(doc.CreateElement("ItemSearchResponse"))
        ' A batch has ItemSearch.1.x and ItemSearch.2.x beside the shared ItemSearch.Shared.x.
        Dim lstRequest As New List(Of Dictionary(Of String, String))
        For Each strSlot As String In {"1", "2"}
            If lstParam.Exists(Function(kv) kv.Key.StartsWith("ItemSearch." & strSlot & ".")) Then
                lstRequest.Add(SubRequest(lstParam, strSlot))
            End If
        Next
        If lstRequest.Count = 0 Then lstRequest.Add(lstParam.ToDictionary(Function(kv) kv.Key, Function(kv) kv.Value))
        For Each dicRequest As Dictionary(Of String, String) In lstRequest
            root.AppendChild(Items(doc, strSite, dicRequest))
        Next
        Return doc
    End Function

    Private Function SubRequest(ByVal lstParam As List(Of KeyValuePair(Of String, String)), ByVal strSlot As String) As Dictionary(Of String, String)
        Dim dic As New Dictionary(Of String, String)
        For Each kv In lstParam
            For Each strPrefix As String In {"ItemSearch.Shared.", "ItemSearch." & strSlot & "."}
                If kv.Key.StartsWith(strPrefix) Then dic(kv.Key.Substring(strPrefix.Length)) = kv.Value
            Next
        Next
        Return dic
    End Function

    Private Function Items(ByVal doc As XmlDocument, ByVal strSite As String, ByVal dicRequest As Dictionary(Of String, String)) As XmlElement
        Dim elItems As XmlElement = doc.CreateElement("Items")
        Dim elRequest As XmlElement = elItems.AppendChild(doc.CreateElement("Request"))
        AddText(elRequest, "IsValid", "True")
        Dim lstFound As List(Of XmlElement) = Sorted(Matches(strSite, dicRequest), Value(dicRequest, "Sort"))
        Dim intPages As Integer = (lstFound.Count + m_intPageSize - 1) \ m_intPageSize
        Dim intPage As Integer = If(dicRequest.ContainsKey("ItemPage"), CInt(dicRequest("ItemPage")), 1)
        If intPage < 1 Or intPage > intPages Then
            Dim elError As XmlElement = elRequest.AppendChild(doc.CreateElement("Errors")).AppendChild(doc.CreateElement("Error"))
            AddText(elError, "Code", "AWS.ECommerceService.NoExactMatches")
            AddText(elError, "Message", "We did not find any matches for your request.")
            Return elItems
        End If
        AddText(elItems, "TotalResults", CStr(lstFound.Count))
        AddText(elItems, "TotalPages", CStr(intPages))
        For Each elItem As XmlElement In lstFound.Skip((intPage - 1) * m_intPageSize).Take(m_intPageSize)
            Dim elCopy As XmlElement = doc.ImportNode(elItem, True)
            elCopy.RemoveAllAttributes()
            ' Every item's CustomerReviews names its review page on the item's own site.
            Dim elReviews As XmlElement = If(elCopy("CustomerReviews"), elCopy.AppendChild(doc.CreateElement("CustomerReviews")))
            AddText(elReviews, "IFrameURL", "http://www.amazon." & If(strSite = "JP", "co.jp", If(strSite = "UK", "co.uk", "com")) & "/reviews/iframe?asin=" & elCopy("ASIN").InnerText)
            elItems.AppendChild(elCopy)
        Next
        Return elItems
    End Function

    Private Sub AddText(ByVal el As XmlElement, ByVal strName As String, ByVal strText As String)
        el.AppendChild(el.OwnerDocument.CreateElement(strName)).InnerText = strText
    End Sub

    Private Function Value(ByVal dic As Dictionary(Of String, String), ByVal strKey As String) As String
        Return If(dic.ContainsKey(strKey), dic(strKey), "")
    End Function

    Private Function Matches(ByVal strSite As String, ByVal dicRequest As Dictionary(Of String, String)) As List(Of XmlElement)
        Dim strIndex As String = Value(dicRequest, "SearchIndex")
        Dim lst As New List(Of XmlElement)
        For Each elItem As XmlElement In m_catalogue.DocumentElement.ChildNodes.OfType(Of XmlElement)()
            If elItem.GetAttribute("Site") <> strSite Then Continue For
            Dim strItemIndex As String = elItem.GetAttribute("SearchIndex")
            ' Video covers DVD and VHS as well.
            If strItemIndex <> strIndex And Not (strIndex = "Video" And (strItemIndex = "DVD" Or strItemIndex = "VHS")) Then Continue For
            If IsMatch(elItem, dicRequest) Then lst.Add(elItem)
        Next
        Return lst
    End Function

    Private Function IsMatch(ByVal elItem As XmlElement, ByVal dicRequest As Dictionary(Of String, String)) As Boolean
        For Each kv In dicRequest
            Select Case kv.Key
                Case "Keywords"
                    Dim strAll As String = String.Join(" ", Texts(elItem, "Title", "Author", "Creator", "Artist", "Director", "Actor", "Publisher", "Label"))
                    For Each strWord As String In kv.Value.Split({" "c, "　"c}, StringSplitOptions.RemoveEmptyEntries)
                        If Not Contains(strAll, strWord) Then Return False
                    Next
                Case "Title", "Publisher", "Director", "Actor"
                    If Not HasText(elItem, kv.Value, kv.Key) Then Return False
                Case "Author"
                    If Not HasText(elItem, kv.Value, "Author", "Creator") Then Return False
                Case "Artist"
                    If Not HasText(elItem, kv.Value, "Artist", "Creator") Then Return False
                Case "MusicLabel"
                    If Not HasText(elItem, kv.Value, "Label") Then Return False
                Case "BrowseNode"
                    If Not Texts(elItem, "BrowseNodeId").Contains(kv.Value) Then Return False
                Case "Power"
                    Dim lstToken As List(Of String) = (From t In Regex.Split(kv.Value, "(\(|\)|\s+and\s+|\s+or\s+)", RegexOptions.IgnoreCase)
                                                      Where t.Trim() <> "" Select t.Trim()).ToList()
                    If Not PowerOr(elItem, lstToken) Then Return False
            End Select
        Next
        Return True
    End Function

    ' Power: terms field:value joined by "and" (before "or") and grouped by parentheses.
    Private Function PowerOr(ByVal elItem As XmlElement, ByVal lstToken As List(Of String)) As Boolean
        Dim blnResult As Boolean = PowerAnd(elItem, lstToken)
        While lstToken.Count > 0 AndAlso lstToken(0).ToLower() = "or"
            lstToken.RemoveAt(0)
            blnResult = PowerAnd(elItem, lstToken) Or blnResult
        End While
        Return blnResult
    End Function

    Private Function PowerAnd(ByVal elItem As XmlElement, ByVal lstToken As List(Of String)) As Boolean
        Dim blnResult As Boolean = PowerTerm(elItem, lstToken)
        While lstToken.Count > 0 AndAlso lstToken(0).ToLower() = "and"
            lstToken.RemoveAt(0)
            blnResult = PowerTerm(elItem, lstToken) And blnResult
        End While
        Return blnResult
    End Function

    Private Function PowerTerm(ByVal elItem As XmlElement, ByVal lstToken As List(Of String)) As Boolean
        Dim strToken As String = lstToken(0)
        lstToken.RemoveAt(0)
        If strToken = "(" Then
            Dim blnResult As Boolean = PowerOr(elItem, lstToken)
            If lstToken.Count > 0 AndAlso lstToken(0) = ")" Then lstToken.RemoveAt(0)
            Return blnResult
        End If
        Dim kv() As String = strToken.Split(New Char() {":"c}, 2)
        If kv.Length < 2 Then Return False
        Select Case kv(0).Trim().ToLower()
            Case "author" : Return HasText(elItem, kv(1), "Author", "Creator")
            Case "title" : Return HasText(elItem, kv(1), "Title")
            Case "subject" : Return HasText(elItem, kv(1), "Subject")
            Case "publisher" : Return HasText(elItem, kv(1), "Publisher")
        End Select
        Return False
    End Function

    Private Function Texts(ByVal elItem As XmlElement, ByVal ParamArray strNames() As String) As List(Of String)
        Return (From el In elItem.GetElementsByTagName("*").OfType(Of XmlElement)()
                Where strNames.Contains(el.LocalName) Select el.InnerText).ToList()
    End Function

    Private Function HasText(ByVal elItem As XmlElement, ByVal strValue As String, ByVal ParamArray strNames() As String) As Boolean
        Return Texts(elItem, strNames).Exists(Function(s) Contains(s, strValue.Trim()))
    End Function

    Private Function Contains(ByVal strText As String, ByVal strPart As String) As Boolean
        Return strText.IndexOf(strPart, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    Private Function Sorted(ByVal lst As List(Of XmlElement), ByVal strSort As String) As List(Of XmlElement)
        If Not m_dicSort.ContainsKey(strSort) Then Return lst
        Dim strField As String = m_dicSort(strSort)(0)
        Dim keyOf As Func(Of XmlElement, IComparable) =
            Function(el)
                Select Case strField
                    Case "rank" : Return CInt("0" & First(el, "SalesRank"))
                    Case "price" : Return CInt("0" & First(el, "Amount"))
                    Case "date" : Return First(el, "PublicationDate") & First(el, "ReleaseDate")
                End Select
                Return First(el, "Title")
            End Function
        If m_dicSort(strSort)(1) = "desc" Then Return lst.OrderByDescending(keyOf).ToList()
        Return lst.OrderBy(keyOf).ToList()
    End Function

    Private Function First(ByVal elItem As XmlElement, ByVal strName As String) As String
        Dim lst As List(Of String) = Texts(elItem, strName)
        Return If(lst.Count > 0, lst(0), "")
    End Function
End Module
