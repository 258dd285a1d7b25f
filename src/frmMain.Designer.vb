<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
		Me.txtMessage = New System.Windows.Forms.ToolStripStatusLabel()
		Me.barProgress = New System.Windows.Forms.ToolStripProgressBar()
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.cmdDstSelect = New System.Windows.Forms.Button()
		Me.txtDstDirectory = New System.Windows.Forms.TextBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.optOutputTiff = New System.Windows.Forms.RadioButton()
		Me.optOutputBmp = New System.Windows.Forms.RadioButton()
		Me.optOutputPng = New System.Windows.Forms.RadioButton()
		Me.optOutputJpeg = New System.Windows.Forms.RadioButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.cmdRmvSrcFile = New System.Windows.Forms.Button()
		Me.lstSrcFiles = New System.Windows.Forms.ListBox()
		Me.cmdAddSrcFile = New System.Windows.Forms.Button()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.cmdAbortProcess = New System.Windows.Forms.Button()
		Me.cmdStartProcess = New System.Windows.Forms.Button()
		Me.picPreview = New System.Windows.Forms.PictureBox()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.nudBlueTh = New System.Windows.Forms.NumericUpDown()
		Me.nudGreenTh = New System.Windows.Forms.NumericUpDown()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.nudRedTh = New System.Windows.Forms.NumericUpDown()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lstBackgroundColor = New System.Windows.Forms.ComboBox()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.chkGrayScale = New System.Windows.Forms.CheckBox()
		Me.StatusStrip1.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox4.SuspendLayout()
		CType(Me.nudBlueTh, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudGreenTh, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudRedTh, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtMessage, Me.barProgress})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 420)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(394, 22)
		Me.StatusStrip1.TabIndex = 0
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'txtMessage
		'
		Me.txtMessage.Name = "txtMessage"
		Me.txtMessage.Size = New System.Drawing.Size(246, 17)
		Me.txtMessage.Spring = True
		Me.txtMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'barProgress
		'
		Me.barProgress.Name = "barProgress"
		Me.barProgress.Size = New System.Drawing.Size(100, 16)
		Me.barProgress.Visible = False
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox3)
		Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
		Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
		Me.SplitContainer1.Panel1MinSize = 200
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox5)
		Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
		Me.SplitContainer1.Panel2MinSize = 143
		Me.SplitContainer1.Size = New System.Drawing.Size(394, 420)
		Me.SplitContainer1.SplitterDistance = 236
		Me.SplitContainer1.TabIndex = 1
		'
		'GroupBox3
		'
		Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox3.Controls.Add(Me.cmdDstSelect)
		Me.GroupBox3.Controls.Add(Me.txtDstDirectory)
		Me.GroupBox3.Location = New System.Drawing.Point(12, 183)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(370, 43)
		Me.GroupBox3.TabIndex = 1
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "出力先"
		'
		'cmdDstSelect
		'
		Me.cmdDstSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdDstSelect.Location = New System.Drawing.Point(272, 14)
		Me.cmdDstSelect.Name = "cmdDstSelect"
		Me.cmdDstSelect.Size = New System.Drawing.Size(92, 27)
		Me.cmdDstSelect.TabIndex = 2
		Me.cmdDstSelect.Text = "選択"
		Me.cmdDstSelect.UseVisualStyleBackColor = True
		'
		'txtDstDirectory
		'
		Me.txtDstDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDstDirectory.Location = New System.Drawing.Point(6, 18)
		Me.txtDstDirectory.Name = "txtDstDirectory"
		Me.txtDstDirectory.ReadOnly = True
		Me.txtDstDirectory.Size = New System.Drawing.Size(260, 19)
		Me.txtDstDirectory.TabIndex = 0
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.optOutputTiff)
		Me.GroupBox2.Controls.Add(Me.optOutputBmp)
		Me.GroupBox2.Controls.Add(Me.optOutputPng)
		Me.GroupBox2.Controls.Add(Me.optOutputJpeg)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 137)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(370, 40)
		Me.GroupBox2.TabIndex = 0
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "出力形式"
		'
		'optOutputTiff
		'
		Me.optOutputTiff.AutoSize = True
		Me.optOutputTiff.Location = New System.Drawing.Point(169, 18)
		Me.optOutputTiff.Name = "optOutputTiff"
		Me.optOutputTiff.Size = New System.Drawing.Size(47, 16)
		Me.optOutputTiff.TabIndex = 0
		Me.optOutputTiff.Text = "TIFF"
		Me.optOutputTiff.UseVisualStyleBackColor = True
		'
		'optOutputBmp
		'
		Me.optOutputBmp.AutoSize = True
		Me.optOutputBmp.Location = New System.Drawing.Point(116, 18)
		Me.optOutputBmp.Name = "optOutputBmp"
		Me.optOutputBmp.Size = New System.Drawing.Size(47, 16)
		Me.optOutputBmp.TabIndex = 0
		Me.optOutputBmp.Text = "BMP"
		Me.optOutputBmp.UseVisualStyleBackColor = True
		'
		'optOutputPng
		'
		Me.optOutputPng.AutoSize = True
		Me.optOutputPng.Location = New System.Drawing.Point(64, 18)
		Me.optOutputPng.Name = "optOutputPng"
		Me.optOutputPng.Size = New System.Drawing.Size(46, 16)
		Me.optOutputPng.TabIndex = 0
		Me.optOutputPng.Text = "PNG"
		Me.optOutputPng.UseVisualStyleBackColor = True
		'
		'optOutputJpeg
		'
		Me.optOutputJpeg.AutoSize = True
		Me.optOutputJpeg.Location = New System.Drawing.Point(6, 18)
		Me.optOutputJpeg.Name = "optOutputJpeg"
		Me.optOutputJpeg.Size = New System.Drawing.Size(52, 16)
		Me.optOutputJpeg.TabIndex = 0
		Me.optOutputJpeg.Text = "JPEG"
		Me.optOutputJpeg.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.cmdRmvSrcFile)
		Me.GroupBox1.Controls.Add(Me.lstSrcFiles)
		Me.GroupBox1.Controls.Add(Me.cmdAddSrcFile)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(370, 122)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "ソースファイル"
		'
		'cmdRmvSrcFile
		'
		Me.cmdRmvSrcFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdRmvSrcFile.Location = New System.Drawing.Point(272, 51)
		Me.cmdRmvSrcFile.Name = "cmdRmvSrcFile"
		Me.cmdRmvSrcFile.Size = New System.Drawing.Size(92, 27)
		Me.cmdRmvSrcFile.TabIndex = 2
		Me.cmdRmvSrcFile.Text = "リストから削除"
		Me.cmdRmvSrcFile.UseVisualStyleBackColor = True
		'
		'lstSrcFiles
		'
		Me.lstSrcFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstSrcFiles.FormattingEnabled = True
		Me.lstSrcFiles.IntegralHeight = False
		Me.lstSrcFiles.ItemHeight = 12
		Me.lstSrcFiles.Location = New System.Drawing.Point(12, 18)
		Me.lstSrcFiles.Name = "lstSrcFiles"
		Me.lstSrcFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstSrcFiles.Size = New System.Drawing.Size(254, 98)
		Me.lstSrcFiles.TabIndex = 1
		'
		'cmdAddSrcFile
		'
		Me.cmdAddSrcFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAddSrcFile.Location = New System.Drawing.Point(272, 18)
		Me.cmdAddSrcFile.Name = "cmdAddSrcFile"
		Me.cmdAddSrcFile.Size = New System.Drawing.Size(92, 27)
		Me.cmdAddSrcFile.TabIndex = 2
		Me.cmdAddSrcFile.Text = "ファイルを追加"
		Me.cmdAddSrcFile.UseVisualStyleBackColor = True
		'
		'GroupBox5
		'
		Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox5.Controls.Add(Me.cmdAbortProcess)
		Me.GroupBox5.Controls.Add(Me.cmdStartProcess)
		Me.GroupBox5.Controls.Add(Me.picPreview)
		Me.GroupBox5.Location = New System.Drawing.Point(135, 3)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Size = New System.Drawing.Size(247, 174)
		Me.GroupBox5.TabIndex = 0
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "プレビュー"
		'
		'cmdAbortProcess
		'
		Me.cmdAbortProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAbortProcess.Location = New System.Drawing.Point(149, 51)
		Me.cmdAbortProcess.Name = "cmdAbortProcess"
		Me.cmdAbortProcess.Size = New System.Drawing.Size(92, 27)
		Me.cmdAbortProcess.TabIndex = 2
		Me.cmdAbortProcess.Text = "処理中止"
		Me.cmdAbortProcess.UseVisualStyleBackColor = True
		'
		'cmdStartProcess
		'
		Me.cmdStartProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdStartProcess.Location = New System.Drawing.Point(149, 18)
		Me.cmdStartProcess.Name = "cmdStartProcess"
		Me.cmdStartProcess.Size = New System.Drawing.Size(92, 27)
		Me.cmdStartProcess.TabIndex = 2
		Me.cmdStartProcess.Text = "処理開始"
		Me.cmdStartProcess.UseVisualStyleBackColor = True
		'
		'picPreview
		'
		Me.picPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picPreview.Location = New System.Drawing.Point(6, 18)
		Me.picPreview.Name = "picPreview"
		Me.picPreview.Size = New System.Drawing.Size(129, 150)
		Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.picPreview.TabIndex = 0
		Me.picPreview.TabStop = False
		'
		'GroupBox4
		'
		Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.GroupBox4.Controls.Add(Me.chkGrayScale)
		Me.GroupBox4.Controls.Add(Me.nudBlueTh)
		Me.GroupBox4.Controls.Add(Me.nudGreenTh)
		Me.GroupBox4.Controls.Add(Me.Label4)
		Me.GroupBox4.Controls.Add(Me.nudRedTh)
		Me.GroupBox4.Controls.Add(Me.Label3)
		Me.GroupBox4.Controls.Add(Me.Label2)
		Me.GroupBox4.Controls.Add(Me.Label1)
		Me.GroupBox4.Controls.Add(Me.lstBackgroundColor)
		Me.GroupBox4.Location = New System.Drawing.Point(12, 3)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(117, 174)
		Me.GroupBox4.TabIndex = 0
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "背景指定"
		'
		'nudBlueTh
		'
		Me.nudBlueTh.Location = New System.Drawing.Point(61, 106)
		Me.nudBlueTh.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.nudBlueTh.Name = "nudBlueTh"
		Me.nudBlueTh.Size = New System.Drawing.Size(49, 19)
		Me.nudBlueTh.TabIndex = 3
		Me.nudBlueTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.nudBlueTh.Value = New Decimal(New Integer() {150, 0, 0, 0})
		'
		'nudGreenTh
		'
		Me.nudGreenTh.Location = New System.Drawing.Point(61, 81)
		Me.nudGreenTh.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.nudGreenTh.Name = "nudGreenTh"
		Me.nudGreenTh.Size = New System.Drawing.Size(49, 19)
		Me.nudGreenTh.TabIndex = 3
		Me.nudGreenTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.nudGreenTh.Value = New Decimal(New Integer() {150, 0, 0, 0})
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(38, 108)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(17, 12)
		Me.Label4.TabIndex = 2
		Me.Label4.Text = "青"
		'
		'nudRedTh
		'
		Me.nudRedTh.Location = New System.Drawing.Point(61, 56)
		Me.nudRedTh.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
		Me.nudRedTh.Name = "nudRedTh"
		Me.nudRedTh.Size = New System.Drawing.Size(49, 19)
		Me.nudRedTh.TabIndex = 3
		Me.nudRedTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.nudRedTh.Value = New Decimal(New Integer() {150, 0, 0, 0})
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(38, 83)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(17, 12)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "緑"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(38, 58)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(17, 12)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "赤"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(6, 41)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(65, 12)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "スレッショルド"
		'
		'lstBackgroundColor
		'
		Me.lstBackgroundColor.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.lstBackgroundColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.lstBackgroundColor.FormattingEnabled = True
		Me.lstBackgroundColor.Items.AddRange(New Object() {"赤", "緑", "黄", "青", "紫", "水", "白"})
		Me.lstBackgroundColor.Location = New System.Drawing.Point(6, 18)
		Me.lstBackgroundColor.Name = "lstBackgroundColor"
		Me.lstBackgroundColor.Size = New System.Drawing.Size(105, 20)
		Me.lstBackgroundColor.TabIndex = 0
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
		Me.OpenFileDialog1.FilterIndex = 5
		Me.OpenFileDialog1.Multiselect = True
		Me.OpenFileDialog1.SupportMultiDottedExtensions = True
		'
		'Timer1
		'
		Me.Timer1.Interval = 500
		'
		'chkGrayScale
		'
		Me.chkGrayScale.AutoSize = True
		Me.chkGrayScale.Location = New System.Drawing.Point(6, 131)
		Me.chkGrayScale.Name = "chkGrayScale"
		Me.chkGrayScale.Size = New System.Drawing.Size(102, 16)
		Me.chkGrayScale.TabIndex = 3
		Me.chkGrayScale.Text = "グレースケール化"
		Me.chkGrayScale.UseVisualStyleBackColor = True
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(394, 442)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(410, 480)
		Me.Name = "frmMain"
		Me.Text = "BackgroundEraser"
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox5.ResumeLayout(False)
		CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		CType(Me.nudBlueTh, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudGreenTh, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudRedTh, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdDstSelect As System.Windows.Forms.Button
	Friend WithEvents txtDstDirectory As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents optOutputTiff As System.Windows.Forms.RadioButton
	Friend WithEvents optOutputBmp As System.Windows.Forms.RadioButton
	Friend WithEvents optOutputPng As System.Windows.Forms.RadioButton
	Friend WithEvents optOutputJpeg As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdRmvSrcFile As System.Windows.Forms.Button
	Friend WithEvents lstSrcFiles As System.Windows.Forms.ListBox
	Friend WithEvents cmdAddSrcFile As System.Windows.Forms.Button
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdAbortProcess As System.Windows.Forms.Button
	Friend WithEvents cmdStartProcess As System.Windows.Forms.Button
	Friend WithEvents picPreview As System.Windows.Forms.PictureBox
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents nudBlueTh As System.Windows.Forms.NumericUpDown
	Friend WithEvents nudGreenTh As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents nudRedTh As System.Windows.Forms.NumericUpDown
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lstBackgroundColor As System.Windows.Forms.ComboBox
	Friend WithEvents txtMessage As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents barProgress As System.Windows.Forms.ToolStripProgressBar
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents chkGrayScale As System.Windows.Forms.CheckBox

End Class
