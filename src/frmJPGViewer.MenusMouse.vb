' Event handlers and helpers for the JPG viewer form: single-image and whole-folder resizing, the
' bookmark list and its popup menu, the text-history menu, the display-mode, zoom and brightness
' controls, the rename panel, PNG-to-JPG conversion, mouse clicks and box dragging on the picture,
' the slideshow timer, and single-file drag and drop. Most handlers work from the current path in
' txtFileJPG and return early while it is empty. The form flags mbolShown and mbolEvents gate
' handlers during loading and during selection changes made in code. Long operations show a status
' text in lblMessage and turn command buttons off before the work, then restore both. Box
' selection needs MouseDown to set mbolBoxStart and the start point before MouseMove will draw.
Option Strict Off
Option Explicit On
Imports System.Management
Imports VB = Microsoft.VisualBasic

Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

#Region "(02)インスタンス変数定義"
#End Region

#Region "(イベント)"
    ''' <summary>
    ''' Resizes the current file at a fixed 75 percent, with no range check beyond requiring a path.
    ''' </summary>
    Private Sub CmdPut75_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdPut75.Click
        If txtFileJPG.Text.Trim().Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFileJPG.Focus()
            Exit Sub
        End If
        '
        ResizeJPGFile(75, txtFileJPG.Text.Trim())
        '
    End Sub
    ''' <summary>
    ''' Reads the percentage from txtPercent and resizes only the current file; the path check runs
    ''' before the range check, so a missing path is reported first.
    ''' </summary>
    Private Sub cmdResizeSave_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdResizeSave.Click
        Dim intPercent As Integer = pIn2Numeric(txtPercent.Text)
        Dim strMsgRangeError As String = "%は、1～99の範囲です."
        '
        If txtFileJPG.Text.Trim().Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFileJPG.Focus()
            Exit Sub
        End If
        ' Values above 99 or below 1 are rejected before resizing.
        If intPercent > 99 Then
            MessageBox.Show(Me, strMsgRangeError, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf intPercent < 1 Then
            MessageBox.Show(Me, strMsgRangeError, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '
        ResizeJPGFile(intPercent, txtFileJPG.Text.Trim())
        '
    End Sub
    ''' <summary>
    ''' Folder-wide resize: validation runs as one If/ElseIf chain, so only the first failing check
    ''' shows its message.
    ''' </summary>
    Private Sub cmdResizeSaveAll_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdResizeSaveAll.Click
        'フォルダ内一括リサイズ
        Dim intPercent As Integer = pIn2Numeric(txtPercent.Text)
        Dim strMsg As String = "%は、1～99の範囲です."
        '
        Dim msResult As Microsoft.VisualBasic.MsgBoxResult
        '
        If txtFileJPG.Text.Trim().Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFileJPG.Focus()
        ElseIf intPercent > 99 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf intPercent < 1 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            '
            strMsg = "一括リサイズを行います."
            ' Any answer other than No starts the resize; with a Yes/No box that means only Yes.
            msResult = MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
            If msResult <> MsgBoxResult.No Then
                ' The busy label and the disabled buttons stay in place for the whole
                ' ResizeJPGFilesAll call.
                pShowMessageLabel(Me, lblMessage, True, "リサイズ中です...", 3)
                Call pEnabledCommandBoutton(Me, False, False, True)
                '
                ResizeJPGFilesAll(intPercent)
            End If
        End If
        '
        pShowMessageLabel(Me, lblMessage, False, "リサイズ中です...", 3)
        ' Runs on every path, including validation failures and a No answer, so the label is
        ' always hidden and the buttons re-enabled.
        Call pEnabledCommandBoutton(Me, True, False, True)
    End Sub
    Private Sub CmdCloseBookMark_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCloseBookMark.Click
        PanBookMark.Visible = False
    End Sub
    ''' <summary>
    ''' Opens the chosen bookmark; mbolShown keeps this from running while the form is still
    ''' loading, and index -1 is ignored because objMenuBookMarkOpen clears the selection on
    ''' purpose.
    ''' </summary>
    Private Sub LstBookMark_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles LstBookMark.SelectedIndexChanged
        If Not mbolShown Then Exit Sub
        If LstBookMark.Items.Count = 0 Then Exit Sub
        If LstBookMark.SelectedIndex = -1 Then Exit Sub
        Dim strBookInfo As String = LstBookMark.Text
        ' strFolderPrev keeps the folder shown before the jump, so the file list is rebuilt only
        ' when the bookmark points into another folder.
        Dim strFolderPrev As String = txtFolder.Text
        Dim strFolderCurr As String = txtFolder.Text
        Dim strCurrExtend As String = ""
        '
        Dim vntBk As String() = Nothing
        Dim strBKfile As String = ""
        Dim strMsg As String = ""
        '
        vntBk = strBookInfo.Split(ControlChars.Tab)
        If vntBk.Length = 2 Then
            strBKfile = pAdd_PathFileNet(vntBk(1), vntBk(0))
        Else
            strBKfile = vntBk(0)
        End If
        ' A bookmark whose file no longer exists is reported with its path and nothing else
        ' changes.
        pRetVal = pChk_File(strBKfile)
        If pRetVal = eRetCode.failed Then
            strMsg = "ブックマークのファイルが存在しません."
            strMsg += ControlChars.CrLf & " " & strBKfile
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        txtFileJPG.Text = strBKfile
        '
        JPGView(txtFileJPG.Text, True)
        '
        If Not lstFileJPG.Visible Then    'ファイルリストが表示されていない場合
        Else
            ' Only when the file list is visible: the list is reloaded for the bookmark's folder
            ' and extension when the folder differs, then JPGNextPrev is called with eCurr.
            strFolderCurr = pGetFilePathName2PathNameNet(strBKfile)
            strCurrExtend = pGetFileName2ExtendNameNet(strBKfile)
            If strFolderPrev <> strFolderCurr Then SetFolderToFileList(strFolderCurr, strCurrExtend)
            'フォルダ内移動フラグ
            JPGNextPrev(enumNextPrev.eCurr)
        End If
        '
    End Sub
#Region "(objMenu)"
#Region "(popUpMenu3(ブックマーク)"
    ''' <summary>
    ''' Items.Remove removes the first item equal to the selected text, so with duplicate entries
    ''' the earliest copy goes.
    ''' </summary>
    Private Sub ObjMenuDel1_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuDel1.Click
        If LstBookMark.Items.Count = 0 Then Exit Sub
        If LstBookMark.SelectedIndex > -1 Then
            LstBookMark.Items.Remove(LstBookMark.SelectedItem.ToString)
        End If
        '
    End Sub
    ''' <summary>
    ''' Clears every bookmark only after an explicit Yes.
    ''' </summary>
    Private Sub ObjMenuDelAll_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuDelAll.Click
        If LstBookMark.Items.Count = 0 Then Exit Sub
        Dim strMsg As String = "ブックマークを全て削除します."
        Dim msResult As MsgBoxResult
        msResult = MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If msResult = MsgBoxResult.Yes Then
            LstBookMark.Items.Clear()
        End If
    End Sub
#End Region
#Region "(popUpMenuChara文字履歴)"
    ''' <summary>
    ''' Removes the selected text from the history and saves at once through
    ''' GetSaveCharactoer(eSave), so the stored history matches the list.
    ''' </summary>
    Private Sub objPopUpMenuCharaDel1_Click(eventSender As Object, eventArgs As EventArgs) Handles objPopUpMenuCharaDel1.Click
        If lstCharactoer.Items.Count = 0 Then Exit Sub
        lstCharactoer.Items.Remove(lstCharactoer.Text)
        '保存処理
        GetSaveCharactoer(eGetSave.eSave)
    End Sub
    Private Sub objPopUpMenuCharaDelAll_Click(eventSender As Object, eventArgs As EventArgs) Handles objPopUpMenuCharaDelAll.Click
        Dim strMsg As String = "文字履歴を全て削除します."
        Dim msResult As MsgBoxResult
        msResult = MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
        If msResult = MsgBoxResult.Yes Then
            lstCharactoer.Items.Clear()
            '保存処理
            GetSaveCharactoer(eGetSave.eSave)
        End If
    End Sub
#End Region
#End Region
    ''' <summary>
    ''' Full-screen mode: stretches the image with scrolling off and hides the zoom controls; the
    ''' brightness slider and its save button are shown exactly when the track bar is hidden.
    ''' </summary>
    Private Sub rdoFullScreen_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles rdoFullScreen.CheckedChanged
        ' mbolEvents lets code change the radio buttons without this handler rebuilding the view.
        If mbolEvents Then Exit Sub
        If Not mbolShown Then Exit Sub
        objPic.SizeMode = PictureBoxSizeMode.StretchImage
        objPanel.AutoScroll = False
        objTrackBar.Visible = False
        txtZoom.Visible = False
        cmdZoom100.Visible = False
        'ブライトネス調整
        objBrightness.Visible = Not objTrackBar.Visible
        cmdSaveBritness.Visible = objBrightness.Visible
        ' DoEvents lets the control changes take effect before FormResize lays out the picture,
        ' and the image is then redrawn if a file is set.
        System.Windows.Forms.Application.DoEvents()
        FormResize()
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        JPGView(txtFileJPG.Text, True)
    End Sub
    ''' <summary>
    ''' Original-size mode is the mirror of full-screen: scrolling and zoom controls on, brightness
    ''' controls off.
    ''' </summary>
    Private Sub rdoOrg_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles rdoOrg.CheckedChanged
        If mbolEvents Then Exit Sub
        If Not mbolShown Then Exit Sub
        objPic.SizeMode = PictureBoxSizeMode.StretchImage
        objPanel.AutoScroll = True
        objTrackBar.Visible = True
        txtZoom.Visible = True
        cmdZoom100.Visible = True
        'ブライトネス調整
        objBrightness.Visible = Not objTrackBar.Visible
        cmdSaveBritness.Visible = objBrightness.Visible
        System.Windows.Forms.Application.DoEvents()
        FormResize()
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        JPGView(txtFileJPG.Text, True)
    End Sub
    ''' <summary>
    ''' Redraws at the new track-bar value, then shows that value in txtZoom, for example 150 as
    ''' "150%".
    ''' </summary>
    Private Sub ObjTrackBar_Scroll(eventSender As Object, eventArgs As EventArgs) Handles objTrackBar.Scroll
        If txtFileJPG.Text.Length <> 0 Then
            JPGView(txtFileJPG.Text, True)
        End If
        txtZoom.Text = objTrackBar.Value & "%"
    End Sub
    ''' <summary>
    ''' Reloads the current file from disk into objPicTemp and shows a brightness-adjusted copy in
    ''' objPic, so each change starts from the unaltered file rather than stacking adjustments.
    ''' </summary>
    Private Sub objBrightness_ValueChanged(eventSender As Object, eventArgs As EventArgs) Handles objBrightness.ValueChanged
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        Dim strMsg As String = ""
        Dim fs As System.IO.FileStream = Nothing
        Try
            ' The slider value is rounded to a multiple of 10 by Brightness10, so for example 14
            ' and 11 give the same result of 10.
            Dim intBrightness10 As Integer = Brightness10(objBrightness.Value)
            ' The pictures replaced below are released once their successors are shown.
            Dim imgTemp As Image = objPicTemp.Image
            Dim imgPic As Image = objPic.Image
            '
            fs = New System.IO.FileStream(txtFileJPG.Text, IO.FileMode.Open, IO.FileAccess.Read)
            CalcPicWH(objPicTemp, False, mbolJpgTate)
            objPicTemp.Image = Image.FromStream(fs)
            fs.Close()
            objPic.Image = pJPGBrightness(objPicTemp.Image, intBrightness10)
            ' The old images are disposed only after both picture boxes hold new ones, so neither
            ' control is left showing a disposed image.
            If imgTemp IsNot Nothing Then imgTemp.Dispose()
            If imgPic IsNot Nothing Then imgPic.Dispose()
        Catch ex As Exception
            strMsg = "objBrightness.でエラーがありました."
            strMsg += ControlChars.CrLf & " " & ex.Message
            strMsg += vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Closes the stream again if an exception skipped the Close inside the Try.
            If fs IsNot Nothing Then fs.Close()
        End Try
        '
    End Sub
    ''' <summary>
    ''' Toggles the rename panel; with no current file it is always hidden, and on opening it is
    ''' filled with the file name, the name without extension and the extension.
    ''' </summary>
    Private Sub ObjMenuChangeFileNm_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuChangeFileNm.Click
        If txtFileJPG.Text.Length = 0 Then
            PanChangeFileName.Visible = False
            Exit Sub
        End If
        PanChangeFileName.Visible = Not PanChangeFileName.Visible
        If PanChangeFileName.Visible = True Then
            txtFileFrom.Text = pGetFilePathName2FileNameNet(txtFileJPG.Text)
            txtFileTo.Text = pGetFileName2NoExtendNet(txtFileFrom.Text)
            txtFileToExtend.Text = pGetFileName2ExtendNameNet(txtFileJPG.Text)
            txtFileTo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Converts the current file with SaveJPGChange("conv", True), then reloads the file list with
    ''' both png and jpg so the converted file appears.
    ''' </summary>
    Private Sub ObjMenuConvPngToJpg_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuConvPngToJpg.Click
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        '
        pShowMessageLabel(Me, lblMessage, True, "変換中です...", 3)
        SaveJPGChange("conv", True)
        pShowMessageLabel(Me, lblMessage, True, "ファイルリスト更新中です...", 3)
        SetFolderToFileList(txtFolder.Text, "png,jpg")
        pShowMessageLabel(Me, lblMessage, False, "ファイルリスト更新中です...", 3)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Converts the folder's PNG files after a Yes/No confirmation, showing the stop button while
    ''' ConvertPNGtoJPG runs.
    ''' </summary>
    Private Sub objMenuConvPngToJpgAll_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuConvPngToJpgAll.Click
        If txtFileJPG.Text.Length = 0 Then
            PanChangeFileName.Visible = False
            Exit Sub
        End If
        '
        Dim strMsg As String = "pngファイルをjpgに一括変換します." & vbCrLf & "もとのファイルは残ります."
        Dim msResult As MsgBoxResult = MsgBoxResult.No
        ' MessageBox.Show returns a DialogResult; DialogResult.No and MsgBoxResult.No share the
        ' value 7, so the comparison with MsgBoxResult.No holds.
        msResult = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msResult = MsgBoxResult.No Then Exit Sub
        '
        mbolStop = False
        pShowMessageLabel(Me, lblMessage, True, "一括変換中です...", 3)
        pEnabledCommandBoutton(Me, False, False, True)
        cmdStop.Visible = True
        cmdStop.Enabled = True
        ' DoEvents repaints the label and the stop button before the long conversion starts.
        System.Windows.Forms.Application.DoEvents()
        '
        ConvertPNGtoJPG(txtFolder.Text)
        pShowMessageLabel(Me, lblMessage, True, "ファイルリスト更新中です...", 3)
        SetFolderToFileList(txtFolder.Text, "png,jpg")
        pShowMessageLabel(Me, lblMessage, False, "一括変換中です...", 3)
        pEnabledCommandBoutton(Me, True, False, True)
        mbolStop = False
        cmdStop.Visible = False
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Stores the listed file name and the current folder separated by a tab, the format that
    ''' LstBookMark_SelectedIndexChanged splits.
    ''' </summary>
    Private Sub objMenuBookMarkAdd_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuBookMarkAdd.Click
        '
        Dim strAdd As String
        strAdd = lstFileJPG.Text & ControlChars.Tab & txtFolder.Text
        pAddListBoxItem(strAdd, LstBookMark, True, False, True, False, False, False, True)
    End Sub
    ''' <summary>
    ''' Clearing the selection means that choosing any entry, even the one picked last time, raises
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub objMenuBookMarkOpen_Click(eventSender As Object, eventArgs As EventArgs) Handles objMenuBookMarkOpen.Click
        PanBookMark.Visible = True
        LstBookMark.Focus()
        LstBookMark.SelectedIndex = -1
    End Sub
    Private Sub CmdCloseChange_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCloseChange.Click
        PanChangeFileName.Visible = False
    End Sub

    Private Sub CmdClosePut_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClosePut.Click
        PanPut.Visible = False
    End Sub

    ''' <summary>
    ''' Renames the current file inside txtFolder to txtFileTo plus "." plus txtFileToExtend.
    ''' </summary>
    Private Sub CmdChangeFileName_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdChangeFileName.Click
        Dim strFolder As String = txtFolder.Text
        Dim strCandidateTo As String = txtFileTo.Text
        Dim strNewFileName As String = txtFileTo.Text & "." & txtFileToExtend.Text
        Dim strNewFilePathName As String = pAdd_PathFileNet(strFolder, strNewFileName)
        '
        Dim strMsg As String = ""
        Dim msResult As MsgBoxResult = MsgBoxResult.No
        Dim idxCurr As Integer = -1
        '
        If txtFileFrom.Text.Length = 0 Then Exit Sub
        ' The comparison ignores case, so a rename that changes only letter case is refused as
        ' unchanged.
        If txtFileFrom.Text.ToLower = strNewFileName.ToLower Then
            strMsg = "ファイル名は変更されていません."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '
        If pChk_File(strNewFilePathName) = eRetCode.ok Then
            strMsg = "変更後のファイル名は既に存在しています."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '
        If chkRenameMsg.Checked Then
            msResult = MsgBoxResult.Yes
        Else
            strMsg = "ファイル名を変更します."
            strMsg += vbCrLf & "よろしいですか?"
            msResult = MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If
        If msResult = MsgBoxResult.No Then Exit Sub
        '
        pShowMessageLabel(Me, lblMessage, True, "ファイル名の変更中", 3)

        ' The list is rebuilt only when pFileRename does not return failed; on failure the form
        ' keeps the old path.
        pRetVal = pFileRename(txtFileJPG.Text, strNewFilePathName, True)
        If pRetVal <> eRetCode.failed Then
            pShowMessageLabel(Me, lblMessage, True, "ファイルリストの読み込み中", 3)
            '
            Dim strCurrFileName As String = pGetFilePathName2FileNameNet(txtFileFrom.Text)
            txtFileTo.Text = pGetFileName2NoExtendNet(strCurrFileName)
            txtFileFrom.Text = pGetFilePathName2FileNameNet(strNewFilePathName)
            txtFileJPG.Text = strNewFilePathName
            lstFileJPG.Items.Clear()
            '同一フォルダ内のファイルを全てリストアップ
            idxCurr = SetFolderToFileList(strFolder, txtFileToExtend.Text)
            If idxCurr <> -1 Then
                mbolEvents = True
                lstFileJPG.SelectedIndex = idxCurr
                mbolEvents = False
            End If
            '
            txtFileFrom.Focus()
        End If
        pShowMessageLabel(Me, lblMessage, False, "ファイルリストの読み込み中", 3)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Setting TrackBar.Value in code does not raise Scroll, so the handler is called directly to
    ''' redraw at 100%.
    ''' </summary>
    Private Sub CmdZoom100_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdZoom100.Click
        objTrackBar.Value = 100
        ObjTrackBar_Scroll(eventSender, eventArgs)
    End Sub
    ''' <summary>
    ''' Clicks act only in full-screen mode; a click during a slideshow just stops it, and with box
    ''' mode on the click is left to the mouse-down, move and up handlers.
    ''' </summary>
    Private Sub objPic_Click(eventSender As Object, eventArgs As MouseEventArgs) Handles objPic.Click
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        If rdoOrg.Checked Then
            MessageBox.Show(Me, "[Full Screen]モードのみ有効", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If chkSlideShow.Checked Then
            chkSlideShow.Checked = False
            Exit Sub
        End If
        '
        Dim strMsgPos As String = ""
        Dim numFileWid As Integer = pIn2Number(txtJPGWidth.Text)
        Dim numFileHei As Integer = pIn2Number(txtJPGHeight.Text)
        ' Ratios of the displayed size to the file size; with a picture of 800x600 and a file of
        ' 1600x1000 these are 0.5 and 0.6, and the smaller one, 0.5, is kept.
        Dim sngScaleW As Single = objPic.Width / numFileWid
        Dim sngScaleH As Single = objPic.Height / numFileHei
        Dim sngScale As Single = 0!      '選択したファイルの縮小率
        '
        If ChkStartBox.Checked = True Then
            Exit Sub
        End If
        '
        If ChkString.Checked Then
            lblSetCharacter.Visible = True
            lblSetCharacter.Left = eventArgs.X
            lblSetCharacter.Top = eventArgs.Y
            '
            If txtCharacter.Text.Length = 0 Then
                lblSetCharacter.Text = "Set Character"
            Else
                lblSetCharacter.Text = txtCharacter.Text
            End If
            '
            If sngScaleW < sngScaleH Then
                sngScale = sngScaleW
            Else
                sngScale = sngScaleH
            End If
            '
            strMsgPos = "Pos   x,y=" & eventArgs.X & "," & eventArgs.Y
            strMsgPos &= vbCrLf & "File  w,h=" & numFileWid.ToString & "," & numFileHei.ToString
            strMsgPos &= vbCrLf & "Pic   w,h=" & objPic.Width.ToString & "," & objPic.Height.ToString
            strMsgPos &= vbCrLf & "Scale w,h=" & sngScaleW.ToString("0.000") & "," & sngScaleH.ToString("0.000")
            txtX.Text = eventArgs.X.ToString
            txtY.Text = eventArgs.Y.ToString
            strMsgPos = "w,h =(" & lblSetCharacter.Width.ToString & " , " & lblSetCharacter.Height.ToString & ")"
            '
            Exit Sub
        End If
        '
        Exit Sub
    End Sub
    ''' <summary>
    ''' Starts a box selection at the press point; it works only with a file loaded and ChkStartBox
    ''' checked.
    ''' </summary>
    Private Sub objPic_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles objPic.MouseDown
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        If ChkStartBox.Checked = False Then Exit Sub
        mbolBoxStart = True
        lblBox.Visible = True
        mXStart = eventArgs.X
        mYStart = eventArgs.Y
        lblMessageStatus.Text = eventArgs.X.ToString & "," & eventArgs.Y.ToString & "-"
        lblBox.Left = mXStart
        lblBox.Top = mYStart
        Exit Sub
    End Sub
    ''' <summary>
    ''' Stretches lblBox from the start point to the cursor, for example a start of 10,20 and a
    ''' cursor at 110,70 give a box of 100x50 and the status "10,20-110,70".
    ''' </summary>
    Private Sub objPic_MouseMove(eventSender As Object, eventArgs As MouseEventArgs) Handles objPic.MouseMove
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        If ChkStartBox.Checked = False Then Exit Sub
        If Not mbolBoxStart Then Exit Sub
        mXEnd = eventArgs.X
        mYEnd = eventArgs.Y
        lblBox.Width = mXEnd - mXStart
        lblBox.Height = mYEnd - mYStart
        lblMessageStatus.Text = mXStart.ToString & "," & mYStart.ToString & "-" & mXEnd.ToString & "," & mYEnd.ToString
        Exit Sub
    End Sub
    ''' <summary>
    ''' Records the end point and ends the drag, so later moves no longer resize the box until the
    ''' next press.
    ''' </summary>
    Private Sub objPic_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles objPic.MouseUp
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        If ChkStartBox.Checked = False Then Exit Sub
        mXEnd = eventArgs.X
        mYEnd = eventArgs.Y
        lblMessageStatus.Text = mXStart.ToString & "," & mYStart.ToString & "-" & mXEnd.ToString & "," & mYEnd.ToString
        mbolBoxStart = False
        Exit Sub
    End Sub
    ''' <summary>
    ''' Slideshow step: once mNextTime has passed, the next list entry is selected, wrapping from
    ''' the last back to index 0; with nothing selected, -1 + 1 also gives 0.
    ''' </summary>
    Private Sub objTimer_Tick(eventSender As Object, eventArgs As EventArgs) Handles objTimer.Tick
        If lstFileJPG.Items.Count = 0 Then Exit Sub
        If mNextTime < Now Then
            ' The timer stays stopped while the selection changes and restarts only if
            ' chkSlideShow is still checked afterwards, so unchecking it ends the show.
            objTimer.Stop()
            If lstFileJPG.SelectedIndex = lstFileJPG.Items.Count - 1 Then
                lstFileJPG.SelectedIndex = 0
            Else
                lstFileJPG.SelectedIndex += 1
            End If
            ' The next change is due mintNextInterval seconds from now.
            mNextTime = DateAdd(DateInterval.Second, mintNextInterval, Now)
            System.Windows.Forms.Application.DoEvents()
            'スライドショー継続の場合
            If chkSlideShow.Checked = False Then Exit Sub
            objTimer.Start()
            Exit Sub
        End If
    End Sub
#End Region
#Region "(D&Dイベント)"
    ''' <summary>
    ''' Accepts one dropped jpg, png or bmp file; several files, a folder or another extension show
    ''' a message and leave the view as it was.
    ''' </summary>
    Private Sub frmJPGViewer_DragDrop(eventSender As Object, eventArgs As DragEventArgs) Handles Me.DragDrop
        Dim strFiles() As String = CType(eventArgs.Data.GetData(DataFormats.FileDrop), String())
        Dim intFileAttr As IO.FileAttributes = System.IO.File.GetAttributes("C:\")   '初期化値
        Dim strMsg As String = "ファイルは追加できません."
        Dim intChk As Integer = 0
        Dim strFileName As String = ""
        ' Holds the current file path in lower case, so dropping the file already shown does
        ' nothing.
        Dim strFolderCurr As String = pIn2String(txtFileJPG.Text, False, "", False).ToLower
        '
        Application.DoEvents()
        '初期化処理
        'slideshow止める
        If chkSlideShow.Checked Then
            ' A running slideshow is stopped before the drop is handled.
            chkSlideShow.Checked = False
        End If
        If strFiles.Length > 1 Then
            strMsg = "複数ファイルは処理できません."
            GoTo CheckResult
        End If
        'PNG->JPG変換ボタン
        objMenuConvPngToJpg.Enabled = False
        objMenuConvPngToJpgAll.Enabled = False
        '
        intFileAttr = System.IO.File.GetAttributes(strFiles(0))
        If (intFileAttr And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
            strMsg = "フォルダは処理できません."
            GoTo CheckResult
        End If
        strFileName = pGetFileName2ExtendNameNet(strFiles(0))
        ' The extension is compared without its dot and in lower case, so ".JPG" passes while
        ' ".jpeg" is rejected.
        Select Case strFileName.ToLower
            Case "jpg"
                '正常
                intChk = 1
            Case "png", "bmp"
                intChk = 1
                'PNG->JPG変換ボタン
                objMenuConvPngToJpg.Enabled = True
                objMenuConvPngToJpgAll.Enabled = True
            Case Else
                strMsg = "JPGファイル以外は処理できません."
                GoTo CheckResult
        End Select
' Reached by falling through and by every GoTo. intChk is still 0 only on the error paths, which
' show strMsg.
CheckResult:
        If intChk = 0 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf strFolderCurr <> strFiles(0).ToLower Then
            'ファイルリスト初期化
            mbolEvents = True
            lstFileJPG.Items.Clear()
            'JPGファイルパス設定
            txtFileJPG.Text = strFiles(0)
            txtFolder.Text = pGetFilePathName2PathNameNet(txtFileJPG.Text)
            'PictureBox(objPic)にJPG表示
            If Not lstFileJPG.Visible Then    'ファイルリストが表示されていない場合
                JPGView(txtFileJPG.Text, True)
            Else
                'フォルダ内移動フラグ
                JPGNextPrev(enumNextPrev.eCurr)
            End If
            mbolEvents = False
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Offers a copy effect only when the data holds dropped files; otherwise Effect is left
    ''' unchanged.
    ''' </summary>
    Private Sub frmJPGViewer_DragEnter(eventSender As Object, eventArgs As DragEventArgs) Handles Me.DragEnter
        '拡張出来ないファイルの時、動作しないようにする
        If eventArgs.Data.GetDataPresent(DataFormats.FileDrop) Then
            'コピーなどの場合
            eventArgs.Effect = DragDropEffects.Copy
        Else
            'コピーなどではない場合
            Exit Sub
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Rounds a brightness value to the nearest multiple of 10, with halves moving away from zero:
    ''' 14 gives 10, 15 gives 20, -14 gives -10 and -15 gives -20, because integer division
    ''' truncates toward zero after the ±5 shift.
    ''' </summary>
    Public Function Brightness10(ByVal intBrightness As Integer) As Integer
        Dim intRetVal As Integer = 0
        If intBrightness = 0 Then
            intRetVal = 0
        Else
            If intBrightness > 0 Then
                intRetVal = ((intBrightness + 5) \ 10) * 10
            Else
                intRetVal = ((intBrightness - 5) \ 10) * 10
            End If
        End If
        Return intRetVal
    End Function
    ''' <summary>
    ''' Accepts 1 to 30; 0 or 31, for example, shows the range message, moves focus to txtSpaceNum
    ''' and returns failed.
    ''' </summary>
    Private Function ChkSpaceNum(ByVal intNum As Integer) As eRetCode
        Dim resInf As eRetCode = eRetCode.ok
        Dim strMsg As String = ""
        Try
            If intNum <= 0 Then
                strMsg = "1%～30%で値を設定してください."
            ElseIf intNum > 30 Then
                strMsg = "1%～30%で値を設定してください."
            End If
        Catch ex As Exception
        End Try
        '
        If strMsg.Length <> 0 Then
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            resInf = eRetCode.failed
            '
            txtSpaceNum.Focus()
        End If
        Return resInf
    End Function

    ''' <summary>
    ''' Fills the font list with the installed font family names, skipping empty ones, and sets the
    ''' default font, the sizes and the line widths.
    ''' </summary>
    Private Sub SetComboBox()
        '　インスタンスを宣言する
        Dim myFonts As New Drawing.Text.InstalledFontCollection
        'インストールされているフォントをすべて取得する
        Dim FF As Drawing.FontFamily() = myFonts.Families
        '
        Dim strFontName As String = ""
        'フォント名一覧を取得する
        For Each fnt As Drawing.FontFamily In FF
            strFontName = fnt.Name
            If strFontName.Length = 0 Then
                Continue For
            Else
                cmbFontName.Items.Add(strFontName)
            End If
        Next
        'フォント初期値
        cmbFontName.Text = mFONT_DEFAULT
        'サイズ
        Dim i As Integer = 10
        ' Adds sizes from 10 upward in steps of 3, ending at 49 because the next value, 52,
        ' reaches 51 and stops the loop; that makes 14 entries.
        Do
            cmbFontSize.Items.Add(i.ToString)
            i += 3
            If i >= 51 Then Exit Do
        Loop
        cmbFontSize.Text = "10"
        '線幅
        For i = 1 To 5
            cmbLineWidth.Items.Add(i.ToString)
        Next
    End Sub
End Class
