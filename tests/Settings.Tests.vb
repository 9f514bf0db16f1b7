''' <summary>
''' Seeds the settings folder with an .ini file and two .lst lists before the form opens, then
''' checks each control against them. It then edits the interval and size, closes the form and
''' rereads the .ini. A second Open checks that the window size survived the close.
''' </summary>
<Collection("form")>
Public Class SettingsTests
    ' Job 1: the settings files restore the controls and are written back on close.
    <Fact>
    Public Sub StartRestoresSettingsAndCloseWritesThemBack()
        Using d As New FormDriver
            Dim strIni As String = Path.Combine(d.Settings, "ixlaVel_frmJPGViewer.ini")
            File.WriteAllLines(strIni, {"SIZE_BAR:120", "STRING_EDIT:True", "INTERVAL_NUM:12", "SPACE_NUM:0", "PERCENT:40", "FONT_COLOR:#FF8000"}, Text.Encoding.GetEncoding("Shift-JIS"))
            File.WriteAllLines(Path.Combine(d.Settings, "frmJPGViewer_folder.lst"), {"a.jpg" & vbTab & "/tmp/x"})
            File.WriteAllLines(Path.Combine(d.Settings, "frmJPGViewer_Chara.lst"), {"AB" & vbTab & "CD"})
            Dim f As frmJPGViewer = d.Open()
            Assert.StartsWith("JPG Viewer ver:", f.Text)
            Assert.Equal(120, f.objTrackBar.Value)
            Assert.True(f.ChkString.Checked)
            ' The seeded INTERVAL_NUM:12 is expected to show as 9 and SPACE_NUM:0 as 10, so these
            ' two values are not shown as written.
            Assert.Equal("9", f.txtInterval.Text)
            Assert.Equal("10", f.txtSpaceNum.Text)
            Assert.Equal("40", f.txtPercent.Text)
            Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb, f.lblColorFont.BackColor.ToArgb)
            Assert.Equal("a.jpg" & vbTab & "/tmp/x", f.LstBookMark.Items(0))
            ' The tab in the .lst line is expected to become a CR LF pair in the list item.
            Assert.Equal("AB" & vbCrLf & "CD", f.lstCharactoer.Items(0))

            f.txtInterval.Text = "7"
            f.Size = New Size(900, 600)
            f.Close()
            ' Pumping gives the close handling time to write the .ini before it is read back.
            FormDriver.Pump(100)
            Dim strLines() As String = File.ReadAllLines(strIni, Text.Encoding.GetEncoding("Shift-JIS"))
            Assert.Contains("INTERVAL_NUM:7", strLines)
            Assert.Contains("SIZE_BAR:120", strLines)
            Assert.Contains("STRING_EDIT:True", strLines)

            d.Open()
            Assert.Equal(New Size(900, 600), d.Form.Size)
        End Using
    End Sub
End Class
