''' <summary>
''' 写真の位置の地図を表示する(地図のページはfrmJPGViewer.JPGViewがobjWebに設定する)
''' </summary>
Public Class frmWeb
    '** 開く時の位置 **'
    Public pintTop As Integer = 0
    Public pintLeft As Integer = 0

    ''' <summary>
    ''' Applies pintTop and pintLeft on load, so callers must set them before showing the form.
    ''' </summary>
    Private Sub frmWeb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = pintTop
        Me.Left = pintLeft
    End Sub
End Class
