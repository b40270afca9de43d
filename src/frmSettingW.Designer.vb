<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingW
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingW))
        Me.cmdFolderSetting = New System.Windows.Forms.Button()
        Me.txtRowH = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFontBold = New System.Windows.Forms.TextBox()
        Me.txtFontName = New System.Windows.Forms.TextBox()
        Me.cmdFont = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtFileLogo = New System.Windows.Forms.TextBox()
        Me.txtFontSize = New System.Windows.Forms.TextBox()
        Me.txtColW = New System.Windows.Forms.TextBox()
        Me.txtFooter = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtComp = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblFileLogFolder = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdRef = New System.Windows.Forms.Button()
        Me.objFontDialog = New System.Windows.Forms.FontDialog()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cmdFolderSetting
        '
        Me.cmdFolderSetting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFolderSetting.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFolderSetting.Location = New System.Drawing.Point(10, 214)
        Me.cmdFolderSetting.Name = "cmdFolderSetting"
        Me.cmdFolderSetting.Size = New System.Drawing.Size(71, 31)
        Me.cmdFolderSetting.TabIndex = 59
        Me.cmdFolderSetting.TabStop = False
        Me.cmdFolderSetting.Text = "保存先開く"
        Me.cmdFolderSetting.UseVisualStyleBackColor = False
        '
        'txtRowH
        '
        Me.txtRowH.Location = New System.Drawing.Point(196, 70)
        Me.txtRowH.MaxLength = 3
        Me.txtRowH.Name = "txtRowH"
        Me.txtRowH.ReadOnly = True
        Me.txtRowH.Size = New System.Drawing.Size(39, 20)
        Me.txtRowH.TabIndex = 50
        Me.txtRowH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(155, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 12)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "行高さ"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(19, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 12)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "フォント名"
        '
        'txtFontBold
        '
        Me.txtFontBold.BackColor = System.Drawing.Color.Navy
        Me.txtFontBold.ForeColor = System.Drawing.Color.White
        Me.txtFontBold.Location = New System.Drawing.Point(246, 112)
        Me.txtFontBold.MaxLength = 3
        Me.txtFontBold.Name = "txtFontBold"
        Me.txtFontBold.Size = New System.Drawing.Size(44, 20)
        Me.txtFontBold.TabIndex = 57
        Me.txtFontBold.TabStop = False
        '
        'txtFontName
        '
        Me.txtFontName.BackColor = System.Drawing.Color.Navy
        Me.txtFontName.ForeColor = System.Drawing.Color.White
        Me.txtFontName.Location = New System.Drawing.Point(70, 112)
        Me.txtFontName.MaxLength = 3
        Me.txtFontName.Name = "txtFontName"
        Me.txtFontName.Size = New System.Drawing.Size(170, 20)
        Me.txtFontName.TabIndex = 55
        Me.txtFontName.TabStop = False
        '
        'cmdFont
        '
        Me.cmdFont.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdFont.Location = New System.Drawing.Point(135, 91)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(44, 22)
        Me.cmdFont.TabIndex = 53
        Me.cmdFont.TabStop = False
        Me.cmdFont.Text = "Font"
        Me.cmdFont.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(222, 98)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(205, 23)
        Me.lblMessage.TabIndex = 51
        Me.lblMessage.Text = "-"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFileLogo
        '
        Me.txtFileLogo.BackColor = System.Drawing.Color.Navy
        Me.txtFileLogo.ForeColor = System.Drawing.Color.White
        Me.txtFileLogo.Location = New System.Drawing.Point(10, 154)
        Me.txtFileLogo.Multiline = True
        Me.txtFileLogo.Name = "txtFileLogo"
        Me.txtFileLogo.ReadOnly = True
        Me.txtFileLogo.Size = New System.Drawing.Size(280, 58)
        Me.txtFileLogo.TabIndex = 58
        Me.txtFileLogo.TabStop = False
        '
        'txtFontSize
        '
        Me.txtFontSize.Location = New System.Drawing.Point(71, 91)
        Me.txtFontSize.MaxLength = 3
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.Size = New System.Drawing.Size(38, 20)
        Me.txtFontSize.TabIndex = 52
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtColW
        '
        Me.txtColW.Location = New System.Drawing.Point(70, 70)
        Me.txtColW.MaxLength = 4
        Me.txtColW.Name = "txtColW"
        Me.txtColW.ReadOnly = True
        Me.txtColW.Size = New System.Drawing.Size(39, 20)
        Me.txtColW.TabIndex = 48
        Me.txtColW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(70, 49)
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(220, 20)
        Me.txtFooter.TabIndex = 47
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(70, 28)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(220, 20)
        Me.txtUser.TabIndex = 46
        '
        'txtComp
        '
        Me.txtComp.Location = New System.Drawing.Point(70, 7)
        Me.txtComp.Name = "txtComp"
        Me.txtComp.Size = New System.Drawing.Size(220, 20)
        Me.txtComp.TabIndex = 45
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Silver
        Me.cmdCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(220, 214)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(71, 31)
        Me.cmdCancel.TabIndex = 44
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(149, 214)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(61, 31)
        Me.cmdOK.TabIndex = 43
        Me.cmdOK.TabStop = False
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblFileLogFolder
        '
        Me.lblFileLogFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFileLogFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileLogFolder.Location = New System.Drawing.Point(0, 136)
        Me.lblFileLogFolder.Name = "lblFileLogFolder"
        Me.lblFileLogFolder.Size = New System.Drawing.Size(132, 18)
        Me.lblFileLogFolder.TabIndex = 42
        Me.lblFileLogFolder.Text = "会社ロゴファイル(全共通)"
        Me.lblFileLogFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblFileLogFolder, "ダブルクリックで、ロゴファイルのフォルダを開く")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(3, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 12)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "フォントサイズ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(39, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "列幅"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(38, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "署名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(11, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 12)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "ユーザー名"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(27, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "会社名"
        '
        'cmdRef
        '
        Me.cmdRef.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRef.Location = New System.Drawing.Point(246, 139)
        Me.cmdRef.Name = "cmdRef"
        Me.cmdRef.Size = New System.Drawing.Size(42, 20)
        Me.cmdRef.TabIndex = 49
        Me.cmdRef.TabStop = False
        Me.cmdRef.Text = "参照"
        Me.cmdRef.UseVisualStyleBackColor = True
        '
        'frmSettingW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(302, 254)
        Me.Controls.Add(Me.cmdFolderSetting)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtRowH)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFontBold)
        Me.Controls.Add(Me.txtFontName)
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtFileLogo)
        Me.Controls.Add(Me.txtFontSize)
        Me.Controls.Add(Me.txtColW)
        Me.Controls.Add(Me.txtFooter)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.txtComp)
        Me.Controls.Add(Me.lblFileLogFolder)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdRef)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingW"
        Me.Text = "設定(aldafenBenry.Excelと共通)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFolderSetting As Button
    Friend WithEvents txtRowH As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtFontBold As TextBox
    Friend WithEvents txtFontName As TextBox
    Friend WithEvents cmdFont As Button
    Friend WithEvents lblMessage As Label
    Friend WithEvents txtFileLogo As TextBox
    Friend WithEvents txtFontSize As TextBox
    Friend WithEvents txtColW As TextBox
    Friend WithEvents txtFooter As TextBox
    Friend WithEvents txtUser As TextBox
    Friend WithEvents txtComp As TextBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents lblFileLogFolder As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdRef As Button
    Friend WithEvents objFontDialog As FontDialog
    Friend WithEvents objToolTip As ToolTip
End Class
