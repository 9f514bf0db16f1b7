<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeb
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.objWeb = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'objWeb
        '
        Me.objWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.objWeb.Name = "objWeb"
        Me.objWeb.ScriptErrorsSuppressed = True
        '
        'frmWeb
        '
        Me.ClientSize = New System.Drawing.Size(480, 400)
        Me.Controls.Add(Me.objWeb)
        Me.Name = "frmWeb"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "地図"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents objWeb As System.Windows.Forms.WebBrowser
End Class
