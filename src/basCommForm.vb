''' <summary>
''' Windows Forms helpers shared by the forms: size lookups, a centred busy label, recursive
''' enabling of buttons, a paired suspend and resume of layout, a list box add with filters, and
''' saving or restoring a form's bounds. pGetSaveFormSetting builds its settings path through
''' basFile and reads numbers through basComm.pIn2Number. A save writes one comma-separated line per
''' form name, and a later get reads that same file back. pControlRedrawOff must be followed by
''' pControlRedrawOn, or layout stays suspended.
''' </summary>
Module basCommForm
    ''' <summary>
    ''' 幅・高さ
    ''' </summary>
    Structure pinfWH
        Dim w As Integer
        Dim h As Integer
    End Structure

    ''' <summary>
    ''' フォームのClientサイズ
    ''' </summary>
    Public Function pGetFormClientSize(ByVal objForm As Form) As pinfWH
        Dim objWH As pinfWH
        objWH.w = objForm.ClientSize.Width
        objWH.h = objForm.ClientSize.Height
        Return objWH
    End Function

    ''' <summary>
    ''' スクロールバーの幅(縦)・高さ(横)
    ''' </summary>
    Public Function pGetScrollBarWH() As pinfWH
        Dim objWH As pinfWH
        objWH.w = SystemInformation.VerticalScrollBarWidth
        objWH.h = SystemInformation.HorizontalScrollBarHeight
        Return objWH
    End Function

    ''' <summary>
    ''' プライマリスクリーンの作業領域のサイズ
    ''' </summary>
    Public Function pGetPrimaryScreenWH() As pinfWH
        Dim objWH As pinfWH
        objWH.w = Screen.PrimaryScreen.WorkingArea.Width
        objWH.h = Screen.PrimaryScreen.WorkingArea.Height
        Return objWH
    End Function

    ''' <summary>
    ''' 処理中メッセージ(ラベル)をフォームの中央に表示・非表示.intBorder:ラベル幅の左右の余白(文字数)
    ''' </summary>
    Public Sub pShowMessageLabel(ByVal objForm As Form, ByVal objLabel As Label, ByVal bolShow As Boolean, ByVal strMessage As String, ByVal intBorder As Integer)
        If bolShow Then
            objLabel.Text = strMessage
            ' The width only grows, never shrinks below its current value, and intBorder spaces
            ' are counted on each side of the text.
            objLabel.Width = Math.Max(objLabel.Width, TextRenderer.MeasureText(strMessage & Space(intBorder * 2), objLabel.Font).Width)
            ' Integer division centres the label: a client width of 800 and a label 200 wide give
            ' Left 300.
            objLabel.Left = (objForm.ClientSize.Width - objLabel.Width) \ 2
            objLabel.Top = (objForm.ClientSize.Height - objLabel.Height) \ 2
            objLabel.BringToFront()
        End If
        objLabel.Visible = bolShow
        ' Refresh paints at once, so the label shows even while the caller is still busy on the UI
        ' thread.
        objLabel.Refresh()
    End Sub

    ''' <summary>
    ''' フォームのボタンを使用可・不可にする.bolAllControls:ボタン以外も,bolChild:パネル内も
    ''' </summary>
    Public Sub pEnabledCommandBoutton(ByVal objParent As Control, ByVal bolEnabled As Boolean, ByVal bolAllControls As Boolean, ByVal bolChild As Boolean)
        For Each objControl As Control In objParent.Controls
            If bolAllControls OrElse TypeOf objControl Is Button Then objControl.Enabled = bolEnabled
            ' Recursion reaches controls nested at any depth inside panels and group boxes, but
            ' only when bolChild is set.
            If bolChild AndAlso objControl.HasChildren Then pEnabledCommandBoutton(objControl, bolEnabled, bolAllControls, bolChild)
        Next
    End Sub

    ''' <summary>
    ''' コントロールの再描画を止める(pControlRedrawOnで再開)
    ''' </summary>
    Public Sub pControlRedrawOff(ByVal objControl As Control)
        objControl.SuspendLayout()
    End Sub

    ''' <summary>
    ''' コントロールの再描画を再開する
    ''' </summary>
    Public Sub pControlRedrawOn(ByVal objControl As Control)
        objControl.ResumeLayout()
        ' Invalidate(True) also repaints the child controls that changed while layout was
        ' suspended.
        objControl.Invalidate(True)
    End Sub

    ''' <summary>
    ''' リストボックスに追加する.bolNoEmpty:空白は追加しない,bolNoRepeat:同じ項目は追加しない.
    ''' 他のフラグはここでは使わない.
    ''' </summary>
    Public Sub pAddListBoxItem(ByVal strItem As String, ByVal objList As ListBox, ByVal bolNoEmpty As Boolean, ByVal bolFlag2 As Boolean, ByVal bolFlag3 As Boolean,
                               ByVal bolFlag4 As Boolean, ByVal bolFlag5 As Boolean, ByVal bolFlag6 As Boolean, ByVal bolNoRepeat As Boolean)
        ' Trim is called on strItem, so Nothing throws here when bolNoEmpty is set.
        If bolNoEmpty AndAlso strItem.Trim.Length = 0 Then Exit Sub
        ' Contains compares whole items, so "a" and "a " count as different entries.
        If bolNoRepeat AndAlso objList.Items.Contains(strItem) Then Exit Sub
        objList.Items.Add(strItem)
    End Sub

    ''' <summary>
    ''' フォームの位置・サイズを設定フォルダに保管・取得する.bolPosition:位置,bolSize:サイズ.
    ''' 他のフラグは呼び出し元が常にFalseで、ここでは使わない.
    ''' </summary>
    Public Sub pGetSaveFormSetting(ByVal bolGet As basComm.eGetSave, ByVal objForm As Form, ByVal bolPosition As Boolean, ByVal bolFlag2 As Boolean, ByVal bolSize As Boolean,
                                   ByVal bolFlag4 As Boolean, ByVal bolFlag5 As Boolean, ByVal bolFlag6 As Boolean, ByVal bolFlag7 As Boolean)
        ' One file per program and per form name, kept in the per-user settings folder that
        ' basFile creates on demand.
        Dim strFileName As String = basFile.pAdd_PathFile(basFile.pGetPath2NasubyAppSettingExeRoute(), basFile.pGetApp2RouteExecuteName() & "_" & objForm.Name & "_Form.ini")
        Dim objRect As Rectangle = objForm.Bounds
        If bolGet = basComm.eGetSave.eSave Then
            ' When the form is minimized or maximized, RestoreBounds gives the normal-window
            ' rectangle, so the next start restores a normal size.
            If objForm.WindowState <> FormWindowState.Normal Then objRect = objForm.RestoreBounds
            ' The line holds five fields, Left,Top,Width,Height and True or False for maximized,
            ' which the get branch below splits back apart.
            System.IO.File.WriteAllText(strFileName, objRect.Left & "," & objRect.Top & "," & objRect.Width & "," & objRect.Height & "," & (objForm.WindowState = FormWindowState.Maximized).ToString)
            Exit Sub
        End If
        If Not System.IO.File.Exists(strFileName) Then Exit Sub
        Dim strValue() As String = System.IO.File.ReadAllText(strFileName).Split(","c)
        ' A file with fewer than five fields is ignored, and nothing is applied.
        If strValue.Length < 5 Then Exit Sub
        If bolPosition Then
            ' Without Manual, the form's StartPosition would override the Location set next.
            objForm.StartPosition = FormStartPosition.Manual
            objForm.Location = New Point(basComm.pIn2Number(strValue(0)), basComm.pIn2Number(strValue(1)))
        End If
        If bolSize Then objForm.Size = New Size(basComm.pIn2Number(strValue(2)), basComm.pIn2Number(strValue(3)))
        ' The maximized state is restored whatever bolPosition and bolSize say.
        If strValue(4).Trim = "True" Then objForm.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' エクスプローラーでフォルダを開く
    ''' </summary>
    Public Sub pOpenExploer(ByVal strFolder As String)
        ' A backslash before the closing quote would escape it ("C:\"), so a trailing one is doubled.
        Process.Start("explorer.exe", """" & strFolder & If(strFolder.EndsWith("\"), "\", "") & """")
    End Sub
End Module
