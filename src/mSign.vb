' Turns a locale and a set of request parameters into a signed GET URL for the regional Amazon web
' service host. SignRequest adds a Timestamp and sorts the parameters in ordinal key order. It
' then joins them into an encoded query string and signs "GET", the host, the path and that query
' through the native asHMAC wrapper. The Base64 signature is appended to the URL. The URL and the
' signed text share one query string, so they always agree.
Imports System.Text
Imports System.Web

''' ------------------------------------------------------------------
''' <version>1.8.0</version>
''' <date> 8/29/2006 </date>
''' <history>
''' 1.6.0 : 独自dll asHMACをバインドする仕組みに変更。
''' 1.7.1 : .NET環境取得機能を追加する。
''' 1.7.2 : dllバージョン表示機能を追加する。
''' 1.8.0 : AWSバージョン選択機能を追加する。
''' </history>
''' ------------------------------------------------------------------
Module mSign

    Private Const DESTINATION_JP As String = "ecs.amazonaws.jp"
    Private Const DESTINATION_US As String = "ecs.amazonaws.com"
    Private Const DESTINATION_UK As String = "ecs.amazonaws.co.uk"

    ''' <summary>
    ''' Created on the first SignRequest call through InitSign.
    ''' </summary>
    Private oHmac As asHMAC

    ''' <summary>
    ''' When True, every request carries the fixed m_strDummyTimestamp instead of the current UTC
    ''' time, so the signed text repeats exactly between runs.
    ''' </summary>
    Public dblnUseDummyTimestamp As Boolean = False
    Private m_strDummyTimestamp As String = "2009-07-06T02:07:53Z"

    Public Sub InitSign()
        oHmac = New asHMAC
    End Sub

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <param name="strLocale">
    ''' </param>
    ''' <param name="dicRequest">
    ''' </param>
    ''' <returns></returns>
    ''' ------------------------------------------------------------------
    ''' <history>
    ''' 1.3.7 : リファクタリング。
    ''' 1.6.0 : リージョナル対応。
    ''' 1.6.0 : 独自dll asHMACをバインドする仕組みに変更。
    ''' </history>
    ''' ------------------------------------------------------------------
    Public Function SignRequest(ByVal strLocale As String, ByVal dicRequest As IDictionary(Of String, String)) As String
        Dim comparer As New ComparerDic()

        ' A Static local keeps its value across calls, so only the first call creates oHmac.
        Static blnInitSignDone As Boolean = False

        If Not blnInitSignDone Then
            InitSign()
            blnInitSignDone = True
        End If

        Dim strDestination As String
        Select Case strLocale
            Case "JP"
                strDestination = DESTINATION_JP
            Case "US"
                strDestination = DESTINATION_US
            Case "UK"
                strDestination = DESTINATION_UK
            ' An unknown locale is logged and falls back to the JP host rather than failing.
            Case Else
                DebMsg("SignRequest : Locale=" & strLocale & " 未対応")
                strDestination = DESTINATION_JP
        End Select

        ' This writes into the caller's dictionary, adding or replacing its Timestamp. It must
        ' happen before sorting so the timestamp is part of the signed query.
        dicRequest("Timestamp") = GetTimestamp()

        '1.8.0 資料Ａ対応
        Dim sorted As New SortedDictionary(Of String, String)(dicRequest, comparer)

        Dim requestString As String = ConstructRequest(sorted)

        Dim toSign As New StringBuilder
        ' The signed text is four lines joined by LF with no trailing LF; for locale "US" it is
        ' GET, ecs.amazonaws.com, /onca/xml, then the query.
        toSign.Append("GET").Append(vbLf).Append(strDestination).Append(vbLf)
        toSign.Append("/onca/xml").Append(vbLf)
        toSign.Append(requestString)

        Dim strToSign As String = toSign.ToString()
        Dim toSignBytes As Byte() = Encoding.UTF8.GetBytes(strToSign)
        ' Declaring the upper bound as 31 gives 32 bytes, which the native call fills.
        Dim sigBytes(31) As Byte
        Dim rc As Integer = oHmac.ComputeHash(toSignBytes, sigBytes)
        If rc <> 0 Then
            DebMsg("SignRequest : oHmac.ComputeHash - rc=" & rc & ", abort.")
        End If

        ' 32 bytes become 44 Base64 characters ending in "="; UrlEncode turns "=" into %3D and any
        ' "+" or "/" into %2B or %2F.
        Dim sig As String = Convert.ToBase64String(sigBytes)

        Dim result As New StringBuilder
        result.Append("http://").Append(strDestination).Append("/onca/xml").Append("?")
        result.Append(requestString).Append("&Signature=").Append(UrlEncode(sig))
        Return result.ToString()
    End Function

    Private Function GetTimestamp() As String

        Dim dtNow As DateTime = DateTime.UtcNow

        Dim ts As String
        If dblnUseDummyTimestamp Then
            ts = m_strDummyTimestamp
            DebPri("GetTimestamp : [Timestamp]=" & ts & " (Dummy)")
        Else
            ' T and Z are not format specifiers here, so they are copied literally, giving UTC
            ' time to the second.
            ts = dtNow.ToString("yyyy-MM-ddTHH:mm:ssZ")
            DebPri("GetTimestamp : [Timestamp]=" & ts)
        End If

        Return ts
    End Function

    Private Function ConstructRequest( _
        ByVal dicSortedRequest As SortedDictionary(Of String, String) _
        ) As String

        Dim request As New StringBuilder

        ' This guards the trim below, where an empty result would call Substring with length -1.
        If dicSortedRequest.Count = 0 Then
            request.Append("")
            Return request.ToString()
        End If

        ' Keys and values are encoded separately, so an "=" or "&" inside a value cannot break the
        ' pairing.
        For Each kvp As KeyValuePair(Of String, String) In dicSortedRequest
            request.Append(UrlEncode(kvp.Key))
            request.Append("=")
            request.Append(UrlEncode(kvp.Value))
            request.Append("&")
        Next

        Dim result As String = request.ToString()
        ' This drops the trailing separator; for example, "a=1&b=2&" becomes "a=1&b=2".
        result = result.Substring(0, result.Length - 1)
        Return result
    End Function

    ''' ------------------------------------------------------------------
    Public Function UrlEncode(ByVal str As String) As String
        ' HttpUtility leaves ' ( ) * ! unescaped, writes a space as "+", escapes ~ as %7e and uses
        ' lowercase hex; the replacements below adjust each of these.
        str = HttpUtility.UrlEncode(str, Encoding.UTF8)
        str = str.Replace("'", "%27").Replace("(", "%28").Replace(")", "%29").Replace("*", "%2A")
        ' A literal "+" in the input was already encoded to %2b, so only encoded spaces become
        ' %20.
        str = str.Replace("!", "%21").Replace("%7e", "~").Replace("+", "%20")

        Dim sb As New StringBuilder(str)
        ' Every "%" here starts an escape, because a literal "%" was encoded to %25, so the two
        ' following characters exist; for example, %2f becomes %2F.
        For i As Integer = 0 To sb.Length - 1
            If sb(i) = "%"c Then
                sb(i + 1) = Char.ToUpper(sb(i + 1))
                sb(i + 2) = Char.ToUpper(sb(i + 2))
            End If
        Next i
        Return sb.ToString()
    End Function

    Public Class ComparerDic : Implements IComparer(Of String)

        ''' <summary>
        ''' Ordinal comparison orders by UTF-16 code unit, so uppercase sorts before lowercase; "Z"
        ''' (0x5A) comes before "a" (0x61), unlike culture-aware sorting.
        ''' </summary>
        Public Function Compare(ByVal p1 As String, ByVal p2 As String) As Integer Implements IComparer(Of String).Compare
            Return String.CompareOrdinal(p1, p2)
        End Function
    End Class

End Module
