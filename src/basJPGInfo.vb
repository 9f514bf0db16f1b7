Imports System.Drawing.Imaging
Imports System.IO

Module basJPGInfo
    ''' <summary>
    ''' ファイルの情報
    ''' </summary>
    Structure pinfFile
        Dim Size As Long            'バイト数
    End Structure

    ''' <summary>
    ''' 写真の情報
    ''' </summary>
    Structure pinfJPG
        Dim strDeviceName As String 'カメラの機種(無い時は空白)
        Dim datPhoto As Date        '撮影日時(無い時はファイルの更新日時)
        Dim intHeight As Integer
        Dim intWidth As Integer
        Dim infF As pinfFile
        Dim dblIdo As Double        '緯度(無い時は0)
        Dim dblKeido As Double      '経度(無い時は0)
        Dim bolTate As Boolean      '90度回転して保存されている
    End Structure

    '** EXIFのタグ **'
    Private Const mTAG_GPS_LAT_REF As Integer = &H1
    Private Const mTAG_GPS_LAT As Integer = &H2
    Private Const mTAG_GPS_LON_REF As Integer = &H3
    Private Const mTAG_GPS_LON As Integer = &H4
    Private Const mTAG_MODEL As Integer = &H110
    Private Const mTAG_ORIENTATION As Integer = &H112
    Private Const mTAG_DATE_ORIGINAL As Integer = &H9003

    ''' <summary>
    ''' 画像ファイルから写真の情報を取得する.画像として読めない時はfailed(bolPutMessageならメッセージ表示)
    ''' </summary>
    Public Function pJPGGetInfoALL(ByVal strFile As String, ByRef rInfo As pinfJPG, ByVal bolPutMessage As Boolean) As basComm.eRetCode
        ' Fields are reset on every call, so values from an earlier file never carry over when
        ' this one lacks a tag.
        rInfo = New pinfJPG
        rInfo.strDeviceName = ""
        Try
            Dim objFile As New FileInfo(strFile)
            rInfo.infF.Size = objFile.Length
            ' The write time stays as the photo date when no original-date tag is found.
            rInfo.datPhoto = objFile.LastWriteTime
            ' FromFile: libgdiplus gives the EXIF tags only for an image read from a file.
            Using img As Image = Image.FromFile(strFile)
                rInfo.intHeight = img.Height
                rInfo.intWidth = img.Width
                For Each objItem As PropertyItem In img.PropertyItems
                    Select Case objItem.Id
                        Case mTAG_MODEL
                            rInfo.strDeviceName = GetAscii(objItem)
                        Case mTAG_DATE_ORIGINAL
                            ' EXIF stores dates as ASCII text in this colon-separated layout, for
                            ' example "2021:05:03 14:20:00".
                            Date.TryParseExact(GetAscii(objItem), "yyyy:MM:dd HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, rInfo.datPhoto)
                        Case mTAG_ORIENTATION
                            ' The orientation value is a 16-bit unsigned integer at the start of
                            ' the tag's bytes.
                            Dim intOrientation As Integer = BitConverter.ToUInt16(objItem.Value, 0)
                            ' EXIF orientations 5 to 8 involve a 90-degree turn, so values 1 to 4
                            ' leave bolTate False.
                            rInfo.bolTate = (intOrientation >= 5)
                        Case mTAG_GPS_LAT
                            rInfo.dblIdo = GetDegree(objItem)
                        Case mTAG_GPS_LON
                            rInfo.dblKeido = GetDegree(objItem)
                    End Select
                Next
                '南緯・西経はマイナス
                For Each objItem As PropertyItem In img.PropertyItems
                    ' Signs are applied in a second pass because the reference tags can come
                    ' before or after the coordinate tags in PropertyItems.
                    If objItem.Id = mTAG_GPS_LAT_REF AndAlso GetAscii(objItem) = "S" Then rInfo.dblIdo = -rInfo.dblIdo
                    If objItem.Id = mTAG_GPS_LON_REF AndAlso GetAscii(objItem) = "W" Then rInfo.dblKeido = -rInfo.dblKeido
                Next
            End Using
            Return basComm.eRetCode.ok
        Catch ex As Exception
            If bolPutMessage Then
                MessageBox.Show("画像の情報取得に失敗しました." & vbCrLf & " " & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return basComm.eRetCode.failed
        End Try
    End Function

    Private Function GetAscii(ByVal objItem As PropertyItem) As String
        ' EXIF ASCII values end in a null byte, and padding spaces are also trimmed.
        Return System.Text.Encoding.ASCII.GetString(objItem.Value).TrimEnd(ChrW(0), " "c)
    End Function

    ''' <summary>
    ''' 度・分・秒(有理数3つ)を度にする
    ''' </summary>
    Private Function GetDegree(ByVal objItem As PropertyItem) As Double
        Dim dblRet As Double = 0
        For i As Integer = 0 To 2
            ' Each rational is eight bytes, a 32-bit numerator followed by a 32-bit denominator.
            Dim dblDenominator As Double = BitConverter.ToUInt32(objItem.Value, i * 8 + 4)
            ' A zero denominator skips that part. For example, 35/1, 30/1, 36/1 gives 35 + 30/60 +
            ' 36/3600 = 35.51 degrees.
            If dblDenominator <> 0 Then dblRet += BitConverter.ToUInt32(objItem.Value, i * 8) / dblDenominator / (60 ^ i)
        Next
        Return dblRet
    End Function

    ''' <summary>
    ''' 画像を縦横ともdblRateの大きさにしてJPEGで保存する(0.25なら幅・高さとも1/4).失敗時、bolPutMessageならメッセージ表示
    ''' </summary>
    Public Function pJPGNarrow(ByVal strFileFrom As String, ByVal strFileTo As String, ByVal dblRate As Double, ByVal bolPutMessage As Boolean) As basComm.eRetCode
        Try
            Using fs As New FileStream(strFileFrom, FileMode.Open, FileAccess.Read), img As Image = Image.FromStream(fs)
                ' A 4000×3000 image at rate 0.25 gives 1000×750, and Math.Max keeps each side at
                ' least 1 pixel for very small rates.
                Using bmp As New Bitmap(Math.Max(1, CInt(img.Width * dblRate)), Math.Max(1, CInt(img.Height * dblRate))), g As Graphics = Graphics.FromImage(bmp)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    ' Drawing the whole source into the bitmap's full size does the scaling, with
                    ' bicubic smoothing.
                    g.DrawImage(img, 0, 0, bmp.Width, bmp.Height)
                    ' The result is always JPEG, whatever the source format.
                    bmp.Save(strFileTo, ImageFormat.Jpeg)
                End Using
            End Using
            Return basComm.eRetCode.ok
        Catch ex As Exception
            If bolPutMessage Then
                MessageBox.Show("画像の縮小に失敗しました." & vbCrLf & " " & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return basComm.eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' 明るさを変えた画像.intBrightness:-100～100(0は変化なし、マイナスは暗く、プラスは明るく)
    ''' </summary>
    Public Function pJPGBrightness(ByVal imgOrg As Image, ByVal intBrightness As Integer) As Image
        ' Each colour byte moves by intBrightness% of 255 and stops at 0 and 255. A ColorMatrix's
        ' translation row would wrap below 0 under libgdiplus, so the bytes are changed here.
        Dim bmp As New Bitmap(imgOrg)
        ' The percentage becomes a byte offset: 20 gives 51, and -100 gives -255.
        Dim intAdd As Integer = CInt(intBrightness * 255 / 100)
        Dim objData As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        ' Stride is the byte length of one row, so the array holds every row of the locked 32-bit
        ' image.
        Dim bytPixels(objData.Stride * bmp.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(objData.Scan0, bytPixels, 0, bytPixels.Length)
        For i As Integer = 0 To bytPixels.Length - 1
            ' In 32bpp ARGB each pixel is four bytes B, G, R, A, so index mod 4 = 3 is alpha and
            ' is left alone. A byte of 230 plus 51 gives 281, which is held at 255.
            If i Mod 4 <> 3 Then bytPixels(i) = Math.Min(255, Math.Max(0, bytPixels(i) + intAdd))
        Next
        Runtime.InteropServices.Marshal.Copy(bytPixels, 0, objData.Scan0, bytPixels.Length)
        bmp.UnlockBits(objData)
        Return bmp
    End Function
End Module
