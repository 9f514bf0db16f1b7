' Runs the viewer form's startup and shutdown and handles its buttons, check boxes, file list and
' colour labels, handing the real work to JPGView, JPGNextPrev, FormResize, FormResizeCalc,
' DrawCharacter, DrawBoxLine, DrawBoxSpace, SaveJPGChange and ResizeJPGFile. The current image
' path is held in txtFileJPG and its folder in txtFolder, so most handlers return at once when
' txtFileJPG is empty. mbolEvents is a guard shared by the list toggle, the list's selection
' handler and the map check box, so that selection changes made by code do not reload the image.
' Settings, bookmarks and the registered-text list are read in Load and Shown and written back in
' FormClosed. Each stamped text or box adds to mIntCountChar, and saving those edits is refused
' while it is zero.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports ixlaVel.basComm
Imports ixlaVel.basCommForm
Imports ixlaVel.basFile
Imports ixlaVel.basZip
Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the first Shown event only. Resize and font-name changes are ignored until it is set,
    ''' so layout code does not run on a form that is not ready.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Re-entry guard. While it is True, LstFileJPG_SelectedIndexChanged returns without loading,
    ''' and CmdJPGList_Click and ChkMap_CheckedChanged ignore nested calls. Each handler that sets
    ''' it clears it again at its end.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' Set True by CmdStop_Click as a stop request.
    ''' </summary>
    Private mbolStop As Boolean = False
    ''' <summary>
    ''' Set True in the Shown handler when the current user name matches a fixed value.
    ''' </summary>
    Private mbolDebugMode As Boolean = False
    ''' <summary>
    ''' Counts text stamps (CmdSet_Click) and boxes (CmdSetBox_Click). CmdSave_Click refuses to save
    ''' while it is 0.
    ''' </summary>
    Private mIntCountChar As Integer = 0
    ''' <summary>
    ''' Re-entry guard for chkSlideShow_CheckedChanged.
    ''' </summary>
    Private mbolSlideShow As Boolean = False
    Private mstrIdo As String = ""
    Private mstrKeido As String = ""
    ''' <summary>
    ''' Both Map fields are emptied each time the map window is opened in ChkMap_CheckedChanged.
    ''' </summary>
    Private mstrIdoMap As String = ""
    Private mstrKeidoMap As String = ""
    Private mbolJpgTate As Boolean = False
    Private mbolBoxStart As Boolean = False
    Private mXStart As Integer = 0
    Private mYStart As Integer = 0
    Private mXEnd As Integer = 0
    Private mYEnd As Integer = 0
    ''' <summary>
    ''' One window is created with the form. ChkMap_CheckedChanged replaces it with a new one each
    ''' time the box is checked, and closes and disposes it when the box is unchecked.
    ''' </summary>
    Private objFMap As New frmWeb
    Private mNextTime As Date = Now     '次回スライドショー時間
    ''' <summary>
    ''' Slide-show interval in seconds, set when the show starts: 0 becomes 3 and anything above 9
    ''' becomes 9, so an entry of 15 gives 9.
    ''' </summary>
    Private mintNextInterval As Integer = 5

    ''' <summary>
    ''' Field initializers, including the objFMap window, run before InitializeComponent builds the
    ''' designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Saves the window layout, then the form settings, then the bookmarks, and then ends the whole
    ''' application, so closing this form quits the program. Any exception from Application.Exit is
    ''' discarded.
    ''' </summary>
    Private Sub frmJPGViewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False)
        GetSaveFormSetting(eGetSave.eSave)
        GetSaveBookMark(eGetSave.eSave)
        Try
            Application.Exit()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Restores saved settings, bookmarks and registered text, then puts the controls in their
    ''' start state: panels hidden, PNG conversion menus disabled and the slide-show timer stopped.
    ''' </summary>
    Private Sub FrmJPGViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pGetSaveFormSetting(eGetSave.eGet, Me, True, False, True, False, False, False, False)
        GetSaveBookMark(eGetSave.eGet)
        GetSaveCharactoer(eGetSave.eGet)
        ' The version returned by pGetAppVersion is appended to the designer title on each load.
        Me.Text = Me.Text & " ver:" & pGetAppVersion(True)
        Me.AllowDrop = True
        txtFolder.Visible = False
        txtFileJPG.ReadOnly = True
        lblMessage.Visible = False
        PanPut.Visible = False
        lstFileJPG.BackColor = cmdJPGList.BackColor
        ' With owner draw, LstFile_DrawItem paints every row of the file list.
        lstFileJPG.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        lblMessageStatus.Text = ""
        txtScale.Text = ""
        objPic.Left = 0
        objPic.Top = 0
        txtJPGHeight.Visible = False
        txtJPGWidth.Visible = False
        Me.lblSetCharacter.Visible = False
        lblBox.Visible = False
        ' Parenting both labels to objPic places their coordinates relative to the picture and
        ' draws them on top of it. CmdSet_Click and CmdSetBox_Click rely on this through their
        ' Left checks.
        Me.lblSetCharacter.Parent = objPic
        lblBox.Parent = objPic
        objBrightness.Left = txtZoom.Left
        objBrightness.Value = 0
        cmdSaveBritness.Left = cmdMax.Left
        cmdSaveBritness.Top = cmdZip.Top
        objPicTemp.Visible = False
        PanChangeFileName.Visible = False
        PanBookMark.Visible = False
        objMenuConvPngToJpg.Enabled = False
        objMenuConvPngToJpgAll.Enabled = False
        objProgressBar.Visible = False
        cmdStop.Visible = False
        lblInfo.Visible = False
        lblEditSave.Visible = False

        ' The registered-text list drops down just below the edit panel, lined up with
        ' txtCharacter and three times its height.
        lstCharactoer.Visible = False
        lstCharactoer.Left = objPanEditString.Left + txtCharacter.Left
        lstCharactoer.Width = txtCharacter.Width
        lstCharactoer.Height = txtCharacter.Height * 3
        lstCharactoer.Top = objPanEditString.Top + objPanEditString.Height
        lblInfo.Width = cmdGoogleMap.Width
        lblMessageAddress.Visible = False
        mbolJpgTate = False
        objTimer.Stop()

    End Sub

    ''' <summary>
    ''' One-time start-up, guarded by mbolShown. DoEvents lets the form paint before the first
    ''' layout. A busy label is shown while the combo boxes and saved settings load, and a file
    ''' passed on the command line is opened.
    ''' </summary>
    Private Sub frmJPGViewer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not mbolShown Then
            mbolShown = True
            Me.Focus()
            Application.DoEvents()
            FormResize()

            pShowMessageLabel(Me, lblMessage, True, "準備中...", 3)
            SetComboBox()
            GetSaveFormSetting(eGetSave.eGet)
            '----@@@ｼｮｯﾄｶｯﾄ 2022/3/5 
            Dim strArgs() As String

            Dim strFileJPG As String
            Dim strRet As String = ""
            Dim strExt As String = ""

            ' Element 0 is the program path, so a length of 2 means exactly one extra argument,
            ' taken as the file to open. Any other count opens nothing.
            strArgs = Environment.GetCommandLineArgs()
            If strArgs.Length = 2 Then

                strFileJPG = strArgs(1)

                strExt = pGetFileName2ExtendNameNet(strFileJPG)
                ' The extension is compared in lower case, so "Photo.PNG" gives "png": it is
                ' opened and also turns on the two PNG-to-JPG menu items.
                Select Case strExt.ToLower
                    Case "jpg", "png", "bmp"
                        txtFileJPG.Text = strArgs(1)
                        ' With the file list hidden the file is shown directly. Otherwise
                        ' JPGNextPrev(eCurr) is used, the same call that fills the list in
                        ' objPicRefrashFileList_Click.
                        If Not lstFileJPG.Visible Then
                            'ファイルリスト表示されていない時
                            JPGView(txtFileJPG.Text, True)
                        Else
                            JPGNextPrev(enumNextPrev.eCurr)
                        End If
                        If strExt.ToLower = "png" Then
                            'Pngの時 @@@2022-0623
                            objMenuConvPngToJpg.Enabled = True
                            objMenuConvPngToJpgAll.Enabled = True
                        End If
                    Case Else
                        strRet = "JPGファイル以外は処理できません."
                        MessageBox.Show(Me, strRet, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Select
            End If
            '----ここまで
            If pGetUserName().ToLower = "sampleuser" Then mbolDebugMode = True
            ' Layout runs a second time because a command-line image may have been loaded since
            ' the first FormResize.
            FormResize()
            pShowMessageLabel(Me, lblMessage, False, "準備中...", 3)
        End If
    End Sub
    ''' <summary>
    ''' Resizes that happen before the first Shown are skipped. Shown itself calls FormResize once
    ''' ready.
    ''' </summary>
    Private Sub frmJPGViewer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not mbolShown Then Exit Sub
        FormResize()
    End Sub


    Private Sub CmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        '次へ
        JPGNextPrev(enumNextPrev.eNext)
    End Sub

    Private Sub CmdPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        '前へ
        JPGNextPrev(enumNextPrev.ePrev)
    End Sub

    ''' <summary>
    ''' The three extra Prev buttons share the main Prev action.
    ''' </summary>
    Private Sub CmdPrev1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev1.Click, cmdPrev2.Click, cmdPrev3.Click
        Call CmdPrev_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The three extra Next buttons share the main Next action.
    ''' </summary>
    Private Sub CmdNext1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext1.Click, cmdNext2.Click, cmdNext3.Click
        Call CmdNext_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The path is wrapped in quotes so that spaces survive as one argument. Paint is started from
    ''' a fixed system path without waiting for it to exit.
    ''' </summary>
    Private Sub CmdPaint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaint.Click
        Dim strFilePath As String
        Dim strText As String
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        strFilePath = """" & txtFileJPG.Text.Trim & """"
        strText = "C:\windows\system32\mspaint.exe " & strFilePath
        Shell(strText, AppWinStyle.NormalFocus, False)
    End Sub

    ''' <summary>
    ''' Reloads the current file from disk. The scale text is read before JPGView and written back
    ''' afterwards, so the value shown survives the reload. Hiding lblEditSave clears the
    ''' unsaved-edit marker, because the reload drops the drawn marks from the screen.
    ''' </summary>
    Private Sub objPicRefrashJPG_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objPicRefrashJPG.Click
        Dim strScale As String
        If txtFileJPG.Text.Length <> 0 Then
            strScale = txtScale.Text.Trim
            JPGView(txtFileJPG.Text, True)
            txtScale.Text = strScale
        End If
        lblEditSave.Visible = False
    End Sub

    Private Sub objPicRefrashJPG2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objPicRefrashJPG2.Click
        Call objPicRefrashJPG_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' The list is emptied before JPGNextPrev(eCurr) runs. CmdJPGList_Click calls this when the
    ''' list is empty, and CmdSave_Click does the same clear-then-eCurr pair after saving.
    ''' </summary>
    Private Sub objPicRefrashFileList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles objPicRefrashFileList.Click
        If txtFileJPG.Text.Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFileJPG.Focus()
            Return
        End If

        lstFileJPG.Items.Clear()
        JPGNextPrev(enumNextPrev.eCurr)
        lstFileJPG.Focus()

    End Sub

    Private Sub Cmd15_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd15.Click
        FormResizeCalc(1.2)
    End Sub

    Private Sub cmdMax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMax.Click
        ' Unlike the 1.2 and 0.7 buttons, this passes the value -99. cmd05_Click likewise passes
        ' -1 rather than a factor.
        FormResizeCalc(-99)
    End Sub

    Private Sub cmd07_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd07.Click
        FormResizeCalc(0.7)
    End Sub

    Private Sub cmd05_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd05.Click
        FormResizeCalc(-1)
    End Sub

    ''' <summary>
    ''' Toggles the file list together with its count label and refresh icon, then lays the form out
    ''' again. When the list opens with a file set, an empty list is filled first. In text-edit mode
    ''' JPGNextPrev(eCurr) runs; otherwise the list's current selection is loaded. Closing the list
    ''' outside text-edit mode also reloads the selection.
    ''' </summary>
    Private Sub CmdJPGList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdJPGList.Click
        If mbolEvents Then Exit Sub
        mbolEvents = True
        lstFileJPG.Visible = Not lstFileJPG.Visible
        lblNum.Visible = lstFileJPG.Visible
        objPicRefrashFileList.Visible = lstFileJPG.Visible
        Application.DoEvents()
        frmJPGViewer_Resize(eventSender, eventArgs)
        If lstFileJPG.Visible Then
            ' The empty branch: with no file there is nothing to list or load.
            If txtFileJPG.Text.Length = 0 Then
            Else
                If lstFileJPG.Items.Count = 0 Then
                    objPicRefrashFileList_Click(eventSender, eventArgs)
                End If
                If ChkString.Checked Then
                    JPGNextPrev(enumNextPrev.eCurr)
                    lstFileJPG.Focus()
                Else
                    ' The guard is lifted first: the list's handler ignores calls while it is set.
                    mbolEvents = False
                    Call LstFileJPG_SelectedIndexChanged(eventSender, eventArgs)
                End If
            End If
        Else
            If ChkString.Checked Then
            Else
                mbolEvents = False
                Call LstFileJPG_SelectedIndexChanged(eventSender, eventArgs)
            End If
        End If
        ' Redraw is switched back on for objPanel on every path through the toggle.
        pControlRedrawOn(objPanel)
        mbolEvents = False
    End Sub

    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHelp.Click
        Call System.Diagnostics.Process.Start("http://help.example/files/JPGVIEWER.pdf")
    End Sub

    ''' <summary>
    ''' The bitmap is read from the file path, not from objPic, so what is placed on the clipboard
    ''' is the file as saved on disk. It is disposed on both the success and the error path.
    ''' </summary>
    Private Sub cmdClipbordFull_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClipbordFull.Click
        Dim objImg2 As Bitmap = Nothing
        Dim strFileJPG As String
        Dim strErr As String
        Try
            strFileJPG = txtFileJPG.Text
            If strFileJPG.Length = 0 Then Exit Sub
            objImg2 = New Bitmap(strFileJPG)
            ' A copy goes on the clipboard: Mono's clipboard holds the image itself until it is pasted.
            Clipboard.SetImage(New Bitmap(objImg2))
            objImg2.Dispose()
        Catch ex As Exception
            strErr = "ClipBordへの貼り付けに失敗しました." & vbCrLf & " " & ex.Message & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If objImg2 IsNot Nothing Then objImg2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Compresses the current file into a zip of the same base name in the same folder, so
    ''' C:\a\b.jpg gives C:\a\b.zip. Command buttons are disabled and a busy label is shown while
    ''' pZip32J runs. The result code decides between the warning and the success message.
    ''' </summary>
    Private Sub CmdZip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZip.Click
        Dim strFileJPG As String
        Dim strZipFile As String
        Dim strArg As String
        Dim strRet As String = ""
        Dim strFolder As String = ""
        Try
            strFileJPG = txtFileJPG.Text
            If strFileJPG.Length <> 0 Then
                strFolder = pGetFilePathName2PathNameNet(strFileJPG)
                strFileJPG = pGetFileName2NoExtendNet(strFileJPG)
                strZipFile = pAdd_PathFileNet(strFolder, strFileJPG) & ".zip"
                strArg = "-j -g -q " & """" & strZipFile & """" & " " & """" & txtFileJPG.Text & """"
                pShowMessageLabel(Me, lblMessage, True, "ZIPファイル作成中です...", 3)
                pEnabledCommandBoutton(Me, False, False, True)
                pRetVal = pZip32J(0, strArg, strRet)
                If pRetVal = eRetCode.failed Then
                    MessageBox.Show(Me, strRet, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show(Me, "ZIP圧縮しました.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            strRet = "ZIPファイルの作成に失敗しました." & vbCrLf & " " & ex.Message & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strRet, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' Runs after success, after an exception and after an empty path alike, so the busy label
        ' always goes away and the buttons are always re-enabled.
        pShowMessageLabel(Me, lblMessage, False, "ZIPファイル作成中です...", 3)
        pEnabledCommandBoutton(Me, True, False, True)
    End Sub

    ''' <summary>
    ''' Shows or hides the text-edit panel and its highlight, then reloads the list's selected file.
    ''' That reload wipes any unsaved text drawn on screen.
    ''' </summary>
    Private Sub ChkString_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkString.CheckedChanged
        Dim strFile As String
        objPanEditString.Visible = ChkString.Checked
        If objPanEditString.Visible Then
            txtCharacter.Focus()
        Else
            lblSetCharacter.Visible = False
        End If
        FormResize()
        If ChkString.Checked Then
            ChkString.BackColor = System.Drawing.Color.LightGreen
        Else
            ChkString.BackColor = Me.BackColor
        End If

        ' The file name comes from the list selection, not from txtFileJPG. With nothing selected,
        ' no reload happens.
        strFile = pIn2String(lstFileJPG.Text, False, "", False)
        If strFile.Length = 0 Then
            Return
        End If
        pControlRedrawOff(objPic)
        PanChangeFileName.Visible = False
        txtFileJPG.Text = pAdd_PathFileNet(txtFolder.Text, strFile)
        JPGView(txtFileJPG.Text, True)
        pControlRedrawOn(objPic)
        objPic.Refresh()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The info label and the map button are always shown or hidden together.
    ''' </summary>
    Private Sub ChkInfo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkInfo.CheckedChanged
        lblInfo.Visible = ChkInfo.Checked
        cmdGoogleMap.Visible = lblInfo.Visible
        If ChkInfo.Checked Then
            ChkInfo.BackColor = System.Drawing.Color.LightGreen
        Else
            ChkInfo.BackColor = Me.BackColor
        End If
    End Sub
    ''' <summary>
    ''' Checking the box forces the info box on, which runs ChkInfo_CheckedChanged, and opens a new
    ''' map window. Its top is set so its centre lines up vertically with this form's centre, and it
    ''' is right-aligned to this form's right edge. For example, Top 100, Height 800 and a map
    ''' Height 400 give pintTop = 100 + 400 - 200 = 300.
    ''' </summary>
    Private Sub ChkMap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkMap.CheckedChanged
        If mbolEvents Then Exit Sub
        mbolEvents = True
        If ChkMap.Checked Then
            If Not ChkInfo.Checked Then ChkInfo.Checked = True
            mstrIdoMap = ""
            mstrKeidoMap = ""
            ChkMap.BackColor = System.Drawing.Color.LightGreen
            objFMap = New frmWeb
            objFMap.pintTop = CInt(Me.Top + Me.Height / 2 - objFMap.Height / 2)
            objFMap.pintLeft = Me.Left + Me.Width - objFMap.Width
            objFMap.Show()
        Else
            ChkMap.BackColor = Me.BackColor
            ' The closed window is disposed, so the next check always builds a fresh frmWeb.
            objFMap.Close()
            objFMap.Dispose()
        End If
        FormResize()
        mbolEvents = False
    End Sub

    ''' <summary>
    ''' Starting the show reads and clamps the interval, sets the first change time and starts
    ''' objTimer. Stopping it only stops the timer. txtInterval stays read-only while the show runs,
    ''' so the interval cannot change in the middle of it.
    ''' </summary>
    Private Sub chkSlideShow_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkSlideShow.CheckedChanged
        If mbolSlideShow Then Exit Sub
        mbolSlideShow = True
        Application.DoEvents()
        If chkSlideShow.Checked Then
            chkSlideShow.BackColor = System.Drawing.Color.LightGreen
            mintNextInterval = CInt(pIn2Number(txtInterval.Text))
            If mintNextInterval = 0 Then mintNextInterval = 3
            If mintNextInterval > 9 Then mintNextInterval = 9
            ' With an interval of 5 started at 10:00:00, the first change is due at 10:00:05.
            mNextTime = DateAdd(DateInterval.Second, mintNextInterval, Now)
            objTimer.Start()
        Else
            chkSlideShow.BackColor = Me.BackColor
            objTimer.Stop()
        End If
        txtInterval.ReadOnly = chkSlideShow.Checked
        mbolSlideShow = False
    End Sub

    ''' <summary>
    ''' The colour picked into the label's BackColor is copied to the preview label's text colour,
    ''' so the on-screen preview matches the colour that will be drawn.
    ''' </summary>
    Private Sub LblColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblColorFont.Click
        SetColorToLabel(lblColorFont)
        lblSetCharacter.ForeColor = lblColorFont.BackColor
    End Sub

    Private Sub LblColorSpace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblColorSpace.Click
        ' No copy is made here. The space colour is read from the label itself when it is used.
        SetColorToLabel(lblColorSpace)
    End Sub

    Private Sub LblColorBox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblColorBox.Click
        SetColorToLabel(lblColorBox)
    End Sub
    ''' <summary>
    ''' The outline colour is read from lblColorBox on each paint, so a new box colour shows at the
    ''' next repaint.
    ''' </summary>
    Private Sub lblBox_Paint(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles lblBox.Paint
        Dim objColor As System.Drawing.Color
        objColor = lblColorBox.BackColor
        ControlPaint.DrawBorder(eventArgs.Graphics, lblBox.DisplayRectangle, _
                objColor, ButtonBorderStyle.Solid)
    End Sub
    ''' <summary>
    ''' The checks run in order: a file is set, Full Screen mode is on, a position was clicked
    ''' (lblSetCharacter.Left is no longer mLEFT_DEFAULT) and the text is not blank. Each check that
    ''' fails shows a warning and stops.
    ''' </summary>
    Private Sub CmdSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSet.Click
        Dim strFileJPG As String
        Dim strCharacter As String
        Dim strErr As String = ""
        strFileJPG = txtFileJPG.Text
        strCharacter = pIn2String(txtCharacter.Text, False, "", False)
        If strFileJPG.Length = 0 Then
            Exit Sub
        End If
        If rdoFullScreen.Checked = False Then
            strErr = "[ Full Screen ]のみ埋め込みできます."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If lblSetCharacter.Left = mLEFT_DEFAULT Then
            strErr = "出力位置を、クリックで選択したください."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If strCharacter.Length = 0 Then
            strErr = "出力文字が未設定です."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCharacter.Focus()
            Exit Sub
        End If
        ' The count goes up before drawing, which makes the edit eligible for CmdSave_Click.
        mIntCountChar += 1
        Call DrawCharacter(strCharacter)
        ' When ChkSetCharList is on, the text is also added to the registered list and the list is
        ' saved at once.
        If ChkSetCharList.Checked Then
            pAddListBoxItem(strCharacter, lstCharactoer, True, False, True, False, False, False, True)
            GetSaveCharactoer(eGetSave.eSave)
        End If
        lblEditSave.Visible = True
    End Sub

    ''' <summary>
    ''' Adds 0.5 and formats to three decimals, so 1.2 becomes "1.700". A blank or zero scale is
    ''' left unchanged.
    ''' </summary>
    Private Sub CmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdUp.Click
        Dim sngScale As Single
        sngScale = pIn2Number(txtScale.Text)
        If sngScale = 0 Then Exit Sub
        txtScale.Text = (sngScale + 0.5).ToString("0.000")
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        Dim sngScale As Single
        sngScale = pIn2Number(txtScale.Text)
        If sngScale = 0 Then Exit Sub
        ' The floor is 0.5. From 0.8, 0.8 - 0.5 = 0.3 is below it, so 0.5 is written and the text
        ' reads "0.5". From 2, the text becomes "1.500".
        If sngScale - 0.5 < 0.5 Then
            txtScale.Text = 0.5
        Else
            txtScale.Text = (sngScale - 0.5).ToString("0.000")
        End If

    End Sub

    Private Sub CmdSaveBritness_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveBritness.Click
        Dim strFileJPG As String
        Dim strErr As String
        strFileJPG = txtFileJPG.Text
        strErr = ""
        If strFileJPG.Length = 0 Then Exit Sub
        If objBrightness.Value = 0 Then
            strErr = "明るさの調整がされていません."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The slider value is put into the change tag, so a value of 20 passes "Britness(20)" to
        ' SaveJPGChange.
        SaveJPGChange("Britness(" & objBrightness.Value.ToString & ")", True)
    End Sub

    ''' <summary>
    ''' Saves stamped text and boxes only in Full Screen mode and only after at least one stamp. The
    ''' file list is then cleared and rebuilt through JPGNextPrev(eCurr).
    ''' </summary>
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim strFileJPG As String
        Dim strErr As String
        strFileJPG = txtFileJPG.Text
        strErr = ""
        If strFileJPG.Length = 0 Then Exit Sub
        If rdoFullScreen.Checked = False Then
            strErr = "[ Full Screen ]のみ埋め込みできます."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf mIntCountChar = 0 Then
            strErr = "文字またはBoxを出力していないので保存しません."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            SaveJPGChange("Char", True)
            lstFileJPG.Items.Clear()
            JPGNextPrev(enumNextPrev.eCurr)
        End If
    End Sub

    Private Sub CmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The mode guard here tests rdoOrg, whereas CmdSet_Click and CmdSave_Click test rdoFullScreen.
    ''' True asks DrawBoxSpace for the top space; CmdLowSpace_Click passes False for the bottom.
    ''' </summary>
    Private Sub CmdTopSpace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTopSpace.Click
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        If rdoOrg.Checked Then
            MessageBox.Show(Me, "[Full Screen]モードのみ有効", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' CInt rounds half to even, so a space entry of 12.6 gives 13 and 12.5 gives 12.
        DrawBoxSpace(True, CInt(pIn2Number(txtSpaceNum.Text)))
        lblEditSave.Visible = True
    End Sub

    Private Sub CmdLowSpace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLowSpace.Click
        If txtFileJPG.Text.Length = 0 Then Exit Sub
        If rdoOrg.Checked Then
            MessageBox.Show(Me, "[Full Screen]モードのみ有効", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        DrawBoxSpace(False, CInt(pIn2Number(txtSpaceNum.Text)))
        lblEditSave.Visible = True
    End Sub

    ''' <summary>
    ''' The mode warning only informs: the box still toggles. A newly shown box sits at
    ''' mLEFT_DEFAULT, which CmdSetBox_Click treats as not placed yet. The text marker is hidden
    ''' while the box is visible, so only one marker shows at a time.
    ''' </summary>
    Private Sub ChkStartBox_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkStartBox.CheckedChanged
        If txtFileJPG.Text.Length = 0 Then
        ElseIf rdoOrg.Checked Then
            MessageBox.Show(Me, "[Full Screen]モードのみ有効", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If ChkStartBox.Checked Then
            ChkStartBox.BackColor = System.Drawing.Color.Blue
            ChkStartBox.ForeColor = System.Drawing.Color.White
            lblBox.Visible = True
            lblBox.Left = mLEFT_DEFAULT
        Else
            ChkStartBox.BackColor = Me.BackColor
            ChkStartBox.ForeColor = System.Drawing.Color.Black
            lblBox.Visible = False
        End If
        lblSetCharacter.Visible = Not lblBox.Visible
    End Sub

    ''' <summary>
    ''' After the box is drawn and counted, unchecking ChkStartBox runs its handler, which hides
    ''' lblBox and shows lblSetCharacter again.
    ''' </summary>
    Private Sub CmdSetBox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetBox.Click
        Dim strErr As String = ""
        If txtFileJPG.Text.Length = 0 Then Exit Sub

        If rdoOrg.Checked Then
            MessageBox.Show(Me, "[Full Screen]モードのみ有効", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If lblBox.Left = mLEFT_DEFAULT Then
            strErr = "BOXの設定が行われていません."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        mIntCountChar += 1
        DrawBoxLine()
        lblEditSave.Visible = True
        ChkStartBox.Checked = False
    End Sub

    ''' <summary>
    ''' The URL in txtGoogleURL is opened by the shell's default handler. An empty field means no
    ''' position was found for the photo. Any error from the launch is discarded.
    ''' </summary>
    Private Sub CmdGoogleMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoogleMap.Click
        Dim strErr As String
        If txtFileJPG.Text.Length = 0 Then
            Exit Sub
        End If
        If txtGoogleURL.Text.Length = 0 Then
            strErr = "写真に緯度・経度が保存されていないようです."
            MessageBox.Show(Me, strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Call System.Diagnostics.Process.Start(txtGoogleURL.Text)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The font size and font name boxes both refresh the preview label's font through
    ''' SetLabelFontSize.
    ''' </summary>
    Private Sub cmbFontSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFontSize.TextChanged
        SetLabelFontSize()
    End Sub

    Private Sub cmbFontName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFontName.TextChanged
        SetLabelFontSize()
    End Sub

    ''' <summary>
    ''' The button is disabled at once so it cannot be pressed twice. DoEvents lets the change paint
    ''' before the handler returns.
    ''' </summary>
    Private Sub CmdStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStop.Click
        cmdStop.Enabled = False
        mbolStop = True
        Application.DoEvents()
    End Sub

    '登録文字を表示
    Private Sub LblChara_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblChara.Click
        ' The list is reloaded from saved settings each time it is opened, so it reflects what
        ' CmdSet_Click last saved.
        lstCharactoer.Visible = Not lstCharactoer.Visible
        If lstCharactoer.Visible Then
            GetSaveCharactoer(eGetSave.eGet)
            lstCharactoer.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The double-clicked text is copied into txtCharacter, which in turn updates the preview label
    ''' through TxtCharacter_TextChanged.
    ''' </summary>
    Private Sub LstCharactoer_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCharactoer.DoubleClick
        If lstCharactoer.Items.Count = 0 Then Exit Sub
        If lstCharactoer.Text.Length = 0 Then Exit Sub
        txtCharacter.Text = lstCharactoer.Text
        lstCharactoer.Visible = False

    End Sub

    ''' <summary>
    ''' The preview label shows the trimmed text, or the placeholder when the text is blank.
    ''' </summary>
    Private Sub TxtCharacter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCharacter.TextChanged
        If txtCharacter.Text.Trim.Length = 0 Then
            lblSetCharacter.Text = "Set Character"
        Else
            lblSetCharacter.Text = txtCharacter.Text.Trim
        End If
    End Sub
    ''' <summary>
    ''' Joins the list text with txtFolder and shows that file. It does nothing while mbolEvents is
    ''' set or when no entry is selected.
    ''' </summary>
    Private Sub LstFileJPG_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstFileJPG.SelectedIndexChanged
        Dim strFile As String
        If mbolEvents Then Exit Sub
        strFile = pIn2String(lstFileJPG.Text, False, "", False)
        If strFile.Length = 0 Then
            Exit Sub
        End If
        PanChangeFileName.Visible = False
        txtFileJPG.Text = pAdd_PathFileNet(txtFolder.Text, strFile)
        JPGView(txtFileJPG.Text, True)
    End Sub
    ''' <summary>
    ''' Selected rows keep the system highlight and are drawn with the list's text colour. Other
    ''' rows get a white background for "jpg" and light green for any other extension, such as png
    ''' or bmp. Any drawing error is discarded so the list keeps painting.
    ''' </summary>
    Private Sub LstFile_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstFileJPG.DrawItem

        Dim objBrush As System.Drawing.Brush
        Dim strText As String
        Dim strExt As String
        ' Index -1 is passed when there is no item to draw, for example when the list is empty.
        If e.Index = -1 Then
            Exit Sub
        End If
        Try
            Dim objForeBrush As New SolidBrush(lstFileJPG.ForeColor)
            objBrush = objForeBrush
            strText = lstFileJPG.Items(e.Index)
            strExt = pGetFileName2ExtendNameNet(strText).ToLower
            e.DrawBackground()
            If (e.State And System.Windows.Forms.DrawItemState.Selected) <> 0 Then
            ElseIf strExt = "jpg" Then
                objBrush = Brushes.Black
                e.Graphics.FillRectangle(Brushes.White, _
                 New RectangleF(e.Bounds.X, e.Bounds.Y, _
                 e.Bounds.Width, e.Bounds.Height))
            Else
                objBrush = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightGreen, _
                  New RectangleF(e.Bounds.X, e.Bounds.Y, _
                  e.Bounds.Width, e.Bounds.Height))
            End If
            e.Graphics.DrawString(CStr(lstFileJPG.Items(e.Index)), _
                e.Font, objBrush, _
                New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            ' Only the brush created here is disposed. Brushes.Black is a shared system brush and
            ' must not be disposed.
            objForeBrush.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only the family changes; the current size of txtCharacter is kept. Changes before the first
    ''' Shown are ignored, and any error from building the font is discarded.
    ''' </summary>
    Private Sub CmbFontName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFontName.SelectedIndexChanged
        Dim objFont As Font
        If Not mbolShown Then Exit Sub
        Try
            objFont = New Font(cmbFontName.Text, txtCharacter.Font.Size)
            txtCharacter.Font = objFont
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With no folder set, the explorer opens at the drive root instead.
    ''' </summary>
    Private Sub CmdExplorer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExplorer.Click
        If txtFolder.Text.Length = 0 Then
            pOpenExploer("C:\")
        Else
            pOpenExploer(txtFolder.Text)
        End If
    End Sub

    ''' <summary>
    ''' Toggles the resize panel and brings it in front of the picture when shown.
    ''' </summary>
    Private Sub CmdPut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPutSize.Click

        If txtFileJPG.Text.Trim.Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFileJPG.Focus()
            Return
        End If
        PanPut.Visible = Not PanPut.Visible
        If PanPut.Visible Then PanPut.BringToFront()

    End Sub

    ''' <summary>
    ''' The 25 and 50 buttons differ only in the first argument passed to ResizeJPGFile. Both pass
    ''' the trimmed path and both refuse an empty one.
    ''' </summary>
    Private Sub CmdPut25_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPut25.Click

        If txtFileJPG.Text.Trim.Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFileJPG.Focus()
            Exit Sub
        End If
        ResizeJPGFile(25, txtFileJPG.Text.Trim)

    End Sub


    Private Sub CmdPut50_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPut50.Click
        If txtFileJPG.Text.Trim.Length = 0 Then
            MessageBox.Show(Me, "JPGファイルが未設定です.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFileJPG.Focus()
            Exit Sub
        End If
        ResizeJPGFile(50, txtFileJPG.Text.Trim)

    End Sub


End Class
