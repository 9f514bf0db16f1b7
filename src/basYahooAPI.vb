''' <summary>
''' Turns a latitude/longitude pair into a Japanese address and prefecture by querying the Yahoo
''' reverse geocoder and reading its XML reply. pYahooIdoKeido2AddressName builds the request URL,
''' fetches and parses the reply, and takes the address from it. It then calls
''' pDeleteAddressName2PostNo to strip a leading postal-code part and getAddressName2Prif to find
''' the prefecture in the address. Failures are reported through the returned code, and exceptions
''' also through a message box.
''' </summary>
Module basYahooAPI
    '2015/4/22 作成
    Structure pInfYahooSerch
        Dim strAddress As String
        Dim dblIdo As Double
        Dim dblKeido As Double
        Dim bolMatch As Boolean
        Dim bolEffectice As Boolean
    End Structure
    Public pInfYahooSerchList() As pInfYahooSerch
    Private mAPP_ID As String = "YOUR_YAHOO_APP_ID"
    ''' <summary>
    ''' Becomes the returned name both when the reply text contains "error" and when the result
    ''' count is zero, so callers can see this text in rName while the return code stays failed.
    ''' </summary>
    Private mMSG_ERROR_REQUEST_OVER As String = "Get Error:Dairy Request Over"
    Private mbolRequestOver As Boolean = False
    Public pintpInfYahooSerchList As Integer = -1
    ''' <summary>
    ''' Returns ok only when the reply has a nonzero count and a nonempty address; rName and rPrif
    ''' are cleared first so every failure path leaves them empty or holding the error text.
    ''' </summary>
    Public Function pYahooIdoKeido2AddressName(ByVal dblIdo As Double, ByVal dblKeido As Double, ByRef rName As String, ByRef rPrif As String) As basComm.eRetCode
        Dim rtn As basComm.eRetCode = eRetCode.failed
        Dim sWebRq As System.Net.HttpWebRequest = Nothing
        Dim WebRes As System.Net.WebResponse = Nothing
        Dim Stm As System.IO.Stream = Nothing
        Dim Sr As System.IO.StreamReader = Nothing
        Dim docX As Xml.XmlDocument = Nothing
        Dim strRes As String = ""
        Dim url As String = ""
        Dim sName As String = ""
        Dim strList() As String = Nothing
        rName = ""
        rPrif = ""
        'リクエストURL作成
        url = "https://map.yahooapis.jp/geoapi/V1/reverseGeoCoder?"
        '環境変数 IXLAVEL_GEOCODER_URL があればそのアドレスに問い合わせる(テスト・代替サーバー用)
        If Environment.GetEnvironmentVariable("IXLAVEL_GEOCODER_URL") <> "" Then url = Environment.GetEnvironmentVariable("IXLAVEL_GEOCODER_URL") & "?"
        url = url & "&lat=" & dblIdo.ToString
        url = url & "&lon=" & dblKeido.ToString
        url = url & "&appid=" & mAPP_ID
        Try
            'WebRequest作成
            sWebRq = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            WebRes = sWebRq.GetResponse()
            '応答データを受信するためのStreamを取得
            Stm = WebRes.GetResponseStream()
            '受信して表示
            Sr = New System.IO.StreamReader(Stm)
            strRes = Sr.ReadToEnd()
            ' A case-insensitive substring test over the whole reply, so "error" appearing
            ' anywhere, even inside an address, takes the error branch.
            If strRes.ToLower.IndexOf("error") > -1 Then
                sName = mMSG_ERROR_REQUEST_OVER
            Else
                docX = New Xml.XmlDocument
                docX.LoadXml(strRes)
                ' Indexing an XmlNode by a missing element name yields Nothing, so a reply without
                ' this path throws here and ends in the Catch block.
                sName = docX("YDF")("ResultInfo")("Count").InnerText
                If basComm.pIn2Number(sName) = 0 Then
                    sName = mMSG_ERROR_REQUEST_OVER
                Else
                    ' Only the first Feature element's Address is read, even when Count is greater
                    ' than one.
                    sName = basComm.pIn2String(docX("YDF")("Feature")("Property")("Address").InnerText, False, "", False)
                    If sName.Length = 0 Then
                        ' Leaves the Try before rName is assigned, so rName stays empty and failed
                        ' is returned; Finally still closes the response.
                        Exit Try
                    End If
                    ' Removes the country prefix wherever it occurs, so the prefecture scan and
                    ' postal-code check start from the regional part.
                    sName = Replace(sName, "日本、", "")
                    '郵便番号の場合
                    If sName.IndexOf("〒") = 0 Then
                        sName = pDeleteAddressName2PostNo(sName)
                    End If
                    rtn = eRetCode.ok

                End If
            End If
            ' Also runs on the error-message path, so rName then holds that message while rtn
            ' stays failed; the prefecture search on it finds nothing.
            rName = sName
            If rName.Length > 0 Then
                ' rPrif was cleared at entry and not set since, so this test always passes.
                If rPrif.Length = 0 Then
                    rPrif = getAddressName2Prif(rName)
                End If
            End If
            ' The response is closed again in Finally; closing it twice is harmless for
            ' WebResponse.
            Sr.Close()
            Stm.Close()
            WebRes.Close()

        Catch ex As Exception
            Dim msg As String = ""
            msg = "pYahooIdoKeido2AddressName.でエラーがありました."
            msg = msg & Chr(13) & Chr(10) & " " & ex.Message
            msg = msg & Chr(13) & Chr(10) & "のエラーがありました."

            ' The modal box blocks the calling thread until dismissed, then failed is returned.
            MsgBox(msg, MsgBoxStyle.Critical, "確認")
            rtn = eRetCode.failed
        Finally
            If WebRes IsNot Nothing Then WebRes.Close()
        End Try
        Return rtn
    End Function

    ''' <summary>
    ''' Returns the first prefecture name, in table order, that appears anywhere in the address, or
    ''' an empty string if none does; e.g. "北海道札幌市…" matches at i = 0.
    ''' </summary>
    Private Function getAddressName2Prif(ByVal strAddress As String) As String
        Dim rtn As String = ""
        Dim strPrif As String = ""
        ' Indexes 47 to 50 have no Case, so strPrif keeps the value from i = 46 and the same check
        ' repeats without changing the result.
        For i As Integer = 0 To 50
            Select Case i
                Case 0
                    strPrif = "北海道"
                Case 1
                    strPrif = "青森県"
                Case 2
                    strPrif = "岩手県"
                Case 3
                    strPrif = "宮城県"
                Case 4
                    strPrif = "秋田県"
                Case 5
                    strPrif = "山形県"
                Case 6
                    strPrif = "福島県"
                Case 7
                    strPrif = "茨城県"
                Case 8
                    strPrif = "栃木県"
                Case 9
                    strPrif = "群馬県"
                Case 10
                    strPrif = "埼玉県"
                Case 11
                    strPrif = "千葉県"
                Case 12
                    strPrif = "東京都"
                Case 13
                    strPrif = "神奈川県"
                Case 14
                    strPrif = "新潟県"
                Case 15
                    strPrif = "富山県"
                Case 16
                    strPrif = "石川県"
                Case 17
                    strPrif = "福井県"
                Case 18
                    strPrif = "山梨県"
                Case 19
                    strPrif = "長野県"
                Case 20
                    strPrif = "岐阜県"
                Case 21
                    strPrif = "静岡県"
                Case 22
                    strPrif = "愛知県"
                Case 23
                    strPrif = "三重県"
                Case 24
                    strPrif = "滋賀県"
                Case 25
                    strPrif = "京都府"
                Case 26
                    strPrif = "大阪府"
                Case 27
                    strPrif = "兵庫県"
                Case 28
                    strPrif = "奈良県"
                Case 29
                    strPrif = "和歌山県"
                Case 30
                    strPrif = "鳥取県"
                Case 31
                    strPrif = "島根県"
                Case 32
                    strPrif = "岡山県"
                Case 33
                    strPrif = "広島県"
                Case 34
                    strPrif = "山口県"
                Case 35
                    strPrif = "徳島県"
                Case 36
                    strPrif = "香川県"
                Case 37
                    strPrif = "愛媛県"
                Case 38
                    strPrif = "高知県"
                Case 39
                    strPrif = "福岡県"
                Case 40
                    strPrif = "佐賀県"
                Case 41
                    strPrif = "長崎県"
                Case 42
                    strPrif = "熊本県"
                Case 43
                    strPrif = "大分県"
                Case 44
                    strPrif = "宮崎県"
                Case 45
                    strPrif = "鹿児島県"
                Case 46
                    strPrif = "沖縄県"
            End Select
            If strAddress.IndexOf(strPrif) > -1 Then
                rtn = strPrif
                Exit For
            End If
        Next
        Return rtn
    End Function
    ''' <summary>
    ''' Drops a leading postal-code part: when the text starts with 〒 it keeps everything from the
    ''' first space onward, then trims. For example "〒100-0001 東京都千代田区" has its space at index 9, so
    ''' the result is "東京都千代田区".
    ''' </summary>
    Public Function pDeleteAddressName2PostNo(ByVal strAddrName As String) As String
        Dim rtn As String = strAddrName
        Dim start As Integer = strAddrName.IndexOf("〒")
        ' The full-width space is tried only when no half-width space exists anywhere in the
        ' string.
        Dim mark As Integer = strAddrName.IndexOf(" ")
        If mark = -1 Then
            mark = strAddrName.IndexOf("　")
        End If
        If start = 0 Then
            If mark >= 0 Then
                ' Mid is 1-based, so position mark + 1 is the space itself; the Trim below removes
                ' it. Text with no space of either kind is returned unchanged apart from trimming.
                rtn = Mid(strAddrName, mark + 1)
            End If
        End If
        Return rtn.Trim
    End Function
End Module
