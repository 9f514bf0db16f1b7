''' <summary>
''' Runs the built program under mono as a separate process and polls the X window tree until the
''' expected title appears, then counts screen pixels. A magenta PNG must cover more than 20000
''' pixels. The same file copied as .gif must raise a 確認 window and show no magenta. StopProgram has
''' to follow each RunProgram, because mProcess holds only the latest process.
''' </summary>
<Collection("form")>
Public Class StartTests
    ' Job 2: `mono ixlaVel.exe photo` shows the photo; another extension is refused with a message.
    <Fact>
    Public Sub StartWithPhotoShowsItAndRefusesAnotherExtension()
        Using d As New FormDriver
            Dim strPhoto As String = d.Photo("m.png", Color.Magenta, 300, 200)
            Assert.Contains("JPG Viewer ver:", RunProgram(strPhoto, "JPG Viewer ver:"))
            Assert.True(FormDriver.CountScreenPixels(Color.Magenta, Screen.PrimaryScreen.Bounds) > 20000)
            StopProgram()

            Dim strOther As String = Path.ChangeExtension(strPhoto, ".gif")
            File.Copy(strPhoto, strOther)
            Assert.Contains("""確認""", RunProgram(strOther, """確認"""))
            Assert.Equal(0, FormDriver.CountScreenPixels(Color.Magenta, Screen.PrimaryScreen.Bounds))
            StopProgram()
        End Using
    End Sub

    Private mProcess As Process

    ''' <summary>Starts the program as users do and returns the window list once the window named appears.</summary>
    Private Function RunProgram(ByVal strArg As String, ByVal strWindow As String) As String
        Dim strExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ixlaVel.exe")
        ' Each path is wrapped in quotes so that one containing spaces stays a single argument.
        mProcess = Process.Start(New ProcessStartInfo("mono", """" & strExe & """ """ & strArg & """") With {.UseShellExecute = False})
        Dim strWindows As String = ""
        ' This polls up to 60 times at 500 ms, about 30 seconds. On timeout the last tree is
        ' returned, so the caller's Contains assertion fails.
        For i As Integer = 1 To 60
            Threading.Thread.Sleep(500)
            strWindows = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
            If strWindows.Contains(strWindow) Then Exit For
        Next
        ' The pause gives the new window time to paint before its pixels are counted.
        Threading.Thread.Sleep(2000)
        Return strWindows
    End Function

    Private Sub StopProgram()
        mProcess.Kill()
        mProcess.WaitForExit()
        Threading.Thread.Sleep(500)
    End Sub
End Class
