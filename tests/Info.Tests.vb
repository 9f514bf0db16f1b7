<Collection("form")>
Public Class InfoTests
    ' Job 8: 詳細 shows the photo's device, date, size and position; Google MAP gets the map URL;
    ' a photo without GPS hides the address, and Google MAP says it has no position.
    <Fact>
    Public Sub DetailsShowThePhotoInformation()
        FormDriver.UseGeocoder()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.OpenWith(d.ExifPhoto("e.jpg", "CamX 100", "2023:04:05 06:07:08", 35.6895, 139.6917))
            f.ChkInfo.Checked = True
            Assert.True(f.lblInfo.Visible AndAlso f.cmdGoogleMap.Visible)
            Assert.Contains(" Device   : CamX 100", f.lblInfo.Text)
            Assert.Contains(" Date     : 2023/04/05", f.lblInfo.Text)
            Assert.Contains(" Time     : 06:07:08", f.lblInfo.Text)
            Assert.Contains(" 高さ     : 240", f.lblInfo.Text)
            Assert.Contains(" 幅       : 320", f.lblInfo.Text)
            Assert.Matches(" FileSize : \d+ KB", f.lblInfo.Text)
            Assert.Contains(" 緯度     : 35.69", f.lblInfo.Text)
            Assert.Contains(" 経度     : 139.69", f.lblInfo.Text)
            Assert.StartsWith(" h: 240 - w: 320 - Date: 2023/04/05", f.lblMessageStatus.Text)
            Assert.Contains("q=N35.689", f.txtGoogleURL.Text)
            f.cmdGoogleMap.PerformClick()
            Assert.Empty(d.Messages)

            d.Drop(d.Photo("plain.jpg", Color.Red))
            Assert.DoesNotContain("Device", f.lblInfo.Text)
            Assert.DoesNotContain("緯度", f.lblInfo.Text)
            Assert.False(f.lblMessageAddress.Visible)
            f.cmdGoogleMap.PerformClick()
            Assert.Equal("写真に緯度・経度が保存されていないようです.", d.LastMessage())
        End Using
    End Sub

    ' Job 9: the reverse geocoder's address of the photo's position shows in the status bar;
    ' " 取得失敗 " where it knows none.
    <Fact>
    Public Sub AddressOfThePhotoPosition()
        FormDriver.UseGeocoder()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.OpenWith(d.ExifPhoto("tokyo.jpg", "CamX", "2023:04:05 06:07:08", 35.69, 139.7))
            Assert.True(f.lblMessageAddress.Visible)
            Assert.Equal("東京都新宿区西新宿2-8-1", f.lblMessageAddress.Text)
            d.Drop(d.ExifPhoto("sea.jpg", "CamX", "2023:04:05 06:07:08", 30.0, 150.0))
            Assert.Equal(" 取得失敗 ", f.lblMessageAddress.Text)
            Assert.Empty(d.Messages)
        End Using
    End Sub

    ' Job 10: 地図 opens frmWeb against the form's right edge and turns 詳細 on; a photo with GPS
    ' titles it with its address less the prefecture; unchecking closes it.
    <Fact>
    Public Sub MapWindow()
        FormDriver.UseGeocoder()
        Using d As New FormDriver
            Dim f As frmJPGViewer = d.Open()
            f.ChkMap.Checked = True
            FormDriver.Pump(200)
            Dim objMap As frmWeb = Application.OpenForms.OfType(Of frmWeb).Single()
            Assert.True(f.ChkInfo.Checked)
            Assert.Equal(f.Left + f.Width, objMap.Left + objMap.Width)
            Assert.Equal(CInt(f.Top + f.Height / 2 - objMap.Height / 2), objMap.Top)

            d.Drop(d.ExifPhoto("osaka.jpg", "CamX", "2023:04:05 06:07:08", 34.69, 135.52))
            Assert.Equal("大阪府大阪市中央区大手前2丁目", f.lblMessageAddress.Text)
            Assert.Equal("大阪市中央区大手前2丁目", objMap.Text)

            f.ChkMap.Checked = False
            FormDriver.Pump(200)
            Assert.Empty(Application.OpenForms.OfType(Of frmWeb))
            Assert.True(objMap.IsDisposed)
        End Using
    End Sub
End Class
