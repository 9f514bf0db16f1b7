' Declares the JPEG viewer form's controls and constants: scale, rename, map and slideshow
' controls, a picture box, a timer and a resize-save button, plus size limits and a move-direction
' enum.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

    '** 定数 **'
    Private Const mMIN_HEIGHT As Integer = 480
    ''' <summary>
    ''' Size floor for the form, 796 wide by 480 high.
    ''' </summary>
    Private Const mMIN_WIDTH As Integer = 796

    '** 変数 **'

    '** 前・次の移動 **'
    Private Enum enumNextPrev
        ''' <summary>
        ''' eCurr is the first member, so its value is 0, which is also what an unset variable of
        ''' this type holds.
        ''' </summary>
        eCurr
        eNext
        ePrev
    End Enum

    '** スライドショウを実行中かを記録 **'

    '** GoogleMApアドレス・緯度経度 **'

    Private Const mFONT_DEFAULT As String = "ＭＳ ゴシック"
    Private Const mLEFT_DEFAULT As Integer = -999

    '** マップフォームの参照 **'

    '** 次のスライドを開く時間 **'

    '** 次のスライドを開く間隔 **'

    '** リサイズ後のファイルヘッダー(csv用) **'
    Private Const mFILE_HEADER_RESIZE As String = "_Resize"

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets procedures bind to these controls with Handles clauses, and Friend makes
    ''' them reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents lblOrginal As System.Windows.Forms.Label
    Friend WithEvents lbl75 As System.Windows.Forms.Label
    Friend WithEvents lbl50 As System.Windows.Forms.Label
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtScale As System.Windows.Forms.TextBox
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents CmdUp As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkRenameMsg As System.Windows.Forms.CheckBox
    Friend WithEvents objPicRefrashJPG2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMessageAddress As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ChkMap As System.Windows.Forms.CheckBox
    Friend WithEvents chkSlideShow As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can update controls
    ''' without invoking.
    ''' </summary>
    Friend WithEvents objTimer As System.Windows.Forms.Timer
    Friend WithEvents txtInterval As System.Windows.Forms.TextBox
    Friend WithEvents cmdResizeSaveAll As System.Windows.Forms.Button

End Class
