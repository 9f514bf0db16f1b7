' Partial form code that builds map links and map HTML for a given latitude and longitude, sets a
' label's font from two combo boxes, and appends text to a daily log file. MapsBingV8 returns a
' full HTML page whose script builds a Bing Maps V8 map and passes each map click back to the
' hosting form through window.external.MouseClickBing. The URL builders and the page builder share
' no state and can be called in any order.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。

    Private Sub SetLabelFontSize()
        '2015/10/09
        Dim h As Integer = CInt(pIn2Number(cmbFontSize.Text))
        ' Only building the font is guarded: a bad font name or size is ignored and the label
        ' keeps its previous font, while a failure in the size conversion above is not caught
        ' here.
        Try
            Me.lblSetCharacter.Font = New System.Drawing.Font( _
                Me.cmbFontName.Text, h, System.Drawing.FontStyle.Regular)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' For 35.5 and 139.7 the query holds q=N35.5+E139.7 and ll=35.5,139.7, with a fixed span and
    ''' zoom 18.
    ''' </summary>
    Public Function GetURLgoogleMap(ByRef dblIdo As Double, ByRef dblKeido As Double) As String

        Return "http://maps.google.com/maps?f=q&hl=ja&q=N" & dblIdo.ToString & "+E" & dblKeido.ToString & _
        "&ie=UTF8&om=1&ll=" & dblIdo.ToString & "," & _
        dblKeido.ToString & "&spn=0.101457,0.136127&z=18&iwloc=addr"

    End Function


    ''' <summary>
    ''' Appends one line to a file named log_ plus the current yyyyMMdd date and .txt, in a log
    ''' folder under the application path, so each day gets its own file.
    ''' </summary>
    Private Sub DebugLog(ByVal strLog As String)
        Const cstrFileName As String = "log_"
        Dim strFileExtention As String = ".txt"
        Dim strFilePath As String = ""
        Dim strLogFile As String = ""
        strLogFile = cstrFileName & Now.ToString("yyyyMMdd") & strFileExtention
        strFilePath = pAdd_PathFileNet(pGetAppPath, "log")
        Try
            pCreateFolder(strFilePath)
            strLogFile = pAdd_PathFileNet(strFilePath, strLogFile)
            ' Opened in append mode with Shift-JIS encoding, and any failure to create the folder
            ' or write is silently ignored.
            Dim SW As System.IO.StreamWriter = New System.IO.StreamWriter(strLogFile, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
            SW.WriteLine(strLog)
            SW.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the centre (ll) and zoom (z) come from the arguments; the remaining query text is
    ''' fixed.
    ''' </summary>
    Private Function GoogleMapURL(ByRef lat As Double, ByRef lng As Double, ByRef intZoom As Integer) As String
        Dim strGmap As String = ""
        strGmap = "http://maps.google.co.jp/maps?&" & _
            "hl=ja&geocode=&q=%E6%96%B0%E5%AE%BF&ie=UTF8&ll=" & _
            lat.ToString & "," & lng.ToString & "&spn=0.1,0.1&z=" & intZoom
        Return strGmap
    End Function

    '#### Web Browser Map
    Private Function MapsBingV8(ByRef lat As Double, ByRef lng As Double, ByRef intZoom As Integer, _
                      ByRef strTitle As String, ByRef bolPhotoMap As Boolean, ByRef intH As Integer, _
                      ByVal intW As Integer) As String

        Dim strBing As String = ""
        'html宣言
        strBing = "<!DOCTYPE html>" & vbCrLf
        strBing = strBing & "<html>" & vbCrLf
        'ヘッド
        strBing = strBing & "<head>" & vbCrLf
        '文字コードの定義
        strBing = strBing & "<meta charset=" & Chr(34) & "utf-8" & Chr(34) & " />" & vbCrLf
        'タイトル
        strBing = strBing & "<title>" & strTitle & "</title>" & vbCrLf
        'BingAPIのscriptへのリンク
        strBing = strBing & "<script type='text/javascript'" & vbCrLf
        ' The callback parameter makes the loaded map script call GetMap, so the map is built only
        ' after the asynchronously loaded control is ready.
        strBing = strBing & " src='http://www.bing.com/api/maps/mapcontrol?callback=GetMap' async defer></script>" & vbCrLf


        '地図コントロールの初期設定用javascript
        strBing = strBing & "<script type='text/javascript'>" & vbCrLf
        strBing = strBing & "function GetMap()" & vbCrLf
        strBing = strBing & " {   " & vbCrLf
        strBing = strBing & "         var map = new Microsoft.Maps.Map('#myMap'" & vbCrLf
        strBing = strBing & "          ,{" & vbCrLf
        strBing = strBing & "            credentials: 'YOUR_BING_MAPS_KEY'" & vbCrLf
        strBing = strBing & "            ,center: new Microsoft.Maps.Location(" & lat.ToString & "," & _
        lng.ToString & ")" & vbCrLf
        ' bolPhotoMap chooses aerial imagery; otherwise the road map is shown.
        If bolPhotoMap Then
            strBing = strBing & "            ,mapTypeId: Microsoft.Maps.MapTypeId.aerial" & vbCrLf
        Else
            strBing = strBing & "            ,mapTypeId: Microsoft.Maps.MapTypeId.road" & vbCrLf '地図表面
        End If
        strBing = strBing & "            ,zoom: " & intZoom & vbCrLf
        strBing = strBing & "            });" & vbCrLf

        ' Marks the starting centre with a pushpin labelled '!'.
        strBing = strBing & "    var pin = new Microsoft.Maps.Pushpin(map.getCenter(), { text: '!' });" & vbCrLf
        strBing = strBing & "    map.entities.push(pin);" & vbCrLf

        '2015/12/03
        strBing = strBing & "    var mapClick = Microsoft.Maps.Events.addHandler(map, 'click', function(e) {" & vbCrLf
        strBing = strBing & "    var point = new Microsoft.Maps.Point(e.getX(), e.getY());" & vbCrLf
        ' Converts the clicked pixel position to latitude and longitude before passing them to the
        ' host.
        strBing = strBing & "    var loc = e.target.tryPixelToLocation(point);" & vbCrLf
        ' window.external reaches the host's scripting object, so the form hosting the browser
        ' must expose MouseClickBing.
        strBing = strBing & "           window.external.MouseClickBing(loc.latitude, loc.longitude);" & vbCrLf
        strBing = strBing & "    });" & vbCrLf
        strBing = strBing & "}" & vbCrLf

        strBing = strBing & "</script>" & vbCrLf
        strBing = strBing & "</head>" & vbCrLf

        strBing = strBing & "<body>" & vbCrLf
        'コントロールのサイズとID
        ' 地図コントロールの定義
        strBing = strBing & "<div id=" & Chr(34) & "myMap" & Chr(34) & _
            " style=" & Chr(34) & "position:relative;width:" & intW & "px;height:" & intH & "px;" & Chr(34) & ">"
        strBing = strBing & "</div>" & vbCrLf

        strBing = strBing & "</body>" & vbCrLf
        strBing = strBing & "</html>" & vbCrLf

        Return strBing
    End Function

End Class
