<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayoytW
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLayoytW))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtLeft = New System.Windows.Forms.TextBox()
        Me.txtRight = New System.Windows.Forms.TextBox()
        Me.txtLow = New System.Windows.Forms.TextBox()
        Me.txtTop = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picPrint = New System.Windows.Forms.PictureBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSetString = New System.Windows.Forms.Button()
        Me.cmdApplyAll = New System.Windows.Forms.Button()
        Me.cmdHisOpen = New System.Windows.Forms.Button()
        Me.lblFileLogo = New System.Windows.Forms.Label()
        Me.cmbLogoPar = New System.Windows.Forms.ComboBox()
        Me.objStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objPicLine = New System.Windows.Forms.PictureBox()
        Me.lblTopL = New System.Windows.Forms.Label()
        Me.lblTopR = New System.Windows.Forms.Label()
        Me.lblLowL = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblLowR = New System.Windows.Forms.Label()
        Me.cmbTopL = New System.Windows.Forms.ComboBox()
        Me.cmbTopR = New System.Windows.Forms.ComboBox()
        Me.cmbLowL = New System.Windows.Forms.ComboBox()
        Me.cmbLowR = New System.Windows.Forms.ComboBox()
        Me.cmbPageFormat = New System.Windows.Forms.ComboBox()
        Me.cmbTopC = New System.Windows.Forms.ComboBox()
        Me.lblTopC = New System.Windows.Forms.Label()
        Me.cmbLowC = New System.Windows.Forms.ComboBox()
        Me.lblLowC = New System.Windows.Forms.Label()
        Me.cmdSaveString = New System.Windows.Forms.Button()
        Me.lbLow = New System.Windows.Forms.Label()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.txtFileLogo = New System.Windows.Forms.TextBox()
        Me.panHis = New System.Windows.Forms.Panel()
        Me.cmdHisDeleteAll = New System.Windows.Forms.Button()
        Me.cmdHisDeleteOne = New System.Windows.Forms.Button()
        Me.cmdHisSet = New System.Windows.Forms.Button()
        Me.lstHis = New System.Windows.Forms.ListBox()
        Me.cmdHisClose = New System.Windows.Forms.Button()
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatusStrip.SuspendLayout()
        CType(Me.objPicLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHis.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(265, 199)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(50, 37)
        Me.cmdSave.TabIndex = 51
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "余白" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(56, 90)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(205, 23)
        Me.lblMessage.TabIndex = 50
        Me.lblMessage.Text = "-"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLeft
        '
        Me.txtLeft.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtLeft.Location = New System.Drawing.Point(53, 211)
        Me.txtLeft.MaxLength = 4
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(34, 20)
        Me.txtLeft.TabIndex = 49
        '
        'txtRight
        '
        Me.txtRight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRight.Location = New System.Drawing.Point(202, 211)
        Me.txtRight.MaxLength = 4
        Me.txtRight.Name = "txtRight"
        Me.txtRight.Size = New System.Drawing.Size(34, 20)
        Me.txtRight.TabIndex = 48
        '
        'txtLow
        '
        Me.txtLow.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtLow.Location = New System.Drawing.Point(279, 173)
        Me.txtLow.MaxLength = 4
        Me.txtLow.Name = "txtLow"
        Me.txtLow.Size = New System.Drawing.Size(34, 20)
        Me.txtLow.TabIndex = 46
        '
        'txtTop
        '
        Me.txtTop.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTop.Location = New System.Drawing.Point(279, 25)
        Me.txtTop.MaxLength = 4
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(34, 20)
        Me.txtTop.TabIndex = 45
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(30, 215)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "左"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(180, 215)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "右"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(233, 176)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "フッター"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(231, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "ヘッダー"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(194, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(5, 201)
        Me.Label6.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(45, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(5, 201)
        Me.Label5.TabIndex = 36
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(13, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(229, 5)
        Me.Label4.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(13, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(229, 5)
        Me.Label3.TabIndex = 34
        '
        'picPrint
        '
        Me.picPrint.BackColor = System.Drawing.Color.White
        Me.picPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPrint.Location = New System.Drawing.Point(26, 22)
        Me.picPrint.Name = "picPrint"
        Me.picPrint.Size = New System.Drawing.Size(201, 176)
        Me.picPrint.TabIndex = 31
        Me.picPrint.TabStop = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(518, 276)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(71, 31)
        Me.cmdClose.TabIndex = 52
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "閉じる"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdApply.Location = New System.Drawing.Point(7, 276)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(71, 31)
        Me.cmdApply.TabIndex = 53
        Me.cmdApply.TabStop = False
        Me.cmdApply.Text = "余白適用"
        Me.objToolTip.SetToolTip(Me.cmdApply, "開いている、wordファイルに余白を適用します")
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'cmdSetString
        '
        Me.cmdSetString.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetString.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSetString.Location = New System.Drawing.Point(344, 277)
        Me.cmdSetString.Name = "cmdSetString"
        Me.cmdSetString.Size = New System.Drawing.Size(71, 31)
        Me.cmdSetString.TabIndex = 71
        Me.cmdSetString.TabStop = False
        Me.cmdSetString.Text = "文字適用"
        Me.objToolTip.SetToolTip(Me.cmdSetString, "開いている、wordファイルに文字を設定します")
        Me.cmdSetString.UseVisualStyleBackColor = False
        '
        'cmdApplyAll
        '
        Me.cmdApplyAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplyAll.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdApplyAll.Location = New System.Drawing.Point(242, 276)
        Me.cmdApplyAll.Name = "cmdApplyAll"
        Me.cmdApplyAll.Size = New System.Drawing.Size(71, 31)
        Me.cmdApplyAll.TabIndex = 73
        Me.cmdApplyAll.TabStop = False
        Me.cmdApplyAll.Text = "全適用"
        Me.objToolTip.SetToolTip(Me.cmdApplyAll, "開いている、wordに文字/余白を設定します")
        Me.cmdApplyAll.UseVisualStyleBackColor = False
        '
        'cmdHisOpen
        '
        Me.cmdHisOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHisOpen.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHisOpen.Location = New System.Drawing.Point(436, 277)
        Me.cmdHisOpen.Name = "cmdHisOpen"
        Me.cmdHisOpen.Size = New System.Drawing.Size(40, 31)
        Me.cmdHisOpen.TabIndex = 103
        Me.cmdHisOpen.TabStop = False
        Me.cmdHisOpen.Text = "履歴"
        Me.objToolTip.SetToolTip(Me.cmdHisOpen, "履歴を開く")
        Me.cmdHisOpen.UseVisualStyleBackColor = False
        '
        'lblFileLogo
        '
        Me.lblFileLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFileLogo.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileLogo.Location = New System.Drawing.Point(341, 199)
        Me.lblFileLogo.Name = "lblFileLogo"
        Me.lblFileLogo.Size = New System.Drawing.Size(135, 18)
        Me.lblFileLogo.TabIndex = 100
        Me.lblFileLogo.Text = "会社ロゴファイル(全共通)"
        Me.lblFileLogo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblFileLogo, "ダブルクリックでロゴフォルダを開く")
        '
        'cmbLogoPar
        '
        Me.cmbLogoPar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogoPar.FormattingEnabled = True
        Me.cmbLogoPar.Location = New System.Drawing.Point(480, 198)
        Me.cmbLogoPar.Name = "cmbLogoPar"
        Me.cmbLogoPar.Size = New System.Drawing.Size(50, 21)
        Me.cmbLogoPar.TabIndex = 104
        Me.cmbLogoPar.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbLogoPar, "ロゴの固定縮尺")
        '
        'objStatusStrip
        '
        Me.objStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMessageStatus})
        Me.objStatusStrip.Location = New System.Drawing.Point(0, 564)
        Me.objStatusStrip.Name = "objStatusStrip"
        Me.objStatusStrip.Size = New System.Drawing.Size(595, 22)
        Me.objStatusStrip.TabIndex = 54
        Me.objStatusStrip.Text = "StatusStrip1"
        '
        'lblMessageStatus
        '
        Me.lblMessageStatus.BackColor = System.Drawing.Color.Green
        Me.lblMessageStatus.ForeColor = System.Drawing.Color.White
        Me.lblMessageStatus.Name = "lblMessageStatus"
        Me.lblMessageStatus.Size = New System.Drawing.Size(12, 17)
        Me.lblMessageStatus.Text = "-"
        '
        'objPicLine
        '
        Me.objPicLine.BackColor = System.Drawing.Color.Silver
        Me.objPicLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.objPicLine.Location = New System.Drawing.Point(330, 6)
        Me.objPicLine.Name = "objPicLine"
        Me.objPicLine.Size = New System.Drawing.Size(5, 296)
        Me.objPicLine.TabIndex = 55
        Me.objPicLine.TabStop = False
        '
        'lblTopL
        '
        Me.lblTopL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTopL.ForeColor = System.Drawing.Color.Black
        Me.lblTopL.Location = New System.Drawing.Point(367, 6)
        Me.lblTopL.Name = "lblTopL"
        Me.lblTopL.Size = New System.Drawing.Size(54, 21)
        Me.lblTopL.TabIndex = 56
        Me.lblTopL.Text = "左"
        Me.lblTopL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTopR
        '
        Me.lblTopR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTopR.ForeColor = System.Drawing.Color.Black
        Me.lblTopR.Location = New System.Drawing.Point(367, 60)
        Me.lblTopR.Name = "lblTopR"
        Me.lblTopR.Size = New System.Drawing.Size(55, 21)
        Me.lblTopR.TabIndex = 57
        Me.lblTopR.Text = "右"
        Me.lblTopR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLowL
        '
        Me.lblLowL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLowL.ForeColor = System.Drawing.Color.Black
        Me.lblLowL.Location = New System.Drawing.Point(367, 91)
        Me.lblLowL.Name = "lblLowL"
        Me.lblLowL.Size = New System.Drawing.Size(55, 21)
        Me.lblLowL.TabIndex = 58
        Me.lblLowL.Text = "左"
        Me.lblLowL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(349, 173)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 18)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "ページ番号書式"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLowR
        '
        Me.lblLowR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLowR.ForeColor = System.Drawing.Color.Black
        Me.lblLowR.Location = New System.Drawing.Point(367, 144)
        Me.lblLowR.Name = "lblLowR"
        Me.lblLowR.Size = New System.Drawing.Size(55, 21)
        Me.lblLowR.TabIndex = 60
        Me.lblLowR.Text = "右"
        Me.lblLowR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbTopL
        '
        Me.cmbTopL.FormattingEnabled = True
        Me.cmbTopL.Location = New System.Drawing.Point(423, 6)
        Me.cmbTopL.Name = "cmbTopL"
        Me.cmbTopL.Size = New System.Drawing.Size(160, 21)
        Me.cmbTopL.TabIndex = 61
        Me.cmbTopL.TabStop = False
        '
        'cmbTopR
        '
        Me.cmbTopR.FormattingEnabled = True
        Me.cmbTopR.Location = New System.Drawing.Point(423, 60)
        Me.cmbTopR.Name = "cmbTopR"
        Me.cmbTopR.Size = New System.Drawing.Size(160, 21)
        Me.cmbTopR.TabIndex = 62
        Me.cmbTopR.TabStop = False
        '
        'cmbLowL
        '
        Me.cmbLowL.FormattingEnabled = True
        Me.cmbLowL.Location = New System.Drawing.Point(423, 91)
        Me.cmbLowL.Name = "cmbLowL"
        Me.cmbLowL.Size = New System.Drawing.Size(160, 21)
        Me.cmbLowL.TabIndex = 63
        Me.cmbLowL.TabStop = False
        '
        'cmbLowR
        '
        Me.cmbLowR.FormattingEnabled = True
        Me.cmbLowR.Location = New System.Drawing.Point(423, 145)
        Me.cmbLowR.Name = "cmbLowR"
        Me.cmbLowR.Size = New System.Drawing.Size(160, 21)
        Me.cmbLowR.TabIndex = 64
        Me.cmbLowR.TabStop = False
        '
        'cmbPageFormat
        '
        Me.cmbPageFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageFormat.FormattingEnabled = True
        Me.cmbPageFormat.Location = New System.Drawing.Point(448, 171)
        Me.cmbPageFormat.Name = "cmbPageFormat"
        Me.cmbPageFormat.Size = New System.Drawing.Size(82, 21)
        Me.cmbPageFormat.TabIndex = 65
        Me.cmbPageFormat.TabStop = False
        '
        'cmbTopC
        '
        Me.cmbTopC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTopC.FormattingEnabled = True
        Me.cmbTopC.Location = New System.Drawing.Point(423, 33)
        Me.cmbTopC.Name = "cmbTopC"
        Me.cmbTopC.Size = New System.Drawing.Size(160, 21)
        Me.cmbTopC.TabIndex = 68
        Me.cmbTopC.TabStop = False
        '
        'lblTopC
        '
        Me.lblTopC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTopC.ForeColor = System.Drawing.Color.Black
        Me.lblTopC.Location = New System.Drawing.Point(367, 33)
        Me.lblTopC.Name = "lblTopC"
        Me.lblTopC.Size = New System.Drawing.Size(54, 21)
        Me.lblTopC.TabIndex = 67
        Me.lblTopC.Text = "中央"
        Me.lblTopC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbLowC
        '
        Me.cmbLowC.FormattingEnabled = True
        Me.cmbLowC.Location = New System.Drawing.Point(423, 118)
        Me.cmbLowC.Name = "cmbLowC"
        Me.cmbLowC.Size = New System.Drawing.Size(160, 21)
        Me.cmbLowC.TabIndex = 70
        Me.cmbLowC.TabStop = False
        '
        'lblLowC
        '
        Me.lblLowC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLowC.ForeColor = System.Drawing.Color.Black
        Me.lblLowC.Location = New System.Drawing.Point(367, 118)
        Me.lblLowC.Name = "lblLowC"
        Me.lblLowC.Size = New System.Drawing.Size(55, 21)
        Me.lblLowC.TabIndex = 69
        Me.lblLowC.Text = "中央"
        Me.lblLowC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSaveString
        '
        Me.cmdSaveString.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSaveString.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSaveString.Location = New System.Drawing.Point(535, 171)
        Me.cmdSaveString.Name = "cmdSaveString"
        Me.cmdSaveString.Size = New System.Drawing.Size(50, 39)
        Me.cmdSaveString.TabIndex = 72
        Me.cmdSaveString.TabStop = False
        Me.cmdSaveString.Text = "文字" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存"
        Me.cmdSaveString.UseVisualStyleBackColor = False
        '
        'lbLow
        '
        Me.lbLow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbLow.ForeColor = System.Drawing.Color.Black
        Me.lbLow.Location = New System.Drawing.Point(344, 91)
        Me.lbLow.Name = "lbLow"
        Me.lbLow.Size = New System.Drawing.Size(18, 74)
        Me.lbLow.TabIndex = 74
        Me.lbLow.Text = "フッタ|"
        Me.lbLow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTop
        '
        Me.lblTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTop.ForeColor = System.Drawing.Color.Black
        Me.lblTop.Location = New System.Drawing.Point(344, 6)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(18, 74)
        Me.lblTop.TabIndex = 75
        Me.lblTop.Text = "ヘッダ|"
        Me.lblTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFileLogo
        '
        Me.txtFileLogo.BackColor = System.Drawing.Color.Navy
        Me.txtFileLogo.ForeColor = System.Drawing.Color.White
        Me.txtFileLogo.Location = New System.Drawing.Point(351, 217)
        Me.txtFileLogo.Multiline = True
        Me.txtFileLogo.Name = "txtFileLogo"
        Me.txtFileLogo.ReadOnly = True
        Me.txtFileLogo.Size = New System.Drawing.Size(230, 58)
        Me.txtFileLogo.TabIndex = 101
        Me.txtFileLogo.TabStop = False
        '
        'panHis
        '
        Me.panHis.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.panHis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHis.Controls.Add(Me.cmdHisDeleteAll)
        Me.panHis.Controls.Add(Me.cmdHisDeleteOne)
        Me.panHis.Controls.Add(Me.cmdHisSet)
        Me.panHis.Controls.Add(Me.lstHis)
        Me.panHis.Controls.Add(Me.cmdHisClose)
        Me.panHis.Location = New System.Drawing.Point(7, 322)
        Me.panHis.Name = "panHis"
        Me.panHis.Size = New System.Drawing.Size(328, 230)
        Me.panHis.TabIndex = 102
        Me.panHis.Visible = False
        '
        'cmdHisDeleteAll
        '
        Me.cmdHisDeleteAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHisDeleteAll.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHisDeleteAll.Location = New System.Drawing.Point(254, 81)
        Me.cmdHisDeleteAll.Name = "cmdHisDeleteAll"
        Me.cmdHisDeleteAll.Size = New System.Drawing.Size(71, 31)
        Me.cmdHisDeleteAll.TabIndex = 104
        Me.cmdHisDeleteAll.TabStop = False
        Me.cmdHisDeleteAll.Text = "全削除"
        Me.cmdHisDeleteAll.UseVisualStyleBackColor = False
        '
        'cmdHisDeleteOne
        '
        Me.cmdHisDeleteOne.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHisDeleteOne.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHisDeleteOne.Location = New System.Drawing.Point(254, 44)
        Me.cmdHisDeleteOne.Name = "cmdHisDeleteOne"
        Me.cmdHisDeleteOne.Size = New System.Drawing.Size(71, 31)
        Me.cmdHisDeleteOne.TabIndex = 103
        Me.cmdHisDeleteOne.TabStop = False
        Me.cmdHisDeleteOne.Text = "選択削除"
        Me.cmdHisDeleteOne.UseVisualStyleBackColor = False
        '
        'cmdHisSet
        '
        Me.cmdHisSet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHisSet.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHisSet.Location = New System.Drawing.Point(254, 7)
        Me.cmdHisSet.Name = "cmdHisSet"
        Me.cmdHisSet.Size = New System.Drawing.Size(71, 31)
        Me.cmdHisSet.TabIndex = 102
        Me.cmdHisSet.TabStop = False
        Me.cmdHisSet.Text = "セット"
        Me.cmdHisSet.UseVisualStyleBackColor = False
        '
        'lstHis
        '
        Me.lstHis.FormattingEnabled = True
        Me.lstHis.Location = New System.Drawing.Point(4, 7)
        Me.lstHis.Name = "lstHis"
        Me.lstHis.Size = New System.Drawing.Size(248, 212)
        Me.lstHis.TabIndex = 101
        '
        'cmdHisClose
        '
        Me.cmdHisClose.BackColor = System.Drawing.Color.Silver
        Me.cmdHisClose.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdHisClose.Location = New System.Drawing.Point(254, 189)
        Me.cmdHisClose.Name = "cmdHisClose"
        Me.cmdHisClose.Size = New System.Drawing.Size(71, 31)
        Me.cmdHisClose.TabIndex = 101
        Me.cmdHisClose.TabStop = False
        Me.cmdHisClose.Text = "閉じる"
        Me.cmdHisClose.UseVisualStyleBackColor = False
        '
        'frmLayoytW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(595, 586)
        Me.Controls.Add(Me.cmbLogoPar)
        Me.Controls.Add(Me.cmdApplyAll)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdHisOpen)
        Me.Controls.Add(Me.cmdSetString)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.panHis)
        Me.Controls.Add(Me.txtFileLogo)
        Me.Controls.Add(Me.lblFileLogo)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.lbLow)
        Me.Controls.Add(Me.cmdSaveString)
        Me.Controls.Add(Me.cmbLowC)
        Me.Controls.Add(Me.lblLowC)
        Me.Controls.Add(Me.cmbTopC)
        Me.Controls.Add(Me.lblTopC)
        Me.Controls.Add(Me.cmbPageFormat)
        Me.Controls.Add(Me.cmbLowR)
        Me.Controls.Add(Me.cmbLowL)
        Me.Controls.Add(Me.cmbTopR)
        Me.Controls.Add(Me.cmbTopL)
        Me.Controls.Add(Me.lblLowR)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblLowL)
        Me.Controls.Add(Me.lblTopR)
        Me.Controls.Add(Me.lblTopL)
        Me.Controls.Add(Me.objPicLine)
        Me.Controls.Add(Me.objStatusStrip)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtLeft)
        Me.Controls.Add(Me.txtRight)
        Me.Controls.Add(Me.txtLow)
        Me.Controls.Add(Me.txtTop)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picPrint)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLayoytW"
        Me.Text = "文字/余白設定"
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatusStrip.ResumeLayout(False)
        Me.objStatusStrip.PerformLayout()
        CType(Me.objPicLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHis.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtRight As System.Windows.Forms.TextBox
    Friend WithEvents txtLow As System.Windows.Forms.TextBox
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents picPrint As System.Windows.Forms.PictureBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents objStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lblMessageStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents objPicLine As System.Windows.Forms.PictureBox
    Friend WithEvents lblTopL As System.Windows.Forms.Label
    Friend WithEvents lblTopR As System.Windows.Forms.Label
    Friend WithEvents lblLowL As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblLowR As System.Windows.Forms.Label
    Friend WithEvents cmbTopL As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTopR As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLowL As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLowR As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPageFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTopC As System.Windows.Forms.ComboBox
    Friend WithEvents lblTopC As System.Windows.Forms.Label
    Friend WithEvents cmbLowC As System.Windows.Forms.ComboBox
    Friend WithEvents lblLowC As System.Windows.Forms.Label
    Friend WithEvents cmdSetString As System.Windows.Forms.Button
    Friend WithEvents cmdSaveString As System.Windows.Forms.Button
    Friend WithEvents cmdApplyAll As System.Windows.Forms.Button
    Friend WithEvents lbLow As System.Windows.Forms.Label
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents txtFileLogo As System.Windows.Forms.TextBox
    Friend WithEvents lblFileLogo As System.Windows.Forms.Label
    Friend WithEvents panHis As System.Windows.Forms.Panel
    Friend WithEvents cmdHisDeleteAll As System.Windows.Forms.Button
    Friend WithEvents cmdHisDeleteOne As System.Windows.Forms.Button
    Friend WithEvents cmdHisSet As System.Windows.Forms.Button
    Friend WithEvents lstHis As System.Windows.Forms.ListBox
    Friend WithEvents cmdHisClose As System.Windows.Forms.Button
    Friend WithEvents cmdHisOpen As System.Windows.Forms.Button
    Friend WithEvents cmbLogoPar As System.Windows.Forms.ComboBox
End Class
