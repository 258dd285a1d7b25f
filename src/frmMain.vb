' Removes a solid-color background from a list of image files: a pixel whose red, green and blue
' all exceed the thresholds for the chosen color becomes white, and every other pixel is kept or
' turned gray. The start button calls ProcessFiles, which hands each file to EraseBackground. That
' method copies the image, cuts the copy into horizontal strips, runs EraseBackgroundWorker on one
' thread per strip, and pastes the strips back before saving. Clicking a list entry follows the
' same path on a single thread with a shrunk copy and saves nothing. Besides the per-strip
' records, the fAbort flag is the only state the workers share with the form.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Threading

Public Class frmMain

#Region "Structures"
    ''' <summary>
    ''' Settings for one file, filled by ProcessFiles and read by EraseBackground. One instance is
    ''' reused for every file in a batch, and DstFileName is left unset for a preview, which never
    ''' saves.
    ''' </summary>
    Private Class EraseBackgroundInformations
        Property SrcFileName As String
        Property DstFileName As String
        Property ImageFormat As ImageFormat
        Property PreviewOnly As Boolean
        Property MaxThreads As Integer
    End Class
    ''' <summary>
    ''' Per-strip record shared between EraseBackground and one worker thread. The worker edits Bmp
    ''' in place and counts ProcessedLineCount, which the UI thread reads while polling for
    ''' progress. StartLine and EndLine are inclusive rows of the whole image.
    ''' </summary>
    Private Class EraseBackgroundWorkerInformations
        Property Bmp As Bitmap
        Property StartLine As Integer
        Property EndLine As Integer
        Property RedTh As Integer
        Property GreenTh As Integer
        Property BlueTh As Integer
        Property ProcessedLineCount As Integer
        Property Done As Boolean
        Property GrayScale As Boolean
    End Class
#End Region
#Region "Variables"
    ''' <summary>
    ''' True only while the start button's batch runs; a preview does not set it.
    ''' </summary>
    Private fProcessing As Boolean = False
    ''' <summary>
    ''' Cleared at the start of ProcessFiles and set by the abort button. Workers stop after their
    ''' current row, and ProcessFiles skips the remaining files.
    ''' </summary>
    Private fAbort As Boolean = False
#End Region

    ''' <summary>
    ''' Recomputes every button's state from fProcessing, the list and the destination text. It is
    ''' called after each action that can change one of these.
    ''' </summary>
    Private Sub SetButtonStatus()
        If fProcessing = True Then
            '処理中
            cmdAddSrcFile.Enabled = False
            cmdRmvSrcFile.Enabled = False
            cmdDstSelect.Enabled = False
            cmdStartProcess.Enabled = False
            cmdAbortProcess.Enabled = True
        Else
            '処理中でない場合
            '追加ボタンは常に押せる
            cmdAddSrcFile.Enabled = True
            '削除ボタンはリストから項目が選択されている時のみ押せる
            cmdRmvSrcFile.Enabled = lstSrcFiles.SelectedItems.Count > 0
            '出力先選択ボタンは常に押せる
            cmdDstSelect.Enabled = True
            '開始ボタンは、ソースファイルと出力先が設定されている時のみ押せる
            cmdStartProcess.Enabled = (lstSrcFiles.Items.Count > 0) AndAlso (txtDstDirectory.Text.Length > 0)
            '処理中止ボタンは常に押せない
            cmdAbortProcess.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex raises SelectedIndexChanged, so only the green threshold starts
    ''' enabled. Checking the PNG option likewise refreshes the buttons.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        '出力形式をPNGに
        optOutputPng.Checked = True
        '背景色を緑色に
        lstBackgroundColor.SelectedIndex = 1
        'デフォルトの出力先はデスクトップ
        txtDstDirectory.Text = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
    End Sub

    ''' <summary>
    ''' Owner-drawn combo entries: indexes 0 to 6 map to a color name painted on that color, in the
    ''' same order the threshold handler uses. Any other index, such as -1 when nothing is selected,
    ''' uses the default colors. Both brushes are created for each call and disposed at its end.
    ''' </summary>
    Private Sub lstBackgroundColor_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles lstBackgroundColor.DrawItem
		'ComboBoxを自分で描画する
		Dim MessageString As String
		Dim MsgColor As Brush
		Dim BackGroundColor As Brush
		Select Case e.Index
			Case 0 '赤
				MessageString = "赤色"
				MsgColor = New SolidBrush(Color.White)
				BackGroundColor = New SolidBrush(Color.FromArgb(255, 0, 0))
			Case 1 '緑
				MessageString = "緑色"
				MsgColor = New SolidBrush(Color.White)
				BackGroundColor = New SolidBrush(Color.FromArgb(0, 255, 0))
			Case 2 '黄
				MessageString = "黄色"
				MsgColor = New SolidBrush(Color.Black)
				BackGroundColor = New SolidBrush(Color.FromArgb(255, 255, 0))
			Case 3 '青
				MessageString = "青色"
				MsgColor = New SolidBrush(Color.White)
				BackGroundColor = New SolidBrush(Color.FromArgb(0, 0, 255))
			Case 4 '紫
				MessageString = "紫色"
				MsgColor = New SolidBrush(Color.White)
				BackGroundColor = New SolidBrush(Color.FromArgb(255, 0, 255))
			Case 5 '水
				MessageString = "水色"
				MsgColor = New SolidBrush(Color.Black)
				BackGroundColor = New SolidBrush(Color.FromArgb(0, 255, 255))
			Case 6 '白
				MessageString = "白色"
				MsgColor = New SolidBrush(Color.Black)
				BackGroundColor = New SolidBrush(Color.FromArgb(255, 255, 255))
			Case Else
				MessageString = "不明"
				MsgColor = New SolidBrush(e.ForeColor)
				BackGroundColor = New SolidBrush(e.BackColor)
		End Select
		e.Graphics.FillRectangle(BackGroundColor, e.Bounds)
		e.Graphics.DrawString(MessageString, lstBackgroundColor.Font, MsgColor, e.Bounds)
		MsgColor.Dispose()
		BackGroundColor.Dispose()
	End Sub

	''' <summary>
	''' Enables the thresholds for the channels that make up the chosen color, for example red and
	''' green for yellow. EraseBackground passes 0 for a disabled threshold, so that channel only
	''' has to be above 0.
	''' </summary>
	Private Sub lstBackgroundColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstBackgroundColor.SelectedIndexChanged
		'選択色によって、設定できるスレッショルドらを制限
		Select Case lstBackgroundColor.SelectedIndex
			Case 0 '赤
				nudRedTh.Enabled = True
				nudGreenTh.Enabled = False
				nudBlueTh.Enabled = False
			Case 1 '緑
				nudRedTh.Enabled = False
				nudGreenTh.Enabled = True
				nudBlueTh.Enabled = False
			Case 2 '黄
				nudRedTh.Enabled = True
				nudGreenTh.Enabled = True
				nudBlueTh.Enabled = False
			Case 3 '青
				nudRedTh.Enabled = False
				nudGreenTh.Enabled = False
				nudBlueTh.Enabled = True
			Case 4 '紫
				nudRedTh.Enabled = True
				nudGreenTh.Enabled = False
				nudBlueTh.Enabled = True
			Case 5 '水
				nudRedTh.Enabled = False
				nudGreenTh.Enabled = True
				nudBlueTh.Enabled = True
			Case 6 '白
				nudRedTh.Enabled = True
				nudGreenTh.Enabled = True
				nudBlueTh.Enabled = True
			Case Else
				nudRedTh.Enabled = False
				nudGreenTh.Enabled = False
				nudBlueTh.Enabled = False
		End Select
	End Sub

	Private Sub optOutput_CheckedChanged(sender As Object, e As EventArgs) Handles optOutputJpeg.CheckedChanged, optOutputPng.CheckedChanged, optOutputBmp.CheckedChanged, optOutputTiff.CheckedChanged
		'ボタン状態の更新
		SetButtonStatus()
	End Sub

	''' <summary>
	''' Files already in the list, compared as exact strings, are skipped. A cancelled dialog adds
	''' nothing but still refreshes the buttons.
	''' </summary>
	Private Sub cmdAddSrcFile_Click(sender As Object, e As EventArgs) Handles cmdAddSrcFile.Click
		Dim FileName As String
		If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			'リストに選択されたファイルを追加する
			For Each FileName In OpenFileDialog1.FileNames
				'すでに存在するファイルでなければ追加する
				If lstSrcFiles.Items.Contains(FileName) = False Then
					lstSrcFiles.Items.Add(FileName)
				End If
			Next
		End If
		'ボタン状態の更新
		SetButtonStatus()
	End Sub

	Private Sub lstSrcFiles_Click(sender As Object, e As EventArgs) Handles lstSrcFiles.Click
		' The list stays enabled during a run, so a click then, or on no entry, previews nothing.
		If fProcessing = False AndAlso lstSrcFiles.SelectedItems.Count > 0 Then
			ShowPreview()
		End If
	End Sub

	Private Sub lstSrcFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSrcFiles.SelectedIndexChanged
		'ボタン状態の更新
		SetButtonStatus()
	End Sub

	Private Sub cmdRmvSrcFile_Click(sender As Object, e As EventArgs) Handles cmdRmvSrcFile.Click
		' Always removes the last selected item, so that the indices of the other selected items
		' stay valid (Mono does not shift the selection when an item is removed).
		While lstSrcFiles.SelectedItems.Count > 0
			'選択されたファイルをリストから削除する
			lstSrcFiles.Items.RemoveAt(lstSrcFiles.SelectedIndices(lstSrcFiles.SelectedIndices.Count - 1))
		End While
		'ボタン状態の更新
		SetButtonStatus()
	End Sub

	Private Sub cmdDstSelect_Click(sender As Object, e As EventArgs) Handles cmdDstSelect.Click
		' The dialog opens at the current destination, and the text is kept on cancel.
		FolderBrowserDialog1.SelectedPath = txtDstDirectory.Text
		If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			txtDstDirectory.Text = FolderBrowserDialog1.SelectedPath
		End If
		'ボタン状態の更新
		SetButtonStatus()
	End Sub

	Private Sub ShowPreview()
		ProcessFiles(True)
	End Sub
	''' <summary>
	''' In a batch, each listed file is saved under its base name plus the chosen extension in the
	''' destination folder, so two sources with the same base name share one output path. A preview
	''' handles only the selected entry, on one thread. A file that fails is reported by
	''' EraseBackground and the loop goes on, while an abort ends the loop.
	''' </summary>
	Private Sub ProcessFiles(previewOnly As Boolean)
		Dim Info As EraseBackgroundInformations = New EraseBackgroundInformations()

		'中止フラグを確実に下ろす
		fAbort = False

		'プレビューオンリーかどうか
		Info.PreviewOnly = previewOnly

		'出力形式によってエンコーダパラメタを変える
		Dim OutputFileExtension As String
		If (optOutputJpeg.Checked) Then
			OutputFileExtension = ".jpg"
			Info.ImageFormat = ImageFormat.Jpeg
		ElseIf optOutputPng.Checked Then
			OutputFileExtension = ".png"
			Info.ImageFormat = ImageFormat.Png
		ElseIf optOutputBmp.Checked Then
			OutputFileExtension = ".bmp"
			Info.ImageFormat = ImageFormat.Bmp
		Else
			OutputFileExtension = ".tif"
			Info.ImageFormat = ImageFormat.Tiff
		End If

		Dim OutputFileName As String
		Dim SrcFileName As String
		Dim DstFileName As String
		'プレビューオンリーかどうか
		If (previewOnly = False) Then
			'リストに登録されているすべてのファイルを処理する

			For Each SrcFileName In lstSrcFiles.Items
				'出力ファイル名を決定
				OutputFileName = Path.GetFileNameWithoutExtension(SrcFileName) & OutputFileExtension
				'出力ファイル名（パス付き）を決定
				DstFileName = Path.Combine(txtDstDirectory.Text, OutputFileName)
				Info.SrcFileName = SrcFileName
				Info.DstFileName = DstFileName
				' A batch uses every core, with one strip per thread.
				Info.MaxThreads = Environment.ProcessorCount
				EraseBackground(Info)
				'中止されたら残りのファイルは処理しない
				If fAbort = True Then
					Exit For
				End If
			Next
		Else
			'現在選択されているファイルのみ処理する
			SrcFileName = lstSrcFiles.SelectedItem
			Info.SrcFileName = SrcFileName
			Info.MaxThreads = 1
			EraseBackground(Info)
		End If
	End Sub

	''' <summary>
	''' Runs the whole batch on the UI thread, and the form responds only through the message
	''' pumping inside EraseBackground. The flag keeps the other buttons and list previews off until
	''' the batch returns.
	''' </summary>
	Private Sub cmdStartProcess_Click(sender As Object, e As EventArgs) Handles cmdStartProcess.Click
		fProcessing = True
		SetButtonStatus()

		ProcessFiles(False)

		fProcessing = False
		SetButtonStatus()
	End Sub

	Private Sub ShowMessage(message As String)
		txtMessage.Text = message
		' Update forces the status strip to repaint at once, because the UI thread stays busy
		' until the file is done.
		StatusStrip1.Update()
	End Sub
	Private Sub ShowMessage(fileName As String, message As String)
		ShowMessage(Path.GetFileName(fileName) & ": " & message)
	End Sub

	Private Sub EraseBackground(ei As EraseBackgroundInformations)
		' One record and one thread per strip, so MaxThreads must be at least 1.
		Dim ebwi(ei.MaxThreads - 1) As EraseBackgroundWorkerInformations
		Dim eraseThread(ei.MaxThreads - 1) As Thread

		Try
			ShowMessage(ei.SrcFileName, "ファイルをオープン中")
			'ファイルが存在するか
			If (File.Exists(ei.SrcFileName) = False) Then
				Throw New FileNotFoundException(ei.SrcFileName)
			End If

			ShowMessage(ei.SrcFileName, "プレビューを生成中")

			'メモリの整理
			GC.Collect()

			'画像オープン
			Dim SrcBmp As Bitmap = Bitmap.FromFile(ei.SrcFileName)

			'プレビュー画像はプレビューボックス中央に描画する
			Dim PreviewBmp As Bitmap
			Dim ResizeRatio As Single
			Dim ResizeRatioX As Single
			Dim ResizeRatioY As Single
			' The smaller of the two ratios makes the preview fit the picture box on both axes. An
			' 800x400 image in a 400x300 box gives 0.5 and 0.75, so the ratio is 0.5 and the
			' preview is 400x200.
			ResizeRatioX = CSng(picPreview.Width / SrcBmp.Width)
			ResizeRatioY = CSng(picPreview.Height / SrcBmp.Height)
			If ResizeRatioX < ResizeRatioY Then
				ResizeRatio = ResizeRatioX
			Else
				ResizeRatio = ResizeRatioY
			End If
			' A batch works on a full-size copy and a preview on the shrunk one. In both cases the
			' copy lets the loaded image be disposed right after.
			If ei.PreviewOnly = False Then
				PreviewBmp = New Bitmap(SrcBmp, SrcBmp.Width, SrcBmp.Height)
			Else
				PreviewBmp = New Bitmap(SrcBmp, CInt(SrcBmp.Width * ResizeRatio), CInt(SrcBmp.Height * ResizeRatio))
			End If
			SrcBmp.Dispose()

			'プレビュー表示
			Dim OldPreviewBmp As Image = picPreview.Image
			picPreview.Image = PreviewBmp
			If OldPreviewBmp IsNot Nothing Then
				OldPreviewBmp.Dispose()
			End If

			ShowMessage(ei.SrcFileName, "画像を分割中")
			'作業用BMP作成
			Dim WorkerLineCount As Integer
			' The last strip takes whatever rows the division leaves over. For example, a height
			' of 11 with 4 threads gives 11 \ 4 = 2, so the strips are rows 0-1, 2-3, 4-5 and 6-10.
			WorkerLineCount = PreviewBmp.Height \ ei.MaxThreads
			' Progress is counted in rows of the working image.
			barProgress.Maximum = PreviewBmp.Height
			barProgress.Value = 0
			barProgress.Visible = True

			Dim i As Integer
			For i = 0 To ei.MaxThreads - 1
				ebwi(i) = New EraseBackgroundWorkerInformations
				ebwi(i).StartLine = WorkerLineCount * i
				ebwi(i).EndLine = IIf(i = ei.MaxThreads - 1, _
							  PreviewBmp.Height - 1, _
							  WorkerLineCount * i + WorkerLineCount - 1)
				'分割した矩形をBMPに描画
				ebwi(i).Bmp = New Bitmap(PreviewBmp.Width, ebwi(i).EndLine - ebwi(i).StartLine + 2, PixelFormat.Format32bppArgb)
				Using G As Graphics = Graphics.FromImage(ebwi(i).Bmp)
					G.DrawImage(PreviewBmp, 0, 0, Rectangle.FromLTRB(0, ebwi(i).StartLine, PreviewBmp.Width, ebwi(i).EndLine + 1), GraphicsUnit.Pixel)
				End Using

				' A disabled threshold becomes 0. Every value is copied into the record before any
				' thread starts, so the workers never touch the controls.
				ebwi(i).RedTh = IIf(nudRedTh.Enabled, nudRedTh.Value, 0)
				ebwi(i).GreenTh = IIf(nudGreenTh.Enabled, nudGreenTh.Value, 0)
				ebwi(i).BlueTh = IIf(nudBlueTh.Enabled, nudBlueTh.Value, 0)
				ebwi(i).ProcessedLineCount = 0
				ebwi(i).Done = False
				ebwi(i).GrayScale = chkGrayScale.Checked
			Next

			ShowMessage(ei.SrcFileName, "背景を消去中")

			'マルチスレッドで背景消去処理
			For i = 0 To ei.MaxThreads - 1
				eraseThread(i) = New Thread(AddressOf EraseBackgroundWorker)
				eraseThread(i).Start(ebwi(i))
			Next

			Dim allDone As Boolean
			Dim ProcessedLineCount As Integer
			' Polls rather than blocks. Join(10) waits up to 10 ms for each unfinished thread and
			' returns at once for a finished one, and DoEvents lets abort clicks and repaints
			' through. The loop ends only after a pass in which every Join succeeded.
			Do
				ProcessedLineCount = 0
				allDone = True
				For i = 0 To ei.MaxThreads - 1
					'スレッドの完了を待つ
					If eraseThread(i).Join(10) = False Then
						allDone = False
						Application.DoEvents()
					End If
					'処理完了ラインカウント
					ProcessedLineCount += ebwi(i).ProcessedLineCount
				Next

				' Each strip processes one extra row, so the sum can reach Height plus MaxThreads.
				' For example, 11 rows on 4 threads give strip bitmaps of 3, 3, 3 and 6 rows, 15
				' in all. The cap keeps the value within the bar's Maximum, which would otherwise
				' throw.
				If PreviewBmp.Height < ProcessedLineCount Then
					ProcessedLineCount = PreviewBmp.Height
				End If
				barProgress.Value = ProcessedLineCount
			Loop While allDone = False

			ShowMessage(ei.SrcFileName, "画像を合成中")

			' The red fill shows only where a strip pixel is not fully opaque. Strips are drawn
			' top to bottom at their StartLine, so each strip's extra row lands on the next
			' strip's first row, which is drawn afterwards, and the last strip's extra row falls
			' outside the image.
			Using G As Graphics = Graphics.FromImage(PreviewBmp), RedBrush As New SolidBrush(Color.FromArgb(255, 0, 0))
				'赤く塗りつぶし
				G.FillRectangle(RedBrush, 0, 0, PreviewBmp.Width, PreviewBmp.Height)
				'処理済み部分を描画
				For i = 0 To ei.MaxThreads - 1
					G.DrawImage(ebwi(i).Bmp, _
						0, ebwi(i).StartLine)
					' All workers have ended by now, so their bitmaps can be disposed.
					ebwi(i).Bmp.Dispose()
				Next
			End Using

			'プレビューに表示
			picPreview.Image = PreviewBmp

			' An aborted image is only shown, not saved.
			If ei.PreviewOnly = False AndAlso fAbort = False Then
				ShowMessage(ei.DstFileName, "ファイルを保存中")
				PreviewBmp.Save(ei.DstFileName, ei.ImageFormat)
			End If
		Catch ex As Exception
			' Any failure, including a missing file, ends only this file, and ProcessFiles then
			' moves on to the next one.
			MsgBox("処理を中止しました。" & vbCrLf & "理由: " & ex.Message, MsgBoxStyle.Exclamation)
		Finally
			' Runs on success and on failure, so the bar and the status text are always reset.
			barProgress.Visible = False
			txtMessage.Text = ""
		End Try
	End Sub


	''' <summary>
	''' Runs on its own thread over one strip. A pixel becomes white only when all three channels
	''' exceed their thresholds; for example, (30, 220, 40) with a green threshold of 200 and the
	''' others at 0 turns white, while (0, 220, 40) does not. Every other pixel is grayed or kept.
	''' The worker reads and writes only its own strip bitmap.
	''' </summary>
	Private Sub EraseBackgroundWorker(ebwi As EraseBackgroundWorkerInformations)
		'スレッド実行関数
		Dim brightness As Integer

		Dim PixelColor As Color
		Dim White As Color = Color.FromArgb(255, 255, 255)
		Dim Sw As New Stopwatch()

		'処理時間計測開始
		Sw.Start()

		Dim x As Integer
		Dim y As Integer

		For y = 0 To ebwi.Bmp.Height - 1
			For x = 0 To ebwi.Bmp.Width - 1
				PixelColor = ebwi.Bmp.GetPixel(x, y)
				'しきい値を超えていれば、像をきれいに消す
				If (PixelColor.R > ebwi.RedTh AndAlso _
					PixelColor.G > ebwi.GreenTh AndAlso _
					PixelColor.B > ebwi.BlueTh) Then
					'きれいに消す
					ebwi.Bmp.SetPixel(x, y, White)
				ElseIf (ebwi.GrayScale = True) Then
					'そうでない場合は、グレースケール化（グレースケール指定時）
					brightness = CInt(PixelColor.R * 0.2) + _
								 CInt(PixelColor.G * 0.7) + _
								 CInt(PixelColor.B * 0.1)
					' The weights add up to 1 and each term is rounded on its own, so white gives
					' 51 + 178 + 26 = 255 and the value stays within 0 to 255.
					ebwi.Bmp.SetPixel(x, y, Color.FromArgb(brightness, brightness, brightness))
				Else
					'そうでない場合は、元の色のまま
					ebwi.Bmp.SetPixel(x, y, PixelColor)
				End If
			Next

			' Counted after each row, so the polling loop sees progress row by row.
			ebwi.ProcessedLineCount += 1
			' The abort flag is set on the UI thread and checked after each finished row. The
			' strips are still composited for the preview after an abort.
			If Volatile.Read(fAbort) Then
				Exit For
			End If
		Next

		Sw.Stop()

		ebwi.Done = True
	End Sub

	''' <summary>
	''' Only raises the flag. It takes effect when each worker finishes its current row and the
	''' polling loop sees the threads end, and clicks reach here through the DoEvents calls in that
	''' loop.
	''' </summary>
	Private Sub cmdAbortProcess_Click(sender As Object, e As EventArgs) Handles cmdAbortProcess.Click
		'中止フラグを立てる
		Volatile.Write(fAbort, True)
	End Sub
End Class
