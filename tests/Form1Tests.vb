''' <summary>
''' Checks Form1 both as a launched program and as an in-process form. One test starts TestGPP.exe
''' under mono and polls the X window tree until its titled window appears. The other tests create
''' the form directly and steer it through the GPCOMMS_LOG and GPCOMMS_SCREEN environment variables,
''' then check either the lines logged to a file or the screen-size label; each test clears the
''' variable it set in a Finally block.
''' </summary>
Public Class Form1Tests
	ReadOnly strProgramFolder As String = AppDomain.CurrentDomain.BaseDirectory

	' Lets the window's timer tick until the label changes from strOldText, for three seconds at most.
	Private Shared Sub WaitForLabel(ByVal frm As Form1, ByVal strOldText As String)
		Dim watch As Stopwatch = Stopwatch.StartNew()
		Do While frm.lblScreenSize.Text = strOldText And watch.ElapsedMilliseconds < 3000
			Application.DoEvents()
			Threading.Thread.Sleep(20)
		Loop
	End Sub

	''' <summary>
	''' Reads all of xwininfo's output before WaitForExit, so the child never blocks on a full
	''' output pipe.
	''' </summary>
	Private Shared Function XWindows() As String
		Dim xwininfo As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
		XWindows = xwininfo.StandardOutput.ReadToEnd()
		xwininfo.WaitForExit()
	End Function

	<Fact>
	Public Sub StartingTheProgramOpensTheWindowAndKeepsItOpen()
		Dim program As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(strProgramFolder, "TestGPP.exe") & """") With {.UseShellExecute = False})
		Try
			Dim watch As Stopwatch = Stopwatch.StartNew()
			Dim strWindows As String = XWindows()
			' The quoted title followed by ": (" matches only a window with exactly that title;
			' the loop polls every 200 ms for roughly 15 seconds.
			Do Until strWindows.Contains("""Test GPP"": (") Or watch.ElapsedMilliseconds > 15000
				Threading.Thread.Sleep(200)
				strWindows = XWindows()
			Loop
			Assert.Contains("""Test GPP"": (", strWindows)
			' Waiting three more seconds after the window appears catches a program that quits
			' right after startup.
			Threading.Thread.Sleep(3000)
			Assert.False(program.HasExited)
		Finally
			' Killing the program in Finally means it is stopped even when an assertion above
			' fails.
			If Not program.HasExited Then program.Kill()
		End Try
	End Sub

	<Fact>
	Public Sub TheButtonHandsTheTextsThePictureAndTheFpsCounterToTheOverlay()
		Dim strLog As String = Path.GetTempFileName()
		Environment.SetEnvironmentVariable("GPCOMMS_LOG", strLog)
		Try
			Using frm As New Form1()
				frm.Show()
				frm.Command1.PerformClick()
			End Using
			' The log is read only after the form is disposed, so every line written by the click
			' is already there.
			Dim strLines() As String = File.ReadAllLines(strLog)
			Assert.Equal(New String() {
				"single-line text at 500,100: ""Hello there"" colour FFFF0000 black background 1 size 50 bold 1 font family 0",
				"single-line text shown",
				"multiline text at 200,200 box 300x400: ""Hello there - this text is 50% Transparent and in yellow"" colour 80FFFF00 black background 0 size 40 bold 1 font family 1",
				"multiline text shown"}, strLines.Take(4))
			' The program's folder is the test host's here, so whether the overlay finds the picture depends on that folder.
			Assert.StartsWith("picture " & Path.Combine(Application.StartupPath, "test.jpg") & " ", strLines(4))
			' Skip(5) must yield exactly these two lines, so any extra logged call after the
			' picture fails the test.
			Assert.Equal(New String() {"picture shown at 0,50", "FPS counter shown"}, strLines.Skip(5))
		Finally
			Environment.SetEnvironmentVariable("GPCOMMS_LOG", Nothing)
			File.Delete(strLog)
		End Try
	End Sub

	<Fact>
	Public Sub TheLabelShowsTheScreenSizeThatTheOverlayReportsOrNA()
		Environment.SetEnvironmentVariable("GPCOMMS_SCREEN", "1280x720")
		Try
			Using frm As New Form1()
				frm.Show()
				' Waiting from "" relies on the label starting empty and being filled on a timer
				' tick.
				WaitForLabel(frm, "")
				Assert.Equal("Screen Size: W: 1280, H: 720", frm.lblScreenSize.Text)

				' Clearing the variable while the form stays open checks that a later tick
				' replaces the size with N/A.
				Environment.SetEnvironmentVariable("GPCOMMS_SCREEN", Nothing)
				WaitForLabel(frm, "Screen Size: W: 1280, H: 720")
				Assert.Equal("Screen Size: N/A", frm.lblScreenSize.Text)
			End Using
		Finally
			Environment.SetEnvironmentVariable("GPCOMMS_SCREEN", Nothing)
		End Try
	End Sub
End Class
