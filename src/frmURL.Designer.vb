<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmURL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmURL))
        Me.txtPC_K = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSMF = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAdmin = New System.Windows.Forms.TextBox()
        Me.lblInputCheck = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPC_J = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPad = New System.Windows.Forms.TextBox()
        Me.grdURL = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbSyubetu1 = New System.Windows.Forms.RadioButton()
        Me.rdbSyubetu5 = New System.Windows.Forms.RadioButton()
        Me.rdbSyubetu2 = New System.Windows.Forms.RadioButton()
        Me.rdbSyubetu4 = New System.Windows.Forms.RadioButton()
        Me.rdbSyubetu3 = New System.Windows.Forms.RadioButton()
        Me.rdbListPC = New System.Windows.Forms.RadioButton()
        Me.rdbThemePC = New System.Windows.Forms.RadioButton()
        Me.rdbListSMF = New System.Windows.Forms.RadioButton()
        Me.rdbThemeSMF = New System.Windows.Forms.RadioButton()
        CType(Me.grdURL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPC_K
        '
        Me.txtPC_K.Location = New System.Drawing.Point(33, 40)
        Me.txtPC_K.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPC_K.Name = "txtPC_K"
        Me.txtPC_K.ReadOnly = True
        Me.txtPC_K.Size = New System.Drawing.Size(624, 22)
        Me.txtPC_K.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "PC向けページURL(居住用)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 129)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "スマートフォン向けページURL"
        '
        'txtSMF
        '
        Me.txtSMF.Location = New System.Drawing.Point(33, 148)
        Me.txtSMF.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSMF.Name = "txtSMF"
        Me.txtSMF.ReadOnly = True
        Me.txtSMF.Size = New System.Drawing.Size(624, 22)
        Me.txtSMF.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 183)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "管理者用ページURL"
        '
        'txtAdmin
        '
        Me.txtAdmin.Location = New System.Drawing.Point(33, 202)
        Me.txtAdmin.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAdmin.Name = "txtAdmin"
        Me.txtAdmin.ReadOnly = True
        Me.txtAdmin.Size = New System.Drawing.Size(624, 22)
        Me.txtAdmin.TabIndex = 4
        '
        'lblInputCheck
        '
        Me.lblInputCheck.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblInputCheck.AutoSize = True
        Me.lblInputCheck.BackColor = System.Drawing.Color.Crimson
        Me.lblInputCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInputCheck.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInputCheck.ForeColor = System.Drawing.Color.LightCyan
        Me.lblInputCheck.Location = New System.Drawing.Point(235, 281)
        Me.lblInputCheck.Name = "lblInputCheck"
        Me.lblInputCheck.Size = New System.Drawing.Size(211, 21)
        Me.lblInputCheck.TabIndex = 15
        Me.lblInputCheck.Text = "サーバ設定を行ってください"
        Me.lblInputCheck.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 75)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(171, 15)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "PC向けページURL(事業用)"
        '
        'txtPC_J
        '
        Me.txtPC_J.Location = New System.Drawing.Point(33, 94)
        Me.txtPC_J.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPC_J.Name = "txtPC_J"
        Me.txtPC_J.ReadOnly = True
        Me.txtPC_J.Size = New System.Drawing.Size(624, 22)
        Me.txtPC_J.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 237)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(195, 15)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "物件検索案内ツール(iPad向け)"
        '
        'txtPad
        '
        Me.txtPad.Location = New System.Drawing.Point(33, 256)
        Me.txtPad.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPad.Name = "txtPad"
        Me.txtPad.ReadOnly = True
        Me.txtPad.Size = New System.Drawing.Size(624, 22)
        Me.txtPad.TabIndex = 20
        '
        'grdURL
        '
        Me.grdURL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdURL.Location = New System.Drawing.Point(33, 402)
        Me.grdURL.Name = "grdURL"
        Me.grdURL.RowTemplate.Height = 21
        Me.grdURL.Size = New System.Drawing.Size(624, 254)
        Me.grdURL.TabIndex = 22
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbThemeSMF)
        Me.GroupBox2.Controls.Add(Me.rdbListSMF)
        Me.GroupBox2.Controls.Add(Me.rdbThemePC)
        Me.GroupBox2.Controls.Add(Me.rdbListPC)
        Me.GroupBox2.Location = New System.Drawing.Point(33, 345)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(624, 47)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ページ"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbSyubetu1)
        Me.GroupBox1.Controls.Add(Me.rdbSyubetu5)
        Me.GroupBox1.Controls.Add(Me.rdbSyubetu2)
        Me.GroupBox1.Controls.Add(Me.rdbSyubetu4)
        Me.GroupBox1.Controls.Add(Me.rdbSyubetu3)
        Me.GroupBox1.Location = New System.Drawing.Point(33, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 47)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "種別"
        '
        'rdbSyubetu1
        '
        Me.rdbSyubetu1.AutoSize = True
        Me.rdbSyubetu1.Checked = True
        Me.rdbSyubetu1.Location = New System.Drawing.Point(18, 19)
        Me.rdbSyubetu1.Name = "rdbSyubetu1"
        Me.rdbSyubetu1.Size = New System.Drawing.Size(67, 19)
        Me.rdbSyubetu1.TabIndex = 6
        Me.rdbSyubetu1.TabStop = True
        Me.rdbSyubetu1.Text = "戸建て"
        Me.rdbSyubetu1.UseVisualStyleBackColor = True
        '
        'rdbSyubetu5
        '
        Me.rdbSyubetu5.AutoSize = True
        Me.rdbSyubetu5.Location = New System.Drawing.Point(523, 19)
        Me.rdbSyubetu5.Name = "rdbSyubetu5"
        Me.rdbSyubetu5.Size = New System.Drawing.Size(85, 19)
        Me.rdbSyubetu5.TabIndex = 10
        Me.rdbSyubetu5.Text = "建物一部"
        Me.rdbSyubetu5.UseVisualStyleBackColor = True
        '
        'rdbSyubetu2
        '
        Me.rdbSyubetu2.AutoSize = True
        Me.rdbSyubetu2.Location = New System.Drawing.Point(140, 19)
        Me.rdbSyubetu2.Name = "rdbSyubetu2"
        Me.rdbSyubetu2.Size = New System.Drawing.Size(78, 19)
        Me.rdbSyubetu2.TabIndex = 7
        Me.rdbSyubetu2.Text = "マンション"
        Me.rdbSyubetu2.UseVisualStyleBackColor = True
        '
        'rdbSyubetu4
        '
        Me.rdbSyubetu4.AutoSize = True
        Me.rdbSyubetu4.Location = New System.Drawing.Point(383, 19)
        Me.rdbSyubetu4.Name = "rdbSyubetu4"
        Me.rdbSyubetu4.Size = New System.Drawing.Size(85, 19)
        Me.rdbSyubetu4.TabIndex = 9
        Me.rdbSyubetu4.Text = "建物全部"
        Me.rdbSyubetu4.UseVisualStyleBackColor = True
        '
        'rdbSyubetu3
        '
        Me.rdbSyubetu3.AutoSize = True
        Me.rdbSyubetu3.Location = New System.Drawing.Point(273, 19)
        Me.rdbSyubetu3.Name = "rdbSyubetu3"
        Me.rdbSyubetu3.Size = New System.Drawing.Size(55, 19)
        Me.rdbSyubetu3.TabIndex = 8
        Me.rdbSyubetu3.Text = "土地"
        Me.rdbSyubetu3.UseVisualStyleBackColor = True
        '
        'rdbListPC
        '
        Me.rdbListPC.AutoSize = True
        Me.rdbListPC.Checked = True
        Me.rdbListPC.Location = New System.Drawing.Point(18, 19)
        Me.rdbListPC.Name = "rdbListPC"
        Me.rdbListPC.Size = New System.Drawing.Size(109, 19)
        Me.rdbListPC.TabIndex = 0
        Me.rdbListPC.TabStop = True
        Me.rdbListPC.Text = "PC 物件一覧"
        Me.rdbListPC.UseVisualStyleBackColor = True
        '
        'rdbThemePC
        '
        Me.rdbThemePC.AutoSize = True
        Me.rdbThemePC.Location = New System.Drawing.Point(158, 19)
        Me.rdbThemePC.Name = "rdbThemePC"
        Me.rdbThemePC.Size = New System.Drawing.Size(83, 19)
        Me.rdbThemePC.TabIndex = 0
        Me.rdbThemePC.Text = "PC テーマ"
        Me.rdbThemePC.UseVisualStyleBackColor = True
        '
        'rdbListSMF
        '
        Me.rdbListSMF.AutoSize = True
        Me.rdbListSMF.Location = New System.Drawing.Point(272, 19)
        Me.rdbListSMF.Name = "rdbListSMF"
        Me.rdbListSMF.Size = New System.Drawing.Size(166, 19)
        Me.rdbListSMF.TabIndex = 0
        Me.rdbListSMF.Text = "スマートフォン 物件一覧"
        Me.rdbListSMF.UseVisualStyleBackColor = True
        '
        'rdbThemeSMF
        '
        Me.rdbThemeSMF.AutoSize = True
        Me.rdbThemeSMF.Location = New System.Drawing.Point(469, 19)
        Me.rdbThemeSMF.Name = "rdbThemeSMF"
        Me.rdbThemeSMF.Size = New System.Drawing.Size(140, 19)
        Me.rdbThemeSMF.TabIndex = 0
        Me.rdbThemeSMF.Text = "スマートフォン テーマ"
        Me.rdbThemeSMF.UseVisualStyleBackColor = True
        '
        'frmURL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(693, 686)
        Me.Controls.Add(Me.lblInputCheck)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPad)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPC_J)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAdmin)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSMF)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPC_K)
        Me.Controls.Add(Me.grdURL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmURL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ページURL"
        CType(Me.grdURL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPC_K As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSMF As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAdmin As System.Windows.Forms.TextBox
    Friend WithEvents lblInputCheck As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPC_J As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPad As System.Windows.Forms.TextBox
    Friend WithEvents grdURL As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbThemePC As System.Windows.Forms.RadioButton
    Friend WithEvents rdbListPC As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSyubetu1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSyubetu5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSyubetu2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSyubetu4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSyubetu3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdbThemeSMF As System.Windows.Forms.RadioButton
    Friend WithEvents rdbListSMF As System.Windows.Forms.RadioButton
End Class
