' ReverseGeocoder - a stand-in for Yahoo's reverse geocoder (YOLP reverseGeoCoder)
' for the JPG Viewer, used by tests and local runs. It does not ask Yahoo: it
' answers from its own small table of the 47 Japanese prefectural government
' offices, giving the address of the nearest one within 50 km.
'
' Start it with:   mono ReverseGeocoder.exe <port>
' and point the JPG Viewer at it by setting the environment variable
' IXLAVEL_GEOCODER_URL to http://127.0.0.1:<port>/

Public Module ReverseGeocoder

    ' "address,latitude,longitude" of each prefectural government office
    Private ReadOnly strPlaces() As String = {
        "北海道札幌市中央区北3条西6丁目,43.0642,141.3469",
        "青森県青森市長島1丁目1-1,40.8244,140.7400",
        "岩手県盛岡市内丸10-1,39.7036,141.1527",
        "宮城県仙台市青葉区本町3丁目8-1,38.2688,140.8721",
        "秋田県秋田市山王4丁目1-1,39.7186,140.1024",
        "山形県山形市松波2丁目8-1,38.2404,140.3633",
        "福島県福島市杉妻町2-16,37.7503,140.4676",
        "茨城県水戸市笠原町978-6,36.3418,140.4468",
        "栃木県宇都宮市塙田1丁目1-20,36.5657,139.8836",
        "群馬県前橋市大手町1丁目1-1,36.3911,139.0608",
        "埼玉県さいたま市浦和区高砂3丁目15-1,35.8570,139.6489",
        "千葉県千葉市中央区市場町1-1,35.6047,140.1233",
        "東京都新宿区西新宿2-8-1,35.6895,139.6917",
        "神奈川県横浜市中区日本大通1,35.4478,139.6425",
        "新潟県新潟市中央区新光町4-1,37.9022,139.0236",
        "富山県富山市新総曲輪1-7,36.6953,137.2113",
        "石川県金沢市鞍月1丁目1,36.5947,136.6256",
        "福井県福井市大手3丁目17-1,36.0652,136.2216",
        "山梨県甲府市丸の内1丁目6-1,35.6642,138.5684",
        "長野県長野市大字南長野字幅下692-2,36.6513,138.1810",
        "岐阜県岐阜市薮田南2丁目1-1,35.3912,136.7223",
        "静岡県静岡市葵区追手町9-6,34.9769,138.3831",
        "愛知県名古屋市中区三の丸3丁目1-2,35.1802,136.9066",
        "三重県津市広明町13,34.7303,136.5086",
        "滋賀県大津市京町4丁目1-1,35.0045,135.8686",
        "京都府京都市上京区下立売通新町西入薮ノ内町,35.0212,135.7556",
        "大阪府大阪市中央区大手前2丁目,34.6863,135.5200",
        "兵庫県神戸市中央区下山手通5丁目10-1,34.6913,135.1830",
        "奈良県奈良市登大路町30,34.6851,135.8328",
        "和歌山県和歌山市小松原通1丁目1,34.2261,135.1675",
        "鳥取県鳥取市東町1丁目220,35.5036,134.2383",
        "島根県松江市殿町1,35.4723,133.0505",
        "岡山県岡山市北区内山下2丁目4-6,34.6618,133.9344",
        "広島県広島市中区基町10-52,34.3966,132.4596",
        "山口県山口市滝町1-1,34.1859,131.4714",
        "徳島県徳島市万代町1丁目1,34.0658,134.5593",
        "香川県高松市番町4丁目1-10,34.3401,134.0434",
        "愛媛県松山市一番町4丁目4-2,33.8416,132.7657",
        "高知県高知市丸ノ内1丁目2-20,33.5597,133.5311",
        "福岡県福岡市博多区東公園7-7,33.6064,130.4181",
        "佐賀県佐賀市城内1丁目1-59,33.2494,130.2988",
        "長崎県長崎市尾上町3-1,32.7520,129.8700",
        "熊本県熊本市中央区水前寺6丁目18-1,32.7898,130.7417",
        "大分県大分市大手町3丁目1-1,33.2382,131.6126",
        "宮崎県宮崎市橘通東2丁目10-1,31.9111,131.4239",
        "鹿児島県鹿児島市鴨池新町10-1,31.5602,130.5581",
        "沖縄県那覇市泉崎1丁目2-2,26.2124,127.6809"
    }

    Private Const dblMaxKm As Double = 50.0
    Private Const dblEarthKm As Double = 6371.0

    Sub Main(args() As String)
        Dim intPort As Integer = Integer.Parse(args(0))
        Serve(intPort)
    End Sub

    Public Sub Serve(ByVal intPort As Integer)
        Dim objListener As New HttpListener()
        objListener.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
        objListener.Start()
        Do
            Dim objContext As HttpListenerContext = objListener.GetContext()
            ' Only lat and lon are read and any other query parameter, such as appid, is ignored,
            ' whereas the real service refuses requests that lack an appid.
            Dim strBody As String = Answer(objContext.Request.QueryString("lat"), objContext.Request.QueryString("lon"))
            Dim bytBody() As Byte = System.Text.Encoding.UTF8.GetBytes(strBody)
            objContext.Response.StatusCode = 200
            objContext.Response.ContentType = "text/xml; charset=UTF-8"
            objContext.Response.ContentLength64 = bytBody.Length
            objContext.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
            objContext.Response.OutputStream.Close()
        Loop
    End Sub

    Public Function Answer(ByVal strLat As String, ByVal strLon As String) As String
        Const strHead As String = "<?xml version=""1.0"" encoding=""UTF-8""?>"
        Dim objCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        Dim objStyle As System.Globalization.NumberStyles = System.Globalization.NumberStyles.Float
        Dim dblLat As Double
        Dim dblLon As Double
        If strLat Is Nothing OrElse strLon Is Nothing _
            OrElse Not Double.TryParse(strLat, objStyle, objCulture, dblLat) _
            OrElse Not Double.TryParse(strLon, objStyle, objCulture, dblLon) Then
            Return strHead & "<Error><Message>lat and lon are required numbers</Message></Error>"
        End If

        Dim strBest As String = Nothing
        Dim dblBest As Double = Double.MaxValue
        For Each strPlace As String In strPlaces
            Dim strParts() As String = strPlace.Split(","c)
            Dim dblKm As Double = Distance(dblLat, dblLon, Double.Parse(strParts(1), objCulture), Double.Parse(strParts(2), objCulture))
            If dblKm < dblBest Then
                dblBest = dblKm
                strBest = strParts(0)
            End If
        Next

        If strBest Is Nothing OrElse dblBest > dblMaxKm Then
            Return strHead & "<YDF><ResultInfo><Count>0</Count></ResultInfo></YDF>"
        End If
        Return strHead & "<YDF><ResultInfo><Count>1</Count></ResultInfo><Feature><Property><Address>" &
            strBest & "</Address></Property></Feature></YDF>"
    End Function

    ' great-circle (haversine) distance in km
    Private Function Distance(ByVal dblLat1 As Double, ByVal dblLon1 As Double, ByVal dblLat2 As Double, ByVal dblLon2 As Double) As Double
        Dim dblRad As Double = Math.PI / 180.0
        Dim dblDLat As Double = (dblLat2 - dblLat1) * dblRad
        Dim dblDLon As Double = (dblLon2 - dblLon1) * dblRad
        Dim dblA As Double = Math.Sin(dblDLat / 2) ^ 2 +
            Math.Cos(dblLat1 * dblRad) * Math.Cos(dblLat2 * dblRad) * Math.Sin(dblDLon / 2) ^ 2
        Return 2 * dblEarthKm * Math.Asin(Math.Min(1.0, Math.Sqrt(dblA)))
    End Function

End Module
