Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' Drives frmMain as a user does after the file dialogs: files are listed, controls set and
''' buttons pressed. Each test draws its own images in a temporary folder.
''' </summary>
Public Class FrmMainTests
	Implements IDisposable

	' With 緑 and 150, Green is above every threshold and Kept is not, because its red is 0.
	Private Shared ReadOnly Green As Color = Color.FromArgb(10, 200, 5)
	''' <summary>
	''' Each test compares colours as ARGB integers because a named colour such as Color.White is
	''' not equal to an unnamed colour with the same channels.
	''' </summary>
	Private Shared ReadOnly Kept As Color = Color.FromArgb(0, 200, 5)
	Private Shared ReadOnly White As Integer = Color.White.ToArgb()

	''' <summary>
	''' xUnit makes a new instance for each test, so every test gets its own random folder and its
	''' own form.
	''' </summary>
	Private ReadOnly SrcDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
	''' <summary>
	''' The output folder sits inside the source folder, so Dispose's one recursive delete removes
	''' both.
	''' </summary>
	Private ReadOnly DstDir As String = Path.Combine(SrcDir, "out")
	Private ReadOnly Form As New frmMain()

	Public Sub New()
		' Creating the output folder also creates the source folder above it.
		Directory.CreateDirectory(DstDir)
		' The form is shown so that Visible on its child controls, such as barProgress, can read
		' True.
		Form.Show()
		Form.txtDstDirectory.Text = DstDir
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Form.Dispose()
		Directory.Delete(SrcDir, True)
	End Sub

	''' <summary>Saves a Green image with one rectangle of another colour and lists it.</summary>
	Private Sub ListImage(name As String, width As Integer, height As Integer, subject As Rectangle, subjectColor As Color)
		Dim FileName As String = Path.Combine(SrcDir, name & ".png")
		Using Bmp As New Bitmap(width, height), G As Graphics = Graphics.FromImage(Bmp)
			G.Clear(Green)
			' With Rectangle.Empty nothing is filled, so the whole image stays Green.
			G.FillRectangle(New SolidBrush(subjectColor), subject)
			Bmp.Save(FileName, ImageFormat.Png)
		End Using
		Form.lstSrcFiles.Items.Add(FileName)
		' Selecting the first entry is what the first test shows enables Start once a folder is
		' set.
		Form.lstSrcFiles.SelectedIndex = 0
	End Sub

	Private Function Output(name As String) As Bitmap
		' The returned Bitmap keeps the file open until it is disposed, so callers wrap it in
		' Using.
		Return New Bitmap(Path.Combine(DstDir, name))
	End Function

	<Fact>
	Public Sub StartShowsDefaultsAndEnablesStartOnlyWithFilesAndFolder()
		Assert.True(Form.optOutputPng.Checked)
		' Index 1 is the default background, which enables only the green threshold.
		Assert.Equal(1, Form.lstBackgroundColor.SelectedIndex)
		Assert.Equal({False, True, False}, {Form.nudRedTh.Enabled, Form.nudGreenTh.Enabled, Form.nudBlueTh.Enabled})
		Assert.False(Form.cmdStartProcess.Enabled)

		ListImage("a", 4, 4, Rectangle.Empty, Green)
		Assert.True(Form.cmdStartProcess.Enabled)
		Assert.False(Form.cmdAbortProcess.Enabled)

		Form.txtDstDirectory.Text = ""
		Form.lstSrcFiles.SelectedIndex = -1
		Assert.False(Form.cmdStartProcess.Enabled)
	End Sub

	<Fact>
	Public Sub BackgroundColourEnablesItsChannels()
		' Each string is index + 1 in binary with red as bit 1, green as 2 and blue as 4, written
		' red first: index 2 gives 3, so "110".
		Dim Expected = {"100", "010", "110", "001", "101", "011", "111"}
		For i = 0 To Expected.Length - 1
			Form.lstBackgroundColor.SelectedIndex = i
			Assert.Equal(Expected(i), String.Concat(From n In {Form.nudRedTh, Form.nudGreenTh, Form.nudBlueTh} Select If(n.Enabled, "1", "0")))
		Next
	End Sub

	<Fact>
	Public Sub ClickingAFileShowsItsPreviewScaledToFit()
		ListImage("a", 200, 100, New Rectangle(100, 0, 100, 100), Color.FromArgb(200, 40, 40))
		' OnClick is protected, so it is called by reflection to raise the list's Click event as a
		' mouse click would.
		GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.lstSrcFiles, {EventArgs.Empty})

		Dim Preview As Bitmap = Form.picPreview.Image
		' For example, a 100 by 100 box gives min(0.5, 1) = 0.5 and a 100 by 50 preview.
		Dim Ratio As Single = Math.Min(CSng(Form.picPreview.Width / 200), CSng(Form.picPreview.Height / 100))
		Assert.Equal(New Size(CInt(200 * Ratio), CInt(100 * Ratio)), Preview.Size)
		' The preview shows the processed image, so the Green left half is already white.
		Assert.Equal(White, Preview.GetPixel(Preview.Width \ 4, Preview.Height \ 2).ToArgb())
		Assert.Equal(Color.FromArgb(200, 40, 40).ToArgb(), Preview.GetPixel(Preview.Width * 3 \ 4, Preview.Height \ 2).ToArgb())
	End Sub

	<Fact>
	Public Sub StartWritesEveryListedFileWithItsBackgroundWhite()
		' On 2 or 4 processors, 13 rows make strips of 6 or 3 rows and leave row 12 to the last strip.
		ListImage("a", 10, 13, New Rectangle(1, 1, 1, 1), Kept)
		ListImage("b", 10, 13, New Rectangle(3, 12, 1, 1), Kept)
		' The outputs are read right after the click, so the run has finished when PerformClick
		' returns.
		Form.cmdStartProcess.PerformClick()

		For Each Expected In {("a.png", New Point(1, 1)), ("b.png", New Point(3, 12))}
			Using Bmp As Bitmap = Output(Expected.Item1)
				For y = 0 To 12
					For x = 0 To 9
						' Only the one Kept pixel survives and every other pixel must be white,
						' including those in row 12.
						Assert.Equal(If(New Point(x, y) = Expected.Item2, Kept.ToArgb(), White), Bmp.GetPixel(x, y).ToArgb())
					Next
				Next
			End Using
		Next
	End Sub

	<Fact>
	Public Sub EachOutputFormatWritesItsOwnFile()
		ListImage("a", 8, 8, Rectangle.Empty, Green)
		Dim Formats = {(Form.optOutputJpeg, "a.jpg", ImageFormat.Jpeg), (Form.optOutputPng, "a.png", ImageFormat.Png),
					   (Form.optOutputBmp, "a.bmp", ImageFormat.Bmp), (Form.optOutputTiff, "a.tif", ImageFormat.Tiff)}
		For Each F In Formats
			F.Item1.Checked = True
			Form.cmdStartProcess.PerformClick()
			Using Bmp As Bitmap = Output(F.Item2)
				' Comparing RawFormat checks how the file was encoded, not only its extension.
				Assert.Equal(F.Item3.Guid, Bmp.RawFormat.Guid)
			End Using
		Next
	End Sub

	<Fact>
	Public Sub GrayScaleTurnsKeptPixelsGreyByRoundedTerms()
		' 0.2 * 3, 0.7 * 1 and 0.1 * 15 round to 1 + 1 + 2 = 4; rounding the sum would give 3.
		ListImage("a", 4, 4, New Rectangle(0, 0, 1, 1), Color.FromArgb(3, 1, 15))
		Form.chkGrayScale.Checked = True
		Form.cmdStartProcess.PerformClick()

		Using Bmp As Bitmap = Output("a.png")
			Assert.Equal(Color.FromArgb(4, 4, 4).ToArgb(), Bmp.GetPixel(0, 0).ToArgb())
			Assert.Equal(White, Bmp.GetPixel(3, 3).ToArgb())
		End Using
	End Sub

	<Fact>
	Public Sub RemoveDeletesEverySelectedEntry()
		' Plain names are enough here because no file is opened.
		Form.lstSrcFiles.Items.AddRange({"a.png", "b.png", "c.png", "d.png"})
		Form.lstSrcFiles.SetSelected(0, True)
		Form.lstSrcFiles.SetSelected(1, True)
		Form.lstSrcFiles.SetSelected(3, True)
		Form.cmdRmvSrcFile.PerformClick()

		' Removing non-adjacent entries 0, 1 and 3 shifts the later indices, yet only c must
		' remain.
		Assert.Equal({"c.png"}, Form.lstSrcFiles.Items.Cast(Of String)())
		Assert.False(Form.cmdRmvSrcFile.Enabled)
	End Sub

	<Fact>
	Public Sub AbortStopsTheRunEarlyAndSavesNothing()
		' The large image keeps the run busy past the timer's 50 ms.
		ListImage("a", 1500, 1500, Rectangle.Empty, Green)
		ListImage("b", 4, 4, Rectangle.Empty, Green)
		Dim Status As String = Nothing
		Dim ProgressShown As Boolean
		' A Forms timer ticks on the UI thread, so it fires only while the run pumps messages
		' inside PerformClick, and stopping it makes it fire once.
		Using T As New Timer With {.Interval = 50}
			AddHandler T.Tick, Sub()
								   T.Stop()
								   Status = Form.txtMessage.Text
								   ProgressShown = Form.barProgress.Visible
								   Form.cmdAbortProcess.PerformClick()
							   End Sub
			T.Start()
			Form.cmdStartProcess.PerformClick()
		End Using

		Assert.Equal("a.png: 背景を消去中", Status)
		Assert.True(ProgressShown)
		Assert.False(Form.barProgress.Visible)
		Assert.Equal("", Form.txtMessage.Text)
		Assert.True(Form.cmdStartProcess.Enabled)
		Assert.False(Form.cmdAbortProcess.Enabled)
		' The part of a that was done is only shown, and b is not started.
		Dim Shown As Bitmap = Form.picPreview.Image
		Assert.Equal(New Size(1500, 1500), Shown.Size)
		' Rows already done are white while the last row is still Green, so the preview holds a
		' half-processed image.
		Assert.Equal(White, Shown.GetPixel(0, 0).ToArgb())
		Assert.Equal(Green.ToArgb(), Shown.GetPixel(0, 1499).ToArgb())
		' Neither a nor b was written.
		Assert.Empty(Directory.GetFiles(DstDir))
	End Sub
End Class
