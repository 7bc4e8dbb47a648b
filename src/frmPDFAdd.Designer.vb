<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDFAdd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDFAdd))
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtFileBase = New System.Windows.Forms.TextBox()
        Me.lstFileAdd = New System.Windows.Forms.ListBox()
        Me.objMenuAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuDelOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOpenPDFAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblBaseFile = New System.Windows.Forms.Label()
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.cmdShurtCut = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.lstPage = New System.Windows.Forms.CheckedListBox()
        Me.objMenuDel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuUnSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOpenPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdSerachPage = New System.Windows.Forms.Button()
        Me.chkDelete = New System.Windows.Forms.CheckBox()
        Me.chk90Left = New System.Windows.Forms.CheckBox()
        Me.chkAdd = New System.Windows.Forms.CheckBox()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExplorer = New System.Windows.Forms.Button()
        Me.cmbInput = New System.Windows.Forms.ComboBox()
        Me.chkCutOut = New System.Windows.Forms.CheckBox()
        Me.panCutOut = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNumTo = New System.Windows.Forms.TextBox()
        Me.txtNumFrom = New System.Windows.Forms.TextBox()
        Me.lblPageMax = New System.Windows.Forms.Label()
        Me.chk90Right = New System.Windows.Forms.CheckBox()
        Me.ChkInput = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdUnSelectAll = New System.Windows.Forms.Button()
        Me.objStatus.SuspendLayout()
        Me.objMenuAdd.SuspendLayout()
        Me.objMenuDel.SuspendLayout()
        Me.panCutOut.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdStart.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdStart.Location = New System.Drawing.Point(5, 3)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(71, 49)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.TabStop = False
        Me.cmdStart.Text = "開始"
        Me.objToolTip.SetToolTip(Me.cmdStart, "処理を開始します")
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Silver
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(430, 2)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(59, 49)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "終了"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objProgressBar, Me.lblMessageStatus})
        Me.objStatus.Location = New System.Drawing.Point(0, 332)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(494, 24)
        Me.objStatus.TabIndex = 3
        Me.objStatus.Text = "StatusStrip1"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 18)
        '
        'lblMessageStatus
        '
        Me.lblMessageStatus.BackColor = System.Drawing.Color.Green
        Me.lblMessageStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblMessageStatus.ForeColor = System.Drawing.Color.White
        Me.lblMessageStatus.Name = "lblMessageStatus"
        Me.lblMessageStatus.Size = New System.Drawing.Size(16, 19)
        Me.lblMessageStatus.Text = "-"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(107, 233)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(291, 31)
        Me.lblMessage.TabIndex = 4
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFileBase
        '
        Me.txtFileBase.AccessibleRole = System.Windows.Forms.AccessibleRole.TitleBar
        Me.txtFileBase.BackColor = System.Drawing.Color.Navy
        Me.txtFileBase.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFileBase.ForeColor = System.Drawing.Color.White
        Me.txtFileBase.Location = New System.Drawing.Point(5, 132)
        Me.txtFileBase.Multiline = True
        Me.txtFileBase.Name = "txtFileBase"
        Me.txtFileBase.ReadOnly = True
        Me.txtFileBase.Size = New System.Drawing.Size(439, 41)
        Me.txtFileBase.TabIndex = 5
        Me.txtFileBase.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileBase, "PDFファイルをドラッグ&ドロップしてください")
        '
        'lstFileAdd
        '
        Me.lstFileAdd.ContextMenuStrip = Me.objMenuAdd
        Me.lstFileAdd.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFileAdd.FormattingEnabled = True
        Me.lstFileAdd.Location = New System.Drawing.Point(5, 197)
        Me.lstFileAdd.Name = "lstFileAdd"
        Me.lstFileAdd.Size = New System.Drawing.Size(484, 134)
        Me.lstFileAdd.TabIndex = 6
        Me.lstFileAdd.TabStop = False
        '
        'objMenuAdd
        '
        Me.objMenuAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuDelOne, Me.objMenuDelAll, Me.ToolStripMenuItem2, Me.mnuOpenPDFAdd})
        Me.objMenuAdd.Name = "objMenu"
        Me.objMenuAdd.Size = New System.Drawing.Size(128, 76)
        '
        'objMenuDelOne
        '
        Me.objMenuDelOne.Name = "objMenuDelOne"
        Me.objMenuDelOne.Size = New System.Drawing.Size(127, 22)
        Me.objMenuDelOne.Text = "選択削除"
        '
        'objMenuDelAll
        '
        Me.objMenuDelAll.Name = "objMenuDelAll"
        Me.objMenuDelAll.Size = New System.Drawing.Size(127, 22)
        Me.objMenuDelAll.Text = "すべて削除"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(124, 6)
        '
        'mnuOpenPDFAdd
        '
        Me.mnuOpenPDFAdd.Name = "mnuOpenPDFAdd"
        Me.mnuOpenPDFAdd.Size = New System.Drawing.Size(127, 22)
        Me.mnuOpenPDFAdd.Text = "PDFを開く"
        '
        'lblBaseFile
        '
        Me.lblBaseFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBaseFile.Location = New System.Drawing.Point(3, 115)
        Me.lblBaseFile.Name = "lblBaseFile"
        Me.lblBaseFile.Size = New System.Drawing.Size(145, 18)
        Me.lblBaseFile.TabIndex = 8
        Me.lblBaseFile.Text = "① ベース : PDFファイル"
        Me.lblBaseFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle2
        '
        Me.lblTitle2.AutoSize = True
        Me.lblTitle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle2.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle2.Location = New System.Drawing.Point(2, 180)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(249, 12)
        Me.lblTitle2.TabIndex = 9
        Me.lblTitle2.Text = "② 追加 : PDF : ファイル　(右クリックでリスト内削除)"
        '
        'cmdShurtCut
        '
        Me.cmdShurtCut.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShurtCut.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdShurtCut.Location = New System.Drawing.Point(371, 109)
        Me.cmdShurtCut.Name = "cmdShurtCut"
        Me.cmdShurtCut.Size = New System.Drawing.Size(118, 24)
        Me.cmdShurtCut.TabIndex = 11
        Me.cmdShurtCut.TabStop = False
        Me.cmdShurtCut.Text = "DeskTopショートカット"
        Me.objToolTip.SetToolTip(Me.cmdShurtCut, "デスクトップにショートカットを作成します")
        Me.cmdShurtCut.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdClear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(371, 3)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(53, 48)
        Me.cmdClear.TabIndex = 12
        Me.cmdClear.TabStop = False
        Me.cmdClear.Text = "クリア"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'lstPage
        '
        Me.lstPage.CheckOnClick = True
        Me.lstPage.ContextMenuStrip = Me.objMenuDel
        Me.lstPage.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstPage.FormattingEnabled = True
        Me.lstPage.Location = New System.Drawing.Point(209, 201)
        Me.lstPage.Name = "lstPage"
        Me.lstPage.Size = New System.Drawing.Size(280, 94)
        Me.lstPage.TabIndex = 14
        Me.lstPage.TabStop = False
        Me.lstPage.Visible = False
        '
        'objMenuDel
        '
        Me.objMenuDel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuUnSelectAll, Me.objMenuSelectAll, Me.ToolStripMenuItem1, Me.mnuOpenPDF})
        Me.objMenuDel.Name = "objMenu"
        Me.objMenuDel.Size = New System.Drawing.Size(158, 76)
        '
        'objMenuUnSelectAll
        '
        Me.objMenuUnSelectAll.Name = "objMenuUnSelectAll"
        Me.objMenuUnSelectAll.Size = New System.Drawing.Size(157, 22)
        Me.objMenuUnSelectAll.Text = "すべて選択解除"
        '
        'objMenuSelectAll
        '
        Me.objMenuSelectAll.Name = "objMenuSelectAll"
        Me.objMenuSelectAll.Size = New System.Drawing.Size(157, 22)
        Me.objMenuSelectAll.Text = "すべて選択"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(154, 6)
        '
        'mnuOpenPDF
        '
        Me.mnuOpenPDF.Name = "mnuOpenPDF"
        Me.mnuOpenPDF.Size = New System.Drawing.Size(157, 22)
        Me.mnuOpenPDF.Text = "PDFファイルを開く"
        '
        'cmdSerachPage
        '
        Me.cmdSerachPage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSerachPage.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSerachPage.Location = New System.Drawing.Point(283, 3)
        Me.cmdSerachPage.Name = "cmdSerachPage"
        Me.cmdSerachPage.Size = New System.Drawing.Size(82, 48)
        Me.cmdSerachPage.TabIndex = 15
        Me.cmdSerachPage.TabStop = False
        Me.cmdSerachPage.Text = "ページ情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "取得"
        Me.cmdSerachPage.UseVisualStyleBackColor = False
        Me.cmdSerachPage.Visible = False
        '
        'chkDelete
        '
        Me.chkDelete.AutoSize = True
        Me.chkDelete.Location = New System.Drawing.Point(82, 35)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(52, 17)
        Me.chkDelete.TabIndex = 23
        Me.chkDelete.TabStop = False
        Me.chkDelete.Text = "削除"
        Me.chkDelete.UseVisualStyleBackColor = True
        '
        'chk90Left
        '
        Me.chk90Left.AutoSize = True
        Me.chk90Left.Location = New System.Drawing.Point(148, 12)
        Me.chk90Left.Name = "chk90Left"
        Me.chk90Left.Size = New System.Drawing.Size(133, 17)
        Me.chk90Left.TabIndex = 24
        Me.chk90Left.TabStop = False
        Me.chk90Left.Text = "▲90 (反時計まわり)"
        Me.chk90Left.UseVisualStyleBackColor = True
        '
        'chkAdd
        '
        Me.chkAdd.AutoSize = True
        Me.chkAdd.Checked = True
        Me.chkAdd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAdd.Location = New System.Drawing.Point(82, 12)
        Me.chkAdd.Name = "chkAdd"
        Me.chkAdd.Size = New System.Drawing.Size(52, 17)
        Me.chkAdd.TabIndex = 26
        Me.chkAdd.TabStop = False
        Me.chkAdd.Text = "追加"
        Me.chkAdd.UseVisualStyleBackColor = True
        '
        'cmdExplorer
        '
        Me.cmdExplorer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExplorer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExplorer.Image = My.Resources.Resources.EXPLORE2
        Me.cmdExplorer.Location = New System.Drawing.Point(445, 132)
        Me.cmdExplorer.Name = "cmdExplorer"
        Me.cmdExplorer.Size = New System.Drawing.Size(45, 41)
        Me.cmdExplorer.TabIndex = 30
        Me.cmdExplorer.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdExplorer, "エクスプローラーを起動する")
        Me.cmdExplorer.UseVisualStyleBackColor = False
        '
        'cmbInput
        '
        Me.cmbInput.BackColor = System.Drawing.Color.White
        Me.cmbInput.FormattingEnabled = True
        Me.cmbInput.Location = New System.Drawing.Point(147, 55)
        Me.cmbInput.Name = "cmbInput"
        Me.cmbInput.Size = New System.Drawing.Size(64, 21)
        Me.cmbInput.TabIndex = 33
        Me.cmbInput.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbInput, "思ったように回転しないときは、角度を指定してください")
        '
        'chkCutOut
        '
        Me.chkCutOut.AutoSize = True
        Me.chkCutOut.Location = New System.Drawing.Point(82, 86)
        Me.chkCutOut.Name = "chkCutOut"
        Me.chkCutOut.Size = New System.Drawing.Size(62, 17)
        Me.chkCutOut.TabIndex = 27
        Me.chkCutOut.TabStop = False
        Me.chkCutOut.Text = "切抜き"
        Me.chkCutOut.UseVisualStyleBackColor = True
        '
        'panCutOut
        '
        Me.panCutOut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panCutOut.Controls.Add(Me.Label2)
        Me.panCutOut.Controls.Add(Me.txtNumTo)
        Me.panCutOut.Controls.Add(Me.txtNumFrom)
        Me.panCutOut.Location = New System.Drawing.Point(147, 80)
        Me.panCutOut.Name = "panCutOut"
        Me.panCutOut.Size = New System.Drawing.Size(206, 31)
        Me.panCutOut.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(96, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "～"
        '
        'txtNumTo
        '
        Me.txtNumTo.Location = New System.Drawing.Point(126, 4)
        Me.txtNumTo.MaxLength = 5
        Me.txtNumTo.Name = "txtNumTo"
        Me.txtNumTo.Size = New System.Drawing.Size(51, 20)
        Me.txtNumTo.TabIndex = 1
        '
        'txtNumFrom
        '
        Me.txtNumFrom.Location = New System.Drawing.Point(36, 4)
        Me.txtNumFrom.MaxLength = 5
        Me.txtNumFrom.Name = "txtNumFrom"
        Me.txtNumFrom.Size = New System.Drawing.Size(51, 20)
        Me.txtNumFrom.TabIndex = 0
        '
        'lblPageMax
        '
        Me.lblPageMax.BackColor = System.Drawing.Color.Green
        Me.lblPageMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPageMax.ForeColor = System.Drawing.Color.White
        Me.lblPageMax.Location = New System.Drawing.Point(425, 177)
        Me.lblPageMax.Name = "lblPageMax"
        Me.lblPageMax.Size = New System.Drawing.Size(65, 18)
        Me.lblPageMax.TabIndex = 29
        Me.lblPageMax.Text = "-"
        Me.lblPageMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk90Right
        '
        Me.chk90Right.AutoSize = True
        Me.chk90Right.Location = New System.Drawing.Point(148, 35)
        Me.chk90Right.Name = "chk90Right"
        Me.chk90Right.Size = New System.Drawing.Size(120, 17)
        Me.chk90Right.TabIndex = 25
        Me.chk90Right.TabStop = False
        Me.chk90Right.Text = "＋90 (時計まわり)"
        Me.chk90Right.UseVisualStyleBackColor = True
        '
        'ChkInput
        '
        Me.ChkInput.AutoSize = True
        Me.ChkInput.Location = New System.Drawing.Point(82, 58)
        Me.ChkInput.Name = "ChkInput"
        Me.ChkInput.Size = New System.Drawing.Size(52, 17)
        Me.ChkInput.TabIndex = 32
        Me.ChkInput.TabStop = False
        Me.ChkInput.Text = "回転"
        Me.ChkInput.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(218, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "※ 回転の角度を、選択または手入力"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelectAll.Location = New System.Drawing.Point(283, 175)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(53, 22)
        Me.cmdSelectAll.TabIndex = 35
        Me.cmdSelectAll.TabStop = False
        Me.cmdSelectAll.Text = "全選択"
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        '
        'cmdUnSelectAll
        '
        Me.cmdUnSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUnSelectAll.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUnSelectAll.Location = New System.Drawing.Point(342, 175)
        Me.cmdUnSelectAll.Name = "cmdUnSelectAll"
        Me.cmdUnSelectAll.Size = New System.Drawing.Size(53, 22)
        Me.cmdUnSelectAll.TabIndex = 36
        Me.cmdUnSelectAll.TabStop = False
        Me.cmdUnSelectAll.Text = "解除"
        Me.cmdUnSelectAll.UseVisualStyleBackColor = False
        '
        'frmPDFAdd
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(494, 356)
        Me.Controls.Add(Me.cmdUnSelectAll)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbInput)
        Me.Controls.Add(Me.ChkInput)
        Me.Controls.Add(Me.cmdExplorer)
        Me.Controls.Add(Me.lblPageMax)
        Me.Controls.Add(Me.panCutOut)
        Me.Controls.Add(Me.chkCutOut)
        Me.Controls.Add(Me.chkAdd)
        Me.Controls.Add(Me.chk90Right)
        Me.Controls.Add(Me.chk90Left)
        Me.Controls.Add(Me.chkDelete)
        Me.Controls.Add(Me.cmdSerachPage)
        Me.Controls.Add(Me.lstPage)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdShurtCut)
        Me.Controls.Add(Me.lblTitle2)
        Me.Controls.Add(Me.lblBaseFile)
        Me.Controls.Add(Me.txtFileBase)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lstFileAdd)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPDFAdd"
        Me.Text = "PDF File 追加 / 削除 / 回転 / 切り抜き"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.objMenuAdd.ResumeLayout(False)
        Me.objMenuDel.ResumeLayout(False)
        Me.panCutOut.ResumeLayout(False)
        Me.panCutOut.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdStart As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents lblMessageStatus As ToolStripStatusLabel
    Friend WithEvents objProgressBar As ToolStripProgressBar
    Friend WithEvents lblMessage As Label
    Friend WithEvents txtFileBase As TextBox
    Friend WithEvents lstFileAdd As ListBox
    Friend WithEvents lblBaseFile As Label
    Friend WithEvents lblTitle2 As Label
    Friend WithEvents objMenuAdd As ContextMenuStrip
    Friend WithEvents objMenuDelOne As ToolStripMenuItem
    Friend WithEvents objMenuDelAll As ToolStripMenuItem
    Friend WithEvents cmdShurtCut As Button
    Friend WithEvents cmdClear As Button
    Friend WithEvents lstPage As CheckedListBox
    Friend WithEvents cmdSerachPage As Button
    Friend WithEvents objMenuDel As ContextMenuStrip
    Friend WithEvents objMenuUnSelectAll As ToolStripMenuItem
    Friend WithEvents objMenuSelectAll As ToolStripMenuItem
    Friend WithEvents chkDelete As CheckBox
    Friend WithEvents chk90Left As CheckBox
    Friend WithEvents chkAdd As CheckBox
    Friend WithEvents objToolTip As ToolTip
    Friend WithEvents chkCutOut As CheckBox
    Friend WithEvents panCutOut As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNumTo As TextBox
    Friend WithEvents txtNumFrom As TextBox
    Friend WithEvents lblPageMax As Label
    Friend WithEvents cmdExplorer As Button
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuOpenPDF As ToolStripMenuItem
    Friend WithEvents mnuOpenPDFAdd As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents chk90Right As CheckBox
    Friend WithEvents ChkInput As CheckBox
    Friend WithEvents cmbInput As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdSelectAll As Button
    Friend WithEvents cmdUnSelectAll As Button
End Class
