' Lays out the viewer form's controls from its client size, scales or maximizes the window on
' request, and fits the picture box into the display panel. It also stores form options,
' bookmarked folders and a character list in text files beside the app settings, and runs a batch
' that loads and resaves each listed file. FormResizeCalc always ends in FormResize, and
' FormResize calls CalcPicWH only after objPanel has been sized, because CalcPicWH reads the
' panel's width and height. The three GetSave methods share one pattern: eGet fills controls from
' a file, while any other value deletes the file and rewrites it from the controls. The layout
' uses objPanel.Left as its spacing unit, so moving the panel in the designer changes every gap.
Imports System.IO

Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' サイズボタンクリックにて描画領域を計算
    ''' </summary>
    Private Sub FormResize()
        Dim objWH As basCommForm.pinfWH = basCommForm.pGetFormClientSize(Me)            'フォームのClientサイズ取得
        Dim objWHScroll As basCommForm.pinfWH = basCommForm.pGetScrollBarWH()           'スクロールバー幅取得
        Dim intOffsetW As Integer = 0
        Dim intOffsetH As Integer = 0
        ' objPanel.Left is the basic margin and every gap below is a multiple of it; e.g. Left = 8
        ' gives gaps of 16, 16, 24 and 32 pixels.
        Dim intIntervalSpace As Integer = objPanel.Left * 2
        Dim intIntervalSpace2 As Integer = objPanel.Left * 2
        Dim intIntervalSpace3 As Integer = objPanel.Left * 3
        Dim intIntervalSpace4 As Integer = objPanel.Left * 4
        Dim bolMinChk As Boolean = False

        ' Clamping is skipped while minimized; otherwise each side below mMIN_WIDTH or mMIN_HEIGHT
        ' is pushed back up and the status label reports that the form cannot shrink further.
        If WindowState = FormWindowState.Minimized Then
        Else
            If Me.Width < mMIN_WIDTH Then
                Me.Width = mMIN_WIDTH
                lblMessageStatus.Text = "これ以上小さくできません."
                lblMessageStatus.Visible = True
                bolMinChk = True
            End If


            If Me.Height < mMIN_HEIGHT Then
                Me.Height = mMIN_HEIGHT
                lblMessageStatus.Text = "これ以上小さくできません."
                lblMessageStatus.Visible = True
                bolMinChk = True
            End If
        End If

        ' DoEvents lets pending window messages, including the size just forced, be processed
        ' before the layout continues.
        Application.DoEvents()

        ' When a clamp happened, no control is moved in this call; objWH was read before the clamp
        ' and no longer matches the form.
        If bolMinChk = True Then
            Exit Sub
        End If

        objPic.Left = 0
        objPic.Top = 0

        ' The path box spans the client width less four margins and the explorer button, which
        ' sits to its right.
        txtFileJPG.Width = objWH.w - intIntervalSpace4 - cmdExplorer.Width

        ' With the list hidden, the panel takes the width less three margins and the list is
        ' parked flush with the panel's right edge; when shown, the panel gives up the list's
        ' width. Example: client 1000, margin 10, list 200 gives panel width 770 and list left
        ' 790.
        If lstFileJPG.Visible = False Then
            objPanel.Width = objWH.w - intIntervalSpace3
            lstFileJPG.Left = objPanel.Left + objPanel.Width - lstFileJPG.Width
        Else
            objPanel.Width = objWH.w - intIntervalSpace3 - lstFileJPG.Width
            lstFileJPG.Left = objWH.w - lstFileJPG.Width - objPanel.Left * 1
        End If

        ' The text-editing strip shows only in string mode; the panel then starts one margin below
        ' it, otherwise at the strip's top, taking over its space.
        objPanEditString.Visible = ChkString.Checked

        If ChkString.Checked = True Then
            objPanel.Top = objPanEditString.Top + objPanEditString.Height + objPanel.Left
        Else
            objPanel.Top = objPanEditString.Top
        End If

        ' Both heights end on the same bottom line, two margins above the status bar, whatever
        ' their tops are.
        objPanel.Height = objWH.h - objPanel.Top - intIntervalSpace2 - objStatus.Height
        lstFileJPG.Height = objWH.h - lstFileJPG.Top - intIntervalSpace2 - objStatus.Height

        ' The refresh icons sit in the top-right corners of the list and the panel, inset by a
        ' tenth of the double margin: 2 pixels with margin 10. Fractional results are rounded when
        ' assigned to the Integer positions.
        objPicRefrashFileList.Left = lstFileJPG.Left + lstFileJPG.Width - objPicRefrashFileList.Width - intIntervalSpace * 0.1
        objPicRefrashFileList.Top = lstFileJPG.Top + intIntervalSpace * 0.1

        objPicRefrashJPG.Top = objPanel.Top + intIntervalSpace * 0.1
        objPicRefrashJPG.Left = objPanel.Left + objPanel.Width - objPicRefrashJPG.Width - intIntervalSpace * 0.1

        ' This call must follow the panel sizing above, because CalcPicWH fits the picture to
        ' objPanel's current width and height.
        Call CalcPicWH(objPic, True, mbolJpgTate)                             '描画領域を計算

        ' The top button column is right-aligned one margin from the client edge; the buttons to
        ' its left chain leftwards with two-margin gaps, and cmdPrev1 and lblNum reuse the columns
        ' of cmdClose and cmdPutSize.
        cmdExplorer.Left = objWH.w - cmdExplorer.Width - objPanel.Left
        cmdJPGList.Left = cmdExplorer.Left

        PanPut.Left = lstFileJPG.Left + lstFileJPG.Width - PanPut.Width
        PanPut.Top = lstFileJPG.Top

        objPanEditString.Width = objPanel.Width

        cmdClose.Left = cmdExplorer.Left - cmdClose.Width - intIntervalSpace2
        cmdPutSize.Left = cmdClose.Left - intIntervalSpace2 - cmdJPGList.Width

        cmdNext1.Left = cmdJPGList.Left - intIntervalSpace2 - cmdNext1.Width
        cmdPrev1.Left = cmdClose.Left
        lblNum.Left = cmdPutSize.Left

        ' Both pop-up panels sit just left of the file list, both placed by PanChangeFileName's
        ' width, and are centred on half the panel height measured from the client top rather than
        ' from the panel's top.
        PanChangeFileName.Left = lstFileJPG.Left - PanChangeFileName.Width - intIntervalSpace
        PanBookMark.Left = lstFileJPG.Left - PanChangeFileName.Width - intIntervalSpace

        PanChangeFileName.Top = objPanel.Height / 2 - PanChangeFileName.Height / 2
        PanBookMark.Top = objPanel.Height / 2 - PanBookMark.Height / 2

        ' The stop button is centred in the whole client area.
        cmdStop.Left = (objWH.w - cmdStop.Width) / 2
        cmdStop.Top = (objWH.h - cmdStop.Height) / 2

        ' In full-screen mode no room is kept; otherwise the system scroll bar width and height
        ' are reserved beside lblInfo.
        If rdoFullScreen.Checked = True Then
            intOffsetW = 0
            intOffsetH = 0
        Else
            intOffsetW = objWHScroll.w
            intOffsetH = objWHScroll.h
        End If

        ' lblInfo's left uses the panel width alone, without adding objPanel.Left. Its bottom sits
        ' 0.4 of the double margin plus the reserved bar height above the panel's bottom, and the
        ' button above it keeps a further half double margin.
        lblInfo.Left = objPanel.Width - lblInfo.Width - intOffsetW
        lblInfo.Top = objPanel.Top + objPanel.Height - lblInfo.Height - intOffsetH - intIntervalSpace * 0.4

        cmdGoogleMap.Left = lblInfo.Left
        cmdGoogleMap.Top = lblInfo.Top - cmdGoogleMap.Height - intIntervalSpace * 0.5

        ' A previous/next pair is stacked at each side edge, vertically centred on the panel, and
        ' the right column is placed using cmdNext2's width.
        cmdPrev2.Left = objPanel.Left + intIntervalSpace * 0.5
        cmdPrev2.Top = objPanel.Top + objPanel.Height / 2 - cmdPrev2.Height / 2

        cmdPrev3.Left = objPanel.Left + objPanel.Width - cmdNext2.Width - intIntervalSpace * 0.5
        cmdPrev3.Top = cmdPrev2.Top

        cmdNext2.Left = cmdPrev2.Left
        cmdNext3.Left = cmdPrev3.Left

        cmdNext2.Top = cmdPrev2.Top + cmdPrev2.Height + intIntervalSpace * 0.5
        cmdNext3.Top = cmdNext2.Top

    End Sub


    ''' <summary>
    ''' サイズモードでサイズ調整
    ''' </summary>
    Private Sub FormResizeCalc(ByVal sgnZoom As Single)
        ' The target size is computed from the current outer size before any state changes; e.g.
        ' 800x600 with sgnZoom 1.5 gives 1200x900.
        Dim intW As Integer = Me.Width * sgnZoom
        Dim intH As Integer = Me.Height * sgnZoom
        Dim bolReject As Boolean = False
        Dim bolFullSizeSame As Boolean = False
        Dim objwh As basCommForm.pinfWH

        objwh = basCommForm.pGetPrimaryScreenWH()

        ' -1 and -99 are command values, not factors: -1 resets to the minimum size and -99
        ' toggles between maximized and normal.
        If sgnZoom = -1 Then
            Me.Width = mMIN_WIDTH
            Me.Height = mMIN_HEIGHT
            If WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Normal
            End If

        ElseIf sgnZoom = -99 Then
            If WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Normal
            Else
                WindowState = FormWindowState.Maximized
            End If

        Else
            ' For a real factor the window is first restored, then the target is refused if either
            ' side exceeds the primary screen or falls below the minimum. A refusal leaves both
            ' sides unchanged; on a 1920x1080 screen, 800x600 at 2.0 gives 1600x1200 and is
            ' refused for height alone.
            If WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Normal
            End If
            If intW > objwh.w Then
                bolReject = True
            End If
            If intH > objwh.h Then
                bolReject = True
            End If
            If intH < mMIN_HEIGHT Then bolReject = True
            If intW < mMIN_WIDTH Then bolReject = True

            If bolFullSizeSame = True Then
            Else
                If bolReject = False Then
                    Me.Width = intW
                    Me.Height = intH
                Else
                End If
            End If

        End If

        ' Every path re-lays out the controls, even when the resize was refused.
        Call FormResize()

    End Sub

    ''' <summary>
    ''' 設定を取得・保管する
    ''' </summary>
    Private Sub GetSaveFormSetting(ByVal bolGet As basComm.eGetSave)
        Dim strAppliPath As String = basFile.pGetPath2NasubyAppSettingExeRoute()
        Dim strFileName, thisLine As String
        Dim intp As Integer
        Dim strItem As String
        Dim strItemExt As String = ""
        Dim dblValue As Double = 0
        Dim bolValue As Boolean = False
        Dim clrFont As Color = lblColorFont.BackColor
        Dim clrSpace As Color = lblColorSpace.BackColor
        Dim clrBox As Color = lblColorBox.BackColor

        ' The options file is named from the executable name and the form's Name, so changing
        ' either points to a different file.
        strFileName = basFile.pAdd_PathFile(strAppliPath, basFile.pGetApp2RouteExecuteName() & "_" & Me.Name & ".ini")
        ' Defaults are applied first, so a missing file, a missing key or an unrecognised line
        ' leaves these values in place.
        If bolGet = basComm.eGetSave.eGet Then
            lstFileJPG.Visible = False
            lblNum.Visible = False              'ファイル数
            rdoFullScreen.Checked = True        'フォーム
            rdoOrg.Checked = False              '個別指定
            ChkString.Checked = False           '文字表示
            ChkSetCharList.Checked = True       '文字リストから選択したら文字を表示
            ChkMap.Checked = False
            txtSpaceNum.Text = "5"              '行間幅
            cmbLineWidth.Text = "1"             '線幅
            txtPercent.Text = "99"              '文字サイズ(%指定)
            txtInterval.Text = "3"              '切り替え幅
            ChkInfo.Checked = False             'JPGファイル情報
            cmdGoogleMap.Visible = ChkInfo.Checked


            If System.IO.File.Exists(strFileName) = False Then
            Else
                'ファイルを開く
                Dim sr As New System.IO.StreamReader(strFileName, System.Text.Encoding.GetEncoding("Shift-JIS"))
                ' Shift-JIS is used both here and when saving, so the two must stay matched.
                Try
                    '読み込みできる文字がなくなるまで繰り返す
                    Do
                        'ファイルを1行ずつ読み込む
                        thisLine = sr.ReadLine()
                        ' At end of file ReadLine returns Nothing, which VB compares as equal to
                        ' an empty string; Continue Do then jumps to the loop condition, which
                        ' ends the loop, while genuinely blank lines are just skipped.
                        If thisLine = "" Then Continue Do

                        ' Only lines with a colon are read. The key keeps its colon, which is why
                        ' every Case label ends in one, and the value is everything after the
                        ' first colon, so a font name may itself contain colons.
                        intp = InStr(thisLine, ":")
                        If intp > 0 Then

                            strItem = Mid(thisLine, 1, intp)
                            strItemExt = Mid(thisLine, intp + 1)
                            ' Each value is read both as a Boolean, true only for TRUE in any
                            ' letter case, and as a number, and each key uses whichever applies.
                            If UCase(strItemExt) = "TRUE" Then
                                bolValue = True
                            Else
                                bolValue = False
                            End If
                            dblValue = basComm.pIn2Number(strItemExt)

                            Select Case strItem
                                Case "JPGLIST:"
                                    lstFileJPG.Visible = bolValue                   'ファイルリスト
                                Case "SIZEMODE_SOOM:"
                                    rdoFullScreen.Checked = bolValue           'フォーム
                                Case "SIZEMODE_AUTO:"
                                    rdoOrg.Checked = bolValue            '個別指定
                                Case "SIZE_BAR:"
                                    ' Slider values under 50 are reset to 100, not raised to 50;
                                    ' e.g. a saved 30 loads as 100.
                                    If dblValue < 50 Then
                                        dblValue = 100
                                    End If
                                    objTrackBar.Value = dblValue
                                Case "SET_CHAR_LIST:"
                                    ChkSetCharList.Checked = bolValue   '文字リストから選択したら文字を表示
                                Case "PERCENT:"
                                    ' Values above 99 become 99 and negatives become 1; 0 is kept.
                                    If dblValue > 99 Then
                                        dblValue = 99
                                    End If
                                    If dblValue < 0 Then
                                        dblValue = 1
                                    End If
                                    txtPercent.Text = dblValue            '文字サイズ(%指定)
                                Case "STRING_EDIT:"
                                    ChkString.Checked = bolValue            '文字表示
                                Case "CHK_MAP:"
                                    ChkMap.Checked = bolValue
                                Case "INFO_JPG:"
                                    ChkInfo.Checked = bolValue             'JPGファイル情報
                                Case "FONT_COLOR:"
                                    ' Colours are saved as #RRGGBB, and the # is swapped for a 0x
                                    ' prefix before conversion. A value that cannot be converted
                                    ' throws, and the Catch below ends the read there, keeping the
                                    ' keys already applied.
                                    clrFont = ColorTranslator.FromHtml(strItemExt.Replace("#", "0x"))
                                    lblColorFont.BackColor = clrFont
                                Case "FONT_NAME:"
                                    cmbFontName.Text = strItemExt
                                Case "FONT_SIZE:"
                                    cmbFontSize.Text = strItemExt
                                Case "SPACE_NUM:"
                                    ' Zero or negative spacing falls back to 10, and more than 30
                                    ' is capped at 30.
                                    If dblValue <= 0 Then
                                        dblValue = 10
                                    ElseIf dblValue > 30 Then
                                        dblValue = 30
                                    End If
                                    txtSpaceNum.Text = dblValue.ToString                '行間幅
                                Case "SPACE_COLOR:"
                                    clrSpace = ColorTranslator.FromHtml(strItemExt.Replace("#", "0x"))
                                    lblColorSpace.BackColor = clrSpace
                                Case "BOX_LINE_COLOR:"
                                    clrBox = ColorTranslator.FromHtml(strItemExt.Replace("#", "0x"))
                                    lblColorBox.BackColor = clrBox

                                Case "BOX_LINE_WIDTH:"
                                    ' Line width is kept within 1 to 9.
                                    If dblValue <= 0 Then
                                        dblValue = 1
                                    ElseIf dblValue > 9 Then
                                        dblValue = 9
                                    End If
                                    cmbLineWidth.Text = dblValue.ToString               '線幅
                                Case "CHK_RENAME_MESSAGE:"
                                    chkRenameMsg.Checked = bolValue

                                Case "INTERVAL_NUM:"
                                    ' Only an exact 0 is replaced, by 3, and values above 9 are
                                    ' capped while negatives pass through; the "0" format rounds,
                                    ' so 2.6 shows as 3.
                                    If dblValue = 0 Then
                                        dblValue = 3
                                    End If
                                    If dblValue > 9 Then
                                        dblValue = 9
                                    End If
                                    txtInterval.Text = dblValue.ToString("0")           '切り替え幅
                                Case Else
                            End Select
                        End If

                    Loop While thisLine IsNot Nothing

                    sr.Close()

                    ' The font name just read is applied at txtCharacter's current size.
                    Dim myFont As New Font(cmbFontName.Text, txtCharacter.Font.Size)


                    Me.txtCharacter.Font = myFont
                Catch ex As Exception
                Finally
                    sr.Close()
                End Try
            End If

            ' Whether or not a file was read, the slider, txtZoom and cmdZoom100 show only in
            ' per-item mode, and txtZoom shows the slider value with a percent sign, e.g. 100%.
            objTrackBar.Visible = rdoOrg.Checked
            txtZoom.Visible = rdoOrg.Checked
            cmdZoom100.Visible = rdoOrg.Checked
            txtZoom.Text = objTrackBar.Value & "%"

            ' The dependent controls are synced here because their sources may have changed above.
            Me.lblSetCharacter.ForeColor = lblColorFont.BackColor
            lblNum.Visible = lstFileJPG.Visible
            cmdGoogleMap.Visible = ChkInfo.Checked
        Else
            ' Saving deletes the old file first; if it still exists afterwards, nothing is written
            ' and the old contents stay.
            If System.IO.File.Exists(strFileName) = True Then
                Try
                    System.IO.File.Delete(strFileName)
                Catch ex As Exception
                End Try
                If System.IO.File.Exists(strFileName) = True Then
                    Exit Sub        '削除できない.プロセス中?
                End If
            End If
            ' The False argument overwrites rather than appends. Each key written here must match
            ' its Case label in the read branch, including the SOOM spelling.
            Dim sw As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                ' Header lines are ignored on reading: the dash lines contain no colon, and the
                ' dated line's key falls to Case Else.
                sw.WriteLine("------------------------------------------------------")
                sw.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                sw.WriteLine("------------------------------------------------------")
                sw.WriteLine("JPGLIST:" & lstFileJPG.Visible.ToString)              'ファイルリスト
                sw.WriteLine("SIZEMODE_SOOM:" & rdoFullScreen.Checked.ToString)     'フォーム
                sw.WriteLine("SIZEMODE_AUTO:" & rdoOrg.Checked.ToString)            '個別指定
                sw.WriteLine("SIZE_BAR:" & objTrackBar.Value)                       'サイズ(%指定)
                sw.WriteLine("SET_CHAR_LIST:" & ChkSetCharList.Checked.ToString)    '文字リストから選択したら文字を表示
                sw.WriteLine("PERCENT:" & txtPercent.Text)                          '文字サイズ(%指定)
                sw.WriteLine("STRING_EDIT:" & ChkString.Checked.ToString)           '文字表示
                sw.WriteLine("INFO_JPG:" & ChkInfo.Checked.ToString)
                sw.WriteLine("CHK_MAP:" & ChkMap.Checked.ToString)
                ' Colours come from the swatch back colours captured at the top of the method and
                ' are written as six hex digits, so alpha is dropped; e.g. R=255, G=128, B=0
                ' becomes #FF8000.
                sw.WriteLine("FONT_COLOR:" & String.Format("#{0:X2}{1:X2}{2:X2}", clrFont.R, clrFont.G, clrFont.B))
                sw.WriteLine("FONT_NAME:" & cmbFontName.Text)
                sw.WriteLine("FONT_SIZE:" & cmbFontSize.Text)                       '文字サイズ(JPG)
                sw.WriteLine("SPACE_NUM:" & txtSpaceNum.Text)                       '行間幅
                sw.WriteLine("SPACE_COLOR:" & String.Format("#{0:X2}{1:X2}{2:X2}", clrSpace.R, clrSpace.G, clrSpace.B))
                sw.WriteLine("BOX_LINE_COLOR:" & String.Format("#{0:X2}{1:X2}{2:X2}", clrBox.R, clrBox.G, clrBox.B))
                sw.WriteLine("BOX_LINE_WIDTH:" & cmbLineWidth.Text)                 '線幅
                sw.WriteLine("CHK_RENAME_MESSAGE:" & chkRenameMsg.Checked.ToString)
                sw.WriteLine("INTERVAL_NUM:" & txtInterval.Text.Trim)               '切り替え幅

                sw.Close()

            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 設定を取得・保管する
    ''' </summary>
    Private Sub GetSaveBookMark(ByVal bolGet As basComm.eGetSave)
        Dim strAppliPath As String = basFile.pGetPath2NasubyAppSettingExeRoute()
        Dim strFileName, thisLine As String
        Dim intCount As Integer
        Dim strMsg As String = ""

        ' Bookmarked folders are kept one per line in a file named from the form's Name, using the
        ' default encoding of StreamReader and StreamWriter.
        strFileName = basFile.pAdd_PathFile(strAppliPath, Me.Name & "_folder.lst")
        If bolGet = basComm.eGetSave.eGet Then
            ' Sorting is off while loading and switched on afterwards, which sorts the loaded
            ' entries once.
            LstBookMark.Items.Clear()
            LstBookMark.Sorted = False

            If System.IO.File.Exists(strFileName) = False Then
            Else
                'ファイルを開く
                Dim sr As New System.IO.StreamReader(strFileName)
                Try
                    '読み込みできる文字がなくなるまで繰り返す
                    Do
                        'ファイルを1行ずつ読み込む
                        thisLine = sr.ReadLine()
                        If thisLine = "" Then Continue Do
                        Call basCommForm.pAddListBoxItem(thisLine, LstBookMark, True, False, False, False, False, False, True)
                    Loop While thisLine IsNot Nothing

                    sr.Close()

                Catch ex As Exception
                    ' Read errors here are reported to the user instead of being swallowed as in
                    ' the options file.
                    strMsg = "GetSaveBookMark、読み込みでエラーがありました."
                    strMsg = strMsg & vbCrLf & " " & ex.Message
                    strMsg = strMsg & vbCrLf & "のエラーがありました."
                    MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            LstBookMark.Sorted = True
        Else
            ' The same delete-then-write rule as the options file applies: a file that cannot be
            ' deleted aborts the save silently.
            If System.IO.File.Exists(strFileName) = True Then
                Try
                    System.IO.File.Delete(strFileName)
                Catch ex As Exception
                End Try
                If System.IO.File.Exists(strFileName) = True Then
                    Exit Sub        '削除できない.プロセス中?
                End If
            End If

            Dim sw As New System.IO.StreamWriter(strFileName)
            Try
                ' Entries are written in the list's current sorted order.
                For intCount = 0 To LstBookMark.Items.Count - 1
                    sw.WriteLine(LstBookMark.Items(intCount).ToString)
                Next
                sw.Close()

            Catch ex As Exception
                strMsg = "GetSaveBookMark、保存でエラーがありました."
                strMsg = strMsg & vbCrLf & " " & ex.Message
                strMsg = strMsg & vbCrLf & "のエラーがありました."
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' 設定を取得・保管する
    ''' </summary>
    Private Sub GetSaveCharactoer(ByVal bolGet As basComm.eGetSave)
        Dim strAppliPath As String = basFile.pGetPath2NasubyAppSettingExeRoute()
        Dim strFileName, thisLine As String
        Dim intCount As Integer
        Dim strMsg As String = ""

        ' An entry may span several lines, so line breaks are stored as tabs and restored on load;
        ' e.g. "ab" CRLF "cd" is saved as "ab", tab, "cd". A tab inside an entry therefore comes
        ' back as a line break.
        strFileName = basFile.pAdd_PathFile(strAppliPath, Me.Name & "_Chara.lst")
        If bolGet = basComm.eGetSave.eGet Then
            lstCharactoer.Items.Clear()
            lstCharactoer.Sorted = False

            If System.IO.File.Exists(strFileName) = False Then
            Else
                'ファイルを開く
                Dim sr As New System.IO.StreamReader(strFileName)
                Try
                    '読み込みできる文字がなくなるまで繰り返す
                    Do
                        'ファイルを1行ずつ読み込む
                        thisLine = sr.ReadLine()
                        If thisLine = "" Then Continue Do
                        Call basCommForm.pAddListBoxItem(thisLine.Replace(vbTab, vbCrLf), lstCharactoer, True, False, False, False, False, False, True)
                    Loop While thisLine IsNot Nothing

                    sr.Close()

                Catch ex As Exception
                    strMsg = "GetSaveCharactoer、読み込みでエラーがありました."
                    strMsg = strMsg & vbCrLf & " " & ex.Message
                    strMsg = strMsg & vbCrLf & "のエラーがありました."
                    MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            lstCharactoer.Sorted = True
        Else
            If System.IO.File.Exists(strFileName) = True Then
                Try
                    System.IO.File.Delete(strFileName)
                Catch ex As Exception
                End Try
                If System.IO.File.Exists(strFileName) = True Then
                    Exit Sub        '削除できない.プロセス中?
                End If
            End If

            Dim sw As New System.IO.StreamWriter(strFileName)
            Try
                For intCount = 0 To lstCharactoer.Items.Count - 1
                    sw.WriteLine(lstCharactoer.Items(intCount).ToString.Replace(vbCrLf, vbTab))
                Next
                sw.Close()

            Catch ex As Exception
                strMsg = "GetSaveCharactoer、保存でエラーがありました."
                strMsg = strMsg & vbCrLf & " " & ex.Message
                strMsg = strMsg & vbCrLf & "のエラーがありました."
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sizes the picture box to the largest size that fits objPanel with the aspect ratio of the
    ''' entered picture dimensions, and optionally records the source-to-display ratio.
    ''' </summary>
    Private Sub CalcPicWH(ByVal objPicCalc As PictureBox, ByVal bolSetScale As Boolean, ByVal bolTate As Boolean)
        ' Any exception is swallowed, so the box keeps whatever size was last assigned to it.
        Try
            Dim intW As Integer = objPanel.Width
            Dim intH As Integer = objPanel.Height
            ' The source size comes from txtJPGWidth and txtJPGHeight, parsed by pIn2Number.
            Dim intPicW As Integer = basComm.pIn2Number(txtJPGWidth.Text)
            Dim intPicH As Integer = basComm.pIn2Number(txtJPGHeight.Text)

            If ChkString.Checked = True Then
            Else
                ' Outside string mode, the portrait flag replaces the width with height times
                ' height over width; e.g. 4000x3000 becomes 2250x3000.
                If bolTate = True Then
                    intPicW = basComm.pIn2Number(txtJPGHeight.Text) * (intPicH / intPicW)
                End If
            End If
            Dim sgnW As Single = intW / intPicW
            Dim sgnH As Single = intH / intPicH
            Dim sgn As Single = 0

            ' The smaller ratio wins so both sides fit; e.g. 2250x3000 in an 800x600 panel gives
            ' 0.356 and 0.2, so 0.2 and a 450x600 box.
            If sgnW > sgnH Then
                sgn = sgnH
            Else
                sgn = sgnW
            End If

            objPicCalc.Width = intPicW * sgn
            objPicCalc.Height = intPicH * sgn

            If bolSetScale = True Then
                ' The scale texts hold source pixels per displayed pixel; e.g. 4000 over 800 gives
                ' 5.
                txtScaleW.Text = intPicW / objPicCalc.Width
                txtScaleH.Text = intPicH / objPicCalc.Height
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' PNG形式をJPGに変換する
    ''' </summary>
    Private Sub ConvertPNGtoJPG(ByVal strFolder As String)
        Dim strPathFile As String = ""
        Dim intSeq As Integer = 0
        Dim strMsg As String = ""
        Try
            ' mbolEvents is True for the duration of the batch, and rdoFullScreen is forced on
            ' before any file is loaded.
            mbolEvents = True
            rdoFullScreen.Checked = True                'JPGは横幅に

            objProgressBar.Visible = True
            objProgressBar.Minimum = 0
            ' The bar is set to each index before that file is processed, so on the last file it
            ' shows Count - 1, not the maximum.
            objProgressBar.Maximum = lstFileJPG.Items.Count
            objProgressBar.Value = 0
            Application.DoEvents()

            ' Each entry of lstFileJPG, taken as a file name inside strFolder, is selected, shown
            ' in txtFileJPG, loaded with JPGView and saved through SaveJPGChange with "conv".
            For intSeq = 0 To lstFileJPG.Items.Count - 1
                lstFileJPG.SelectedIndex = intSeq
                strMsg = "[" & lstFileJPG.Items(intSeq) & "]を処理中です..."
                basCommForm.pShowMessageLabel(Me, lblMessage, True, strMsg, 3)
                objProgressBar.Value = intSeq
                ' DoEvents keeps the form responsive, which lets mbolStop be set while the batch
                ' runs; the flag is checked only after a file is saved, so the current file
                ' completes first.
                Application.DoEvents()
                strPathFile = basFile.pAdd_PathFile(strFolder, lstFileJPG.Items(intSeq))
                txtFileJPG.Text = strPathFile
                Call JPGView(strPathFile, False)
                Call SaveJPGChange("conv", True)
                If mbolStop = True Then
                    Exit For
                End If
            Next
            mbolEvents = False

            ' The closing message distinguishes a stopped run from a complete one.
            If mbolStop = True Then
                strMsg = "変換処理を中止しました."
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                strMsg = "フォルダ内のpngファイルの変換が終了しました."
                MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            strMsg = "jpgDrawPhotoZoom.でエラーがありました."
            strMsg = strMsg & vbCrLf & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        ' The progress bar is hidden after the batch whether it finished, stopped or failed.
        objProgressBar.Visible = False
        Application.DoEvents()

    End Sub

End Class
