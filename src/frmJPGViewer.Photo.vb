' Loads, displays, marks up and saves photos on this form. JPGView reads a file's details through
' basJPGInfo and fills the info labels. It stores the pixel size in txtJPGHeight/txtJPGWidth, then
' puts the picture into objPic, either at the TrackBar zoom through jpgDrawPhotoZoom or fitted
' through CalcPicWH. JPGNextPrev and SetFolderToFileList keep lstFileJPG in step with the folder
' and choose the next file for JPGView. DrawBoxLine, DrawBoxSpace and DrawCharacter paint straight
' onto objPic.Image, so a picture must already be loaded, and SaveJPGChange writes that edited
' image to a new file beside the original.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows strFile in objPic at the TrackBar zoom. The box size comes from
    ''' txtJPGHeight/txtJPGWidth, which JPGView fills, and not from the decoded image. Any error is
    ''' shown in a message box, and the panel is refreshed afterwards either way.
    ''' </summary>
    Public Sub jpgDrawPhotoZoom(ByVal strFile As String)
        '-----------------------------------------------------------------------------------------------
        '   引数：strFile   I   ：選択されたファイル
        '-----------------------------------------------------------------------------------------------
        '***** 宣言(変数) *****
        Dim sngScale As Single = Me.objTrackBar.Value / 100
        ' The TrackBar value is a percent, so 150 gives 1.5. A value of 0 would shrink the box to
        ' nothing, so it is treated as 100%.
        If sngScale = 0 Then sngScale = 1
        Dim strMessage As String = ""                               'MessageBox表示文字列
        Dim intPicH As Integer = basComm.pIn2Number(Me.txtJPGHeight.Text)         '画像の高さ
        Dim intPicW As Integer = basComm.pIn2Number(Me.txtJPGWidth.Text)         '画像の幅

        ' AutoScrollPosition reads back as negative offsets but is set with positive ones, hence
        ' Math.Abs. Both scroll values are then forced to 0 so the resized picture starts at the
        ' top-left corner.
        objPanel.AutoScrollPosition = New Point(Math.Abs(objPanel.AutoScrollPosition.X), Math.Abs(objPanel.AutoScrollPosition.Y))
        objPanel.HorizontalScroll.Value = 0
        objPanel.VerticalScroll.Value = 0

        objPic.Top = 0
        objPic.Left = 0

        ' Assigning Integer * Single back to an Integer rounds to the nearest even value on a tie.
        ' A height of 1000 at scale 1.5 becomes 1500, and 333 at 1.5 gives 499.5, which becomes
        ' 500.
        intPicH = intPicH * sngScale
        intPicW = intPicW * sngScale

        Dim FS As System.IO.FileStream = Nothing
        Try
            FS = New System.IO.FileStream(strFile, FileMode.Open, FileAccess.Read)

            If objPic.Image Is Nothing Then
                '***** 未使用 *****
            Else
                ' The previous image is disposed before the new one is assigned, so its GDI+
                ' resources are released and not left to the garbage collector.
                objPic.Image.Dispose()
                objPic.Image = Nothing
            End If

            objPic.Height = intPicH
            objPic.Width = intPicW
            ' Mono draws a decoded JPEG as nothing in a box of its very size; a Bitmap made from it is drawn.
            Using img As Image = System.Drawing.Image.FromStream(FS)
                ' New Bitmap copies the pixels out of the decoded image. An image from
                ' Image.FromStream depends on its stream, but the copy does not, so the Using
                ' block can dispose the source and the stream can be closed on the next line.
                objPic.Image = New Bitmap(img)                      '画像をPictureBoxに表示
            End Using
            FS.Close()
            objPic.Refresh()
        Catch ex As Exception
            strMessage = "jpgDrawPhotoZoom.でエラーがありました."
            strMessage = strMessage & vbNewLine & ex.Message
            strMessage = strMessage & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        Finally
            ' Closes the stream when an exception came between opening it and the Close above.
            ' Closing a FileStream that is already closed does nothing.
            If FS IsNot Nothing Then FS.Close()
        End Try
        ' Runs after both success and error, so the panel repaints with whatever objPic now holds.
        objPanel.Refresh()
    End Sub

    ''' <summary>
    ''' Converts lblBox's on-screen rectangle into image pixels with txtScaleW/txtScaleH and strokes
    ''' its four edges onto objPic.Image itself. The box therefore becomes part of the image that
    ''' SaveJPGChange writes. lblBox is hidden afterwards so only the painted box remains.
    ''' </summary>
    Private Sub DrawBoxLine()
        ' The combo value is multiplied by 5, so "2" gives a 10 px pen. A value that reads as 0 is
        ' raised to 5 inside the Try.
        Dim intThick As Integer = basComm.pIn2Number(Me.cmbLineWidth.Text) * 5 '太さ
        Dim sngScaleW As Single = basComm.pIn2Number(Me.txtScaleW.Text)
        Dim sngScaleH As Single = basComm.pIn2Number(Me.txtScaleH.Text)
        ' Screen position times scale gives the image position. With lblBox.Left 100, Width 50 and
        ' scale 2, the horizontal edges run from x=200 to x=300.
        Dim intLeft As Integer = lblBox.Left * sngScaleW
        Dim intLeft2 As Integer = lblBox.Width * sngScaleW + intLeft
        Dim intTop As Integer = lblBox.Top * sngScaleH
        Dim intTop2 As Integer = lblBox.Height * sngScaleH + intTop
        Dim Col As Color = Me.lblColorBox.BackColor
        Dim strMessage As String = ""                               'MessageBox表示文字列

        Try
            If intThick = 0 Then intThick = 5
            Dim bmp As New Bitmap(Me.objPic.Width, Me.objPic.Height)
            ' Graphics is taken from objPic.Image, so the strokes change the loaded picture in
            ' memory. With no image loaded, or an indexed-pixel-format image, FromImage throws and
            ' the Catch shows the message.
            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objPic.Image)
            Dim pen As New Pen(Col, intThick)
            Dim P1 As New Point
            Dim P2 As New Point

            ''横線
            P1.X = intLeft
            P1.Y = intTop
            P2.X = intLeft2
            P2.Y = intTop
            g.DrawLine(pen, P1, P2)

            ''横
            P1.X = intLeft
            P1.Y = intTop2
            P2.X = intLeft2
            P2.Y = intTop2
            g.DrawLine(pen, P1, P2)

            ''縦
            P1.X = intLeft
            P1.Y = intTop
            P2.X = intLeft
            P2.Y = intTop2
            g.DrawLine(pen, P1, P2)

            ' Right edge, drawn like the left edge but at intLeft2. GDI+ centres a pen on its
            ' line, so half of each stroke's width falls outside the labelled rectangle.
            P1.X = intLeft2
            P1.Y = intTop
            P2.X = intLeft2
            P2.Y = intTop2
            g.DrawLine(pen, P1, P2)

            g.Dispose()
            pen.Dispose()
            bmp.Dispose()


            ' The PictureBox is not told when its Image is drawn on, so Refresh is needed to show
            ' the new lines.
            Me.objPic.Refresh()
            lblBox.Visible = False

        Catch ex As Exception
            strMessage = "DrawBoxLine.でエラーがありました."
            strMessage = strMessage & vbNewLine & ex.Message
            strMessage = strMessage & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a band across the full picture width in lblColorSpace's colour. The band sits at the
    ''' top when bolTop is True and at the bottom otherwise, and its height is intNum percent of the
    ''' picture height. ChkSpaceNum must accept intNum first.
    ''' </summary>
    Private Sub DrawBoxSpace(ByVal bolTop As Boolean, ByVal intNum As Integer)
        Dim intX As Integer = 0             'X座標
        Dim intY As Integer = 0             'Y座標
        Dim intW As Integer = basComm.pIn2Number(Me.txtJPGWidth.Text)         '幅
        ' VB's "/" divides as floating point, so 10 / 100 is 0.1 and not 0. For a 1000 px tall
        ' picture the band is 100 px.
        Dim intH As Integer = basComm.pIn2Number(Me.txtJPGHeight.Text) * (intNum / 100)        '高さ
        Dim strMessage As String = ""                               'MessageBox表示文字列

        ' When ChkSpaceNum rejects the percentage, nothing is drawn. The values worked out above
        ' are plain arithmetic and have no side effects.
        If ChkSpaceNum(intNum) = eRetCode.failed Then Exit Sub
        Try
            If bolTop Then
                '上書き
            Else
                ' For the bottom band, y is the height minus the band height: 1000 - 100 = 900.
                ' The height is then set to the full 1000, so the fill runs to the bottom edge and
                ' the part past the image is clipped.
                intY = basComm.pIn2Number(Me.txtJPGHeight.Text) - (basComm.pIn2Number(Me.txtJPGHeight.Text) * (intNum / 100))
                intH = basComm.pIn2Number(Me.txtJPGHeight.Text)
            End If
            Dim bmp As New Bitmap(Me.objPic.Width, Me.objPic.Height)
            ' Graphics.FromImage throws on indexed-pixel-format images. The Catch message about
            ' bmp files covers that case.
            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objPic.Image)
            Dim sb As New SolidBrush(Me.lblColorSpace.BackColor)
            ' These coordinates are image pixels from txtJPGWidth/txtJPGHeight. Unlike DrawBoxLine
            ' and DrawCharacter, they are not scaled by txtScaleW/txtScaleH.
            g.FillRectangle(sb, intX, intY, intW, intH)
            g.Dispose()
            sb.Dispose()
            bmp.Dispose()


            Me.objPic.Refresh()


        Catch ex As Exception
            strMessage = "DrawBoxSpace.でエラーがありました."
            strMessage = strMessage & vbNewLine & ex.Message
            strMessage = strMessage & vbNewLine & "bmpの場合はエラーになります."
            strMessage = strMessage & vbNewLine & "jpgに変換してから処理してください."
            strMessage = strMessage & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Draws strChar onto objPic.Image at the txtX/txtY screen point scaled into image pixels. The
    ''' font size is enlarged by the display scale so the text looks on the picture as it did at
    ''' screen size. A scratch bitmap measures a sample glyph only for the debug log.
    ''' </summary>
    Private Sub DrawCharacter(ByVal strChar As String)
        Dim strFontName As String = Me.cmbFontName.Text                                     'Font
        ' Screen position times scale: txtX 100 with txtScaleW 2 puts the text at x=200 in the
        ' image.
        Dim intX As Integer = basComm.pIn2Number(Me.txtX.Text) * basComm.pIn2Number(Me.txtScaleW.Text)                 'X座標
        Dim intY As Integer = basComm.pIn2Number(Me.txtY.Text) * basComm.pIn2Number(Me.txtScaleH.Text)                 'Y座標
        Dim strMessage As String = ""                               'MessageBox表示文字列
        Dim colFont As Color = Me.lblColorFont.BackColor        'Color
        Dim fontSize As Integer = basComm.pIn2Number(Me.cmbFontSize.Text)
        Dim fontSizeORG As Integer = basComm.pIn2Number(Me.cmbFontSize.Text)
        If fontSize = 0 Or fontSize > 99 Then
            fontSize = 10
            fontSizeORG = 10
            Me.cmbFontSize.Text = 10
        End If
        Dim intPH As Integer = basComm.pIn2Number(Me.txtJPGHeight.Text)
        Dim intPW As Integer = basComm.pIn2Number(Me.txtJPGWidth.Text)
        Dim intPicHperW As Integer = objPic.Height         '画像縦横の広い方 height
        Dim sngScaleH As Single = basComm.pIn2Number(Me.txtScaleH.Text)
        Dim sngScaleW As Single = basComm.pIn2Number(Me.txtScaleW.Text)
        Dim sngHperW As Single = 0
        Dim strMemo As String = ""

        ' The scratch bitmap, font and "あ" sample exist only to measure text size for the debug
        ' log. The drawing below never uses these measurements.
        Dim bmpChk As New Bitmap(Me.objPic.Width, Me.objPic.Height)
        Dim gChk As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmpChk)
        Dim fontChk As New Font(Me.cmbFontName.Text, fontSize)
        Dim strformatChk As New StringFormat() ''文字列の書式を指定するためのStringFormatオブジェクトの作成
        Dim strMemoChk As String = "あ"
        gChk.DrawString(strMemoChk, fontChk, Brushes.Black, 0, 0, strformatChk)
        ' MeasureString's wrap width argument is objPic.Height.
        Dim fontSizeChk As SizeF = gChk.MeasureString(strMemoChk, fontChk, intPicHperW, strformatChk)
        Dim strSizeMem As String = ""

        ' With no text, the method leaves here, so the scratch objects are disposed now because
        ' the disposal at the end is never reached.
        If strChar.Length = 0 Then
            gChk.Dispose()
            fontChk.Dispose()
            bmpChk.Dispose()
            Exit Sub
        End If
        ' sngHperW is the longer side over the shorter, for example 4000 x 3000 gives 1.333. It
        ' only appears in the debug log.
        If intPH > intPW Then
            sngHperW = intPH / intPW
            strMemo = "H / W"
        Else
            sngHperW = intPW / intPH
            strMemo = "W / H"
        End If
        ' A non-zero txtScale overrides txtScaleH as the vertical scale. Otherwise txtScale is
        ' filled from txtScaleH, so later calls keep using that value until JPGView clears it.
        If basComm.pIn2Number(Me.txtScale.Text) = 0 Then
            Me.txtScale.Text = sngScaleH.ToString("0.000")
        Else
            sngScaleH = basComm.pIn2Number(Me.txtScale.Text)
        End If
        Try
            If mbolDebugMode Then
                strSizeMem = "-------------------------------------------------------------------"
                strSizeMem = strSizeMem & vbNewLine & "File:" & Me.txtFileJPG.Text
                strSizeMem = strSizeMem & vbNewLine & "JPG H , W = " & basComm.pIn2Number(Me.txtJPGHeight.Text).ToString("0000") & " , " & basComm.pIn2Number(Me.txtJPGWidth.Text).ToString("0000")
                strSizeMem = strSizeMem & vbNewLine & "Pic H , W = " & Me.objPic.Height.ToString("0000") & " , " & Me.objPic.Width.ToString("0000")
                strSizeMem = strSizeMem & vbNewLine & "H.Scale   = " & sngScaleH.ToString("0.00000")
                strSizeMem = strSizeMem & vbNewLine & "W.Scale   = " & sngScaleW.ToString("0.00000")
                strSizeMem = strSizeMem & vbNewLine & strMemo & "     = " & sngHperW.ToString("0.00000")
                strSizeMem = strSizeMem & vbNewLine & "-------------"
                strSizeMem = strSizeMem & vbNewLine & "Font      = " & Me.cmbFontName.Text
                strSizeMem = strSizeMem & vbNewLine & "FontSize  = " & Me.cmbFontSize.Text
                strSizeMem = strSizeMem & vbNewLine & "FontH,W   = " & fontSizeChk.Height.ToString() & " , " & fontSizeChk.Width.ToString()
                Call DebugLog(strSizeMem)
            End If

            ' The on-image font size is the chosen size times the scale, rounded up, minus 1. Size
            ' 10 at scale 2.5 gives Ceiling(25) - 1 = 24, and at 0.4 gives 4 - 1 = 3. A scale of 0
            ' gives -1, the Font constructor on the next lines throws, and the outer Catch reports
            ' it.
            fontSizeORG = Math.Ceiling(fontSize * sngScaleH) - 1

            Dim g As Graphics = Nothing
            Dim font As New Font(strFontName, fontSizeORG)
            Dim myBrush As New SolidBrush(colFont)
            Try

                ' Drawing goes onto the loaded image itself, so the text is kept when
                ' SaveJPGChange writes the file.
                g = Graphics.FromImage(objPic.Image)
                g.DrawString(strChar, font, myBrush, intX, intY)

                ' The sample glyph is measured again with the enlarged font so the debug log shows
                ' the size actually placed.
                fontSizeChk = gChk.MeasureString(strMemoChk, font, intPicHperW, strformatChk)

                If mbolDebugMode Then
                    strSizeMem = "----------Put"
                    strSizeMem = strSizeMem & vbNewLine & "FontSize  = " & fontSizeORG
                    strSizeMem = strSizeMem & vbNewLine & "FontH,W   = " & fontSizeChk.Height.ToString() & " , " & fontSizeChk.Width.ToString()
                    Call DebugLog(strSizeMem)
                End If


                Me.objPic.Refresh()
                lblSetCharacter.Visible = False

            Catch ex As Exception
                strMessage = "DrawCharacter.でエラーがありました."
                strMessage = strMessage & " " & ex.Message
                strMessage = strMessage & "のエラーがありました."
                MessageBox.Show(Me, strMessage, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
            Finally
                ' Disposes the drawing objects whether or not DrawString failed. g is checked for
                ' Nothing because FromImage may have thrown before assigning it.
                If g IsNot Nothing Then g.Dispose()
                myBrush.Dispose()
                font.Dispose()

            End Try
        Catch ex As Exception
            ' The outer Catch handles failures before the inner Try, such as creating the enlarged
            ' Font or writing the debug log.
            strMessage = "SetCharacter.でエラーがありました."
            strMessage = strMessage & vbNewLine & " " & ex.Message
            strMessage = strMessage & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try
        ' The scratch objects are released here on both the success and error paths.
        gChk.Dispose()
        fontChk.Dispose()
        bmpChk.Dispose()

    End Sub


    ''' <summary>
    ''' JPGを表示する
    ''' </summary>
    ''' <param name="strFile">[in] ファイルの絶対パス</param>
    Private Sub JPGView(ByVal strFile As String, Optional ByVal bolPutMessage As Boolean = True)
        ' Loads strFile's details and picture. A missing file makes the folder list rebuild.
        ' Otherwise it fills the info text, address and map, stores the pixel size for the drawing
        ' methods, and shows the picture either zoomed or fitted. Panel redrawing is switched off
        ' for the whole load.
        Dim fs As System.IO.FileStream = Nothing
        Dim strMessage As String = ""                    'MessageBox表示文字列

        Dim infJPG As New basJPGInfo.pinfJPG             'JPGの情報
        Dim strIdo As String = ""
        Dim strKeido As String = ""
        Dim strIdoMap As String = ""
        Dim strKeidoMap As String = ""
        Dim strHTML As String = ""
        Dim strAddressName As String = ""
        Dim strPrif As String = ""

        lblEditSave.Visible = False
        txtFolder.Text = basFile.pGetFilePathName2PathNameNet(strFile)

        ' Clears the scale text so the previous photo's txtScale does not carry over to this one
        ' in DrawCharacter.
        txtScale.Text = ""

        basComm.pRetVal = basFile.pChk_File(strFile)    'ファイルの存在を確認
        If basComm.pRetVal = basComm.eRetCode.failed Then
            lblMessageStatus.Text = ""
            strMessage = "JPGView.でエラーがありました"
            strMessage = strMessage & vbNewLine & "選択したファイルが存在しません."
            strMessage = strMessage & vbNewLine & "ファイルリストを再読み込みします."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            ' Clearing the list makes JPGNextPrev see no selection, so it rebuilds the list from
            ' the folder and selects the current file if it is still there.
            Me.lstFileJPG.Items.Clear()
            Call Me.JPGNextPrev(enumNextPrev.eCurr)
            Me.lstFileJPG.Focus()
        Else
            Try
                If bolPutMessage Then
                    Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "写真の読込中です...", 3)
                End If
                ' Redrawing stays off until pControlRedrawOn below. That call sits after the Try
                ' block, so it runs even when loading fails.
                basCommForm.pControlRedrawOff(Me.objPanel)
                lblSetCharacter.Visible = False
                txtX.Text = ""
                txtY.Text = ""
                lblSetCharacter.Left = mLEFT_DEFAULT
                mIntCountChar = 0

                '----- ファイルからJPGの情報を取得する(バイナリー取得) -----
                basComm.pRetVal = basJPGInfo.pJPGGetInfoALL(strFile, infJPG, False)
                ' On failure the previous picture and the size fields are left as they were.
                If basComm.pRetVal = basComm.eRetCode.failed Then
                    lblMessageStatus.Text = ""
                    strMessage = "JPGView.でエラーがありました"
                    strMessage = strMessage & vbNewLine & "画像の情報取得に失敗しました."
                    strMessage = strMessage & vbNewLine & "のエラーがありました."
                    MessageBox.Show(Me, strMessage, "確認", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                Else
                    Me.txtGoogleURL.Text = ""
                    strMessage = "【写真情報】"
                    If infJPG.strDeviceName.Length = 0 Then
                    Else
                        strMessage = strMessage & vbNewLine & " Device   : " & infJPG.strDeviceName
                    End If
                    strMessage = strMessage & vbNewLine & " Date     : " & infJPG.datPhoto.ToString("yyyy/MM/dd")
                    strMessage = strMessage & vbNewLine & " Time     : " & infJPG.datPhoto.ToString("HH:mm:ss")
                    strMessage = strMessage & vbNewLine
                    strMessage = strMessage & vbNewLine & " 高さ     : " & infJPG.intHeight.ToString("###0")
                    strMessage = strMessage & vbNewLine & " 幅       : " & infJPG.intWidth.ToString("###0")

                    ' Sizes above 999 KB switch to MB. For 2,500,000 bytes, 2,500,000 / 1024 =
                    ' 2441 KB, which shows as 2,500,000 / 1024 ^ 2 = 2.4 MB. "^" binds tighter
                    ' than "/", so the divisor is 1,048,576.
                    If infJPG.infF.Size / 1024 > 999 Then
                        strMessage = strMessage & vbNewLine & " FileSize : " & (infJPG.infF.Size / 1024 ^ 2).ToString("#,##0.0") & " MB"
                    Else
                        strMessage = strMessage & vbNewLine & " FileSize : " & (infJPG.infF.Size / 1024).ToString("#,##0") & " KB"
                    End If
                    '-----------------------------------------------------------------------------------'

                    If infJPG.dblIdo > 0 Then
                        ' Two rounded forms are kept. The two-decimal strings decide whether the
                        ' address lookup repeats, and the four-decimal strings decide whether the
                        ' map is redrawn. Moving from 35.6812 to 35.6849 keeps "35.68" and skips
                        ' the lookup, but changes the map strings and redraws the map.
                        strIdo = infJPG.dblIdo.ToString("0.00")
                        strKeido = infJPG.dblKeido.ToString("0.00")
                        strIdoMap = infJPG.dblIdo.ToString("0.0000")
                        strKeidoMap = infJPG.dblKeido.ToString("0.0000")
                        strMessage = strMessage & vbNewLine
                        strMessage = strMessage & vbNewLine & " 緯度     : " & strIdo
                        strMessage = strMessage & vbNewLine & " 経度     : " & strKeido
                        '----- mapの表示前に緯度経度から住所名を取得する.

                        Me.txtGoogleURL.Text = GetURLgoogleMap(infJPG.dblIdo, infJPG.dblKeido)
                        ' When the rounded values equal the previous photo's, the address label
                        ' keeps its earlier text and no lookup is made.
                        If strIdo = mstrIdo And strKeido = mstrKeido Then
                            '
                        Else
                            basComm.pRetVal = basYahooAPI.pYahooIdoKeido2AddressName(infJPG.dblIdo, infJPG.dblKeido, strAddressName, strPrif)
                            If basComm.pRetVal = basComm.eRetCode.failed Then
                                Me.lblMessageAddress.Text = " 取得失敗 "
                            Else
                                lblMessageAddress.Text = strAddressName
                            End If
                        End If

                        If Me.ChkMap.Checked = False Then
                        Else
                            If strIdoMap = mstrIdoMap And strKeidoMap = mstrKeidoMap Then
                                '
                            Else
                                ' Builds the map page for dblIdo/dblKeido at the WebBrowser's
                                ' current size and loads it through DocumentText.
                                strHTML = MapsBingV8(infJPG.dblIdo, infJPG.dblKeido, 15, "", False, objFMap.objWeb.Height, objFMap.objWeb.Width)
                                Me.objFMap.objWeb.ScriptErrorsSuppressed = True
                                Me.objFMap.objWeb.Refresh()
                                objFMap.objWeb.DocumentText = strHTML
                                If strPrif.Length = 0 Then
                                Else
                                    ' strPrif is filled only when the lookup ran above. After a
                                    ' skipped lookup it is empty and the title is left unchanged.
                                    objFMap.Text = Me.lblMessageAddress.Text.Replace(strPrif, "")
                                End If
                                ' DoEvents lets the WebBrowser process the new document before
                                ' loading continues.
                                System.Windows.Forms.Application.DoEvents()
                            End If

                        End If
                        ' The cached values are updated for every photo that reaches this branch,
                        ' whether or not the map box is checked.
                        mstrIdo = strIdo
                        mstrKeido = strKeido
                        mstrIdoMap = strIdoMap
                        mstrKeidoMap = strKeidoMap
                        Me.lblMessageAddress.Visible = True

                        System.Windows.Forms.Application.DoEvents()

                    Else
                        ' Photos whose dblIdo is not above 0 hide the address label and keep the
                        ' cached values from the last photo that had them.
                        Me.lblMessageAddress.Visible = False
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    Me.lblInfo.Text = strMessage
                    mbolJpgTate = infJPG.bolTate
                    ' These two fields hold the image's pixel size for jpgDrawPhotoZoom,
                    ' DrawBoxSpace and DrawCharacter.
                    Me.txtJPGHeight.Text = infJPG.intHeight
                    Me.txtJPGWidth.Text = infJPG.intWidth

                    strMessage = " h: " & infJPG.intHeight.ToString("###0") & " - w: " & infJPG.intWidth.ToString("###0")
                    strMessage = strMessage & " - Date: " & infJPG.datPhoto.ToString("yyyy/MM/dd")
                    strMessage = strMessage & " - Size: " & (infJPG.infF.Size / 1024 ^ 2).ToString("#,##0.0") & " MB"
                    lblMessageStatus.Text = strMessage

                    Me.lblOrginal.Text = " h:" & infJPG.intHeight.ToString("0000") & " - w:" & infJPG.intWidth.ToString("0000")
                    ' Sizes at 25, 50 and 75 percent, rounded by the "0000" format: a 3000 px
                    ' height shows 0750, 1500 and 2250.
                    Me.lbl25.Text = "   " & (infJPG.intHeight * 0.25).ToString("0000") & " -   " & (infJPG.intWidth * 0.25).ToString("0000")
                    Me.lbl50.Text = "   " & (infJPG.intHeight * 0.5).ToString("0000") & " -   " & (infJPG.intWidth * 0.5).ToString("0000")
                    Me.lbl75.Text = "   " & (infJPG.intHeight * 0.75).ToString("0000") & " -   " & (infJPG.intWidth * 0.75).ToString("0000")
                    ' With rdoOrg checked, the zoomed display is used. Otherwise the picture is
                    ' fitted to objPic and the brightness slider is reset to 0.
                    If Me.rdoOrg.Checked Then
                        Call jpgDrawPhotoZoom(strFile)
                    Else
                        Me.objBrightness.Value = 0
                        fs = New System.IO.FileStream(strFile, FileMode.Open, FileAccess.Read)
                        ' The previous picture is released before the new one replaces it.
                        If Me.objPic.Image IsNot Nothing Then Me.objPic.Image.Dispose()
                        Me.objPic.Image = Nothing
                        If Me.ChkString.Checked Then
                            ' With ChkString checked, objPic is sized as if the photo were not
                            ' rotated, and the decoded image is shown at full resolution without
                            ' rotation.
                            Call CalcPicWH(Me.objPic, True, False)
                            Me.objPic.Image = System.Drawing.Bitmap.FromStream(fs)      'jpgをPictureBoxに表示
                        Else
                            Dim imgJPG As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                            ' When bolTate is True, the image is turned 90 degrees before sizing,
                            ' and CalcPicWH gets the same flag so the box matches the rotated
                            ' shape.
                            If infJPG.bolTate Then
                                imgJPG.RotateFlip(RotateFlipType.Rotate90FlipNone)
                            Else
                            End If

                            Call CalcPicWH(Me.objPic, True, infJPG.bolTate)

                            ' objPic then holds a resized copy. Any later drawing and saving works
                            ' on these pixels, not on the file's original resolution.
                            Dim bmp As New Bitmap(objPic.Width, objPic.Height)
                            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                            g.DrawImage(imgJPG, 0, 0, objPic.Width, objPic.Height)
                            imgJPG.Dispose()
                            g.Dispose()
                            Me.objPic.Image = bmp
                        End If
                        fs.Close()
                    End If
                End If
            Catch ex As Exception
                strMessage = "JPGView.でエラーがありました"
                strMessage = strMessage & vbNewLine & " " & ex.Message
                strMessage = strMessage & vbNewLine & "のエラーがありました."
                MessageBox.Show(Me, strMessage, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
            Finally
                ' Closes the stream if an exception came after it was opened.
                If fs IsNot Nothing Then fs.Close()
            End Try
            ' The loading message is hidden after both success and error.
            If bolPutMessage Then
                Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "読込中です...", 3)
            End If
            Call basCommForm.pControlRedrawOn(Me.objPanel)
        End If
    End Sub

    ''' <summary>
    ''' Moves the lstFileJPG selection to the current, next or previous file, rebuilding the list
    ''' from the folder when nothing is selected. JPGView is called only when the selected name
    ''' changes.
    ''' </summary>
    Private Sub JPGNextPrev(ByVal enumFlg As enumNextPrev)
        Dim strMessage As String = ""                         'MessageBox表示文字列
        Dim strPath As String = basFile.pGetFilePathName2PathNameNet(Me.txtFileJPG.Text)
        Dim strExtend As String = basFile.pGetFileName2ExtendNameNet(Me.txtFileJPG.Text).ToLower
        Dim intIdx As Integer = -1
        Dim strMemo As String = basComm.pIn2String(Me.lstFileJPG.Text, False, "", False)
        Try
            Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "描画中です...", 3)
            If strPath.Length = 0 Then
            Else
                txtFolder.Text = strPath
                ' An existing selection is reused. Otherwise the list is rebuilt, and its return
                ' value is the index of txtFileJPG's file, or -1 when the file is not found.
                If lstFileJPG.Items.Count > 0 And lstFileJPG.SelectedIndex <> -1 Then
                    intIdx = lstFileJPG.SelectedIndex
                Else
                    Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "ファイルリスト取得中です...", 3)
                    intIdx = Me.SetFolderToFileList(strPath, strExtend)
                End If
                If intIdx = -1 Then
                Else
                    ' mbolEvents is True only while this code changes SelectedIndex.
                    mbolEvents = True
                    If enumFlg = enumNextPrev.eCurr Then
                        lstFileJPG.SelectedIndex = intIdx
                    ElseIf enumFlg = enumNextPrev.eNext Then
                        ' At the last item eNext does nothing, and at the first item the previous
                        ' move does nothing, so the selection and picture stay put.
                        If intIdx = lstFileJPG.Items.Count - 1 Then
                        Else
                            lstFileJPG.SelectedIndex = intIdx + 1
                        End If
                    Else
                        If intIdx = 0 Then
                        Else
                            lstFileJPG.SelectedIndex = intIdx - 1
                        End If
                    End If
                    mbolEvents = False
                End If
            End If
            ' The list text is compared with the one captured on entry. For example, pressing next
            ' on the last file leaves it unchanged, so no reload happens.
            If basComm.pIn2String(Me.lstFileJPG.Text, False, "", False) = strMemo Then
                '変化なし
            Else
                Me.txtFileJPG.Text = basFile.pAdd_PathFileNet(Me.txtFolder.Text, Me.lstFileJPG.Text)
                Me.JPGView(Me.txtFileJPG.Text, True)
            End If
        Catch ex As Exception
            strMessage = "JPGView.でエラーがありました"
            strMessage = strMessage & vbNewLine & " " & ex.Message
            strMessage = strMessage & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try
        ' Hides the status label whether or not an error was reported.
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "ファイルリスト取得中です...", 3)

    End Sub

    ''' <summary>
    ''' Refills lstFileJPG with the top-level files of strPath that match each comma-separated
    ''' extension, and shows the count in lblNum. It returns the list index of the file named in
    ''' txtFileJPG, or -1.
    ''' </summary>
    Private Function SetFolderToFileList(ByVal strPath As String, _
                                    ByVal strFileExtends As String) As Integer
        Dim intRtn As Integer = -1                                'return
        Dim Files() As String = Nothing
        Dim FEXT() As String = Nothing
        Dim cnt As Integer = 0
        Dim cntExt As Integer = 0

        Try
            Me.lstFileJPG.Items.Clear()
            lblNum.Text = ""
            ' "jpg,png" becomes two passes, "*.jpg" then "*.png". A name matched by two patterns
            ' is added once per pass.
            FEXT = strFileExtends.Split(",")
            For cntExt = 0 To FEXT.Length - 1
                Files = System.IO.Directory.GetFiles(strPath, "*." & FEXT(cntExt), System.IO.SearchOption.TopDirectoryOnly)
                If Files.Length = 0 Then
                Else
                    For cnt = 0 To Files.Length - 1
                        Me.lstFileJPG.Items.Add(basFile.pGetFilePathName2FileNameNet(Files(cnt)))
                        ' The full paths are compared without regard to case. If several entries
                        ' match, the last one's index is returned.
                        If Me.txtFileJPG.Text.ToLower = Files(cnt).ToLower Then
                            intRtn = Me.lstFileJPG.Items.Count - 1
                        End If
                    Next
                End If
            Next
            lblNum.Text = Me.lstFileJPG.Items.Count.ToString("#,##0")
        Catch ex As Exception

        End Try

        ' The Catch is empty, so after an error the list holds whatever was added and the return
        ' is the index found so far, or -1.
        Return intRtn
    End Function

    ''' <summary>
    ''' Writes a resized copy of every top-level file in the current file's folder that has the same
    ''' extension, skipping earlier outputs.
    ''' </summary>
    Private Sub ResizeJPGFilesAll(ByVal intPercent As Integer)
        Dim strPath As String = basFile.pGetFilePathName2PathNameNet(Me.txtFileJPG.Text.Trim)
        Dim strExtend As String = basFile.pGetFileName2ExtendNameNet(Me.txtFileJPG.Text.Trim)
        Dim Files() As String = Nothing
        Dim strFile As String = ""
        Dim strFileName As String = ""
        Dim strMessage As String = ""
        Dim i As Integer = 0
        Try

            ' Only the current file's extension is searched, so a folder of .jpg and .png files is
            ' handled one extension at a time.
            Files = System.IO.Directory.GetFiles(strPath, "*." & strExtend, System.IO.SearchOption.TopDirectoryOnly)
            If Files.Length = 0 Then
                strMessage = "対象フォルダに画像ファイルはありませんでした."
                strMessage = strMessage & vbNewLine & " 拡張子 ; " & strExtend
                MessageBox.Show(Me, strMessage, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
            Else
                For i = 0 To Files.Length - 1
                    strFile = Files(i)
                    strFileName = basFile.pGetFilePathName2FileNameNet(strFile)
                    ' Names containing mFILE_HEADER_RESIZE are outputs of this feature, so they
                    ' are skipped rather than resized again.
                    If strFileName.Trim.IndexOf(mFILE_HEADER_RESIZE) > -1 Then
                        Continue For
                    End If
                    ' Each call clears and rebuilds the file list, so the list is rebuilt once per
                    ' file resized.
                    Call ResizeJPGFile(intPercent, strFile)
                Next
            End If
        Catch ex As Exception
            strMessage = "ResizeJPGFilesAll.でエラーがありました."
            strMessage = strMessage & vbNewLine & " " & ex.Message
            strMessage = strMessage & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMessage, "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a copy of strFileJPG scaled to intPercent percent, first removing any earlier output
    ''' of the same name. The list is then reloaded so the new file appears.
    ''' </summary>
    Private Function ResizeJPGFile(ByVal intPercent As Integer, ByVal strFileJPG As String) As basComm.eRetCode
        Dim enumRtn As basComm.eRetCode = basComm.eRetCode.ok           'return
        Dim strFileJPGORG As String = strFileJPG            '[in] イメージファイル名
        Dim strFileMemo As String = strFileJPG
        Dim strFilePath As String = strFileJPG
        ' The output name adds mFILE_HEADER_RESIZE, the percent and ".jpg". The "00" format gives
        ' 05 for 5, 50 for 50 and 100 for 100.
        Dim strFileAdd As String = basFile.pAdd_PathFileNet(strFilePath, strFileMemo & mFILE_HEADER_RESIZE & intPercent.ToString("00") & ".jpg")

        Dim strMessage As String = ""                               'MessageBox表示文字列
        Dim bolExist As Boolean = False

        ' An existing output is deleted first. If the file still exists afterwards, it is reported
        ' as in use and no resize is attempted.
        basComm.pRetVal = basFile.pChk_File(strFileAdd)    'ファイル存在チェック
        If basComm.pRetVal = basComm.eRetCode.ok Then
            basComm.pRetVal = basFile.pFileDelete(strFileAdd, "")
            basComm.pRetVal = basFile.pChk_File(strFileAdd)    'ファイル存在チェック
            If basComm.pRetVal = basComm.eRetCode.ok Then
                strMessage = "ResizeJPGFile.でエラーがありました."
                strMessage = strMessage & vbNewLine & " 出力先のファイルが使用中のようです."
                strMessage = strMessage & vbNewLine & " ファイル:" & basFile.pGetFileName2ExtendNameNet(strFileAdd)
                MessageBox.Show(Me, strMessage, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                bolExist = True
                enumRtn = basComm.eRetCode.failed
            End If
        Else

        End If

        If bolExist Then

        Else
            '----- イメージファイル縮小 -----
            basComm.pRetVal = basJPGInfo.pJPGNarrow(strFileJPGORG, strFileAdd, (intPercent / 100), True)
        End If

        ' enumRtn is failed only when the old output could not be removed. pJPGNarrow's result
        ' stays in basComm.pRetVal. Rebuilding the list here also reloads the selected file.
        Me.lstFileJPG.Items.Clear()
        Call JPGNextPrev(enumNextPrev.eCurr)
        Return enumRtn
    End Function

    ''' <summary>
    ''' Saves objPic.Image, with any drawn boxes, bands or text, to a new file named after
    ''' txtFileJPG with "_" and strFileAdd added. Afterwards txtFileJPG points at the saved file.
    ''' </summary>
    Private Sub SaveJPGChange(ByVal strFileAdd As String, Optional ByVal bolPutMsg As Boolean = True)
        Dim strName As String = basFile.pGetFileName2NoExtendNet(Me.txtFileJPG.Text)   'ファイル名(拡張子なし) 
        Dim strPath As String = basFile.pGetFilePathName2PathNameNet(Me.txtFileJPG.Text)
        Dim strExt As String = basFile.pGetFileName2ExtendNameNet(Me.txtFileJPG.Text)
        ' png ⇒ jpg ("conv") writes a JPEG named name_conv.jpg.
        Dim bolConvJPG As Boolean = (strFileAdd = "conv")
        ' "conv" forces JPEG output. For example, photo.png with "conv" is saved as
        ' photo_conv.jpg.
        If bolConvJPG Then strExt = "jpg"

        Dim strFileSave As String = basFile.pAdd_PathFileNet(strPath, strName & "_" & strFileAdd & "." & strExt)
        Dim strMessage As String = ""                                       'MessageBox表示文字列
        Dim bolExist As Boolean = False

        ' An existing target is deleted first. If it cannot be removed, the save is skipped, and a
        ' message box appears only when bolPutMsg is True.
        basComm.pRetVal = basFile.pChk_File(strFileSave)                     'ファイル存在チェック
        If basComm.pRetVal = basComm.eRetCode.ok Then
            basComm.pRetVal = basFile.pFileDelete(strFileSave, "")
            basComm.pRetVal = basFile.pChk_File(strFileSave)                 'ファイル存在チェック
            If basComm.pRetVal = basComm.eRetCode.ok Then
                strMessage = "SaveJPGChange.でエラーがありました"
                strMessage = strMessage & vbNewLine & " 出力先のファイルが使用中のようです."
                strMessage = strMessage & vbNewLine & " ファイル:" & basFile.pGetFileName2ExtendNameNet(strFileSave)
                If bolPutMsg Then
                    MessageBox.Show(Me, strMessage, "確認", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                End If

                bolExist = True
            End If
        Else

        End If

        If bolExist Then

        Else
            Try
                ' Except for "conv", the image is written in the format reported by
                ' objPic.Image.RawFormat.
                Me.objPic.Image.Save(strFileSave, If(bolConvJPG, ImageFormat.Jpeg, Me.objPic.Image.RawFormat))
                ' Later saves take their names from the file just written. For photo_x.jpg, saving
                ' again with "x" gives photo_x_x.jpg.
                Me.txtFileJPG.Text = strFileSave
                lblEditSave.Visible = False
            Catch ex As Exception
                strMessage = "SaveJPGChange.でエラーがありました."
                strMessage = strMessage & vbNewLine & " " & ex.Message
                strMessage = strMessage & vbNewLine & "のエラーがありました."
                If bolPutMsg Then
                    MessageBox.Show(Me, strMessage, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens a colour dialog that starts from lblColorFont's colour, whichever label is passed. The
    ''' chosen colour is copied into objLabel's BackColor, which the drawing methods read as their
    ''' colour.
    ''' </summary>
    Private Sub SetColorToLabel(ByVal objLabel As Label)
        Dim dlgColor As New ColorDialog
        dlgColor.Color = Me.lblColorFont.BackColor
        dlgColor.AllowFullOpen = False
        dlgColor.FullOpen = False
        dlgColor.AnyColor = True
        dlgColor.SolidColorOnly = True
        dlgColor.CustomColors = New Integer() {&H8040FF, &HFF8040, &H80FF40, &H4080FF} 'AddCustomColor
        dlgColor.ShowHelp = True
        ' Cancel leaves objLabel unchanged. The dialog is disposed on both paths.
        If dlgColor.ShowDialog = DialogResult.OK Then
            objLabel.BackColor = dlgColor.Color
        End If
        dlgColor.Dispose()
    End Sub


End Class
