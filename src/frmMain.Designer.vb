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
        Me.btnURL = New System.Windows.Forms.Button()
        Me.btnWebUpd = New System.Windows.Forms.Button()
        Me.btnWebReset = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnURL
        '
        Me.btnURL.Location = New System.Drawing.Point(24, 20)
        Me.btnURL.Name = "btnURL"
        Me.btnURL.Size = New System.Drawing.Size(240, 32)
        Me.btnURL.TabIndex = 0
        Me.btnURL.Text = "ページURL"
        Me.btnURL.UseVisualStyleBackColor = True
        '
        'btnWebUpd
        '
        Me.btnWebUpd.Location = New System.Drawing.Point(24, 64)
        Me.btnWebUpd.Name = "btnWebUpd"
        Me.btnWebUpd.Size = New System.Drawing.Size(240, 32)
        Me.btnWebUpd.TabIndex = 1
        Me.btnWebUpd.Text = "Webデータベース更新"
        Me.btnWebUpd.UseVisualStyleBackColor = True
        '
        'btnWebReset
        '
        Me.btnWebReset.Location = New System.Drawing.Point(24, 108)
        Me.btnWebReset.Name = "btnWebReset"
        Me.btnWebReset.Size = New System.Drawing.Size(240, 32)
        Me.btnWebReset.TabIndex = 2
        Me.btnWebReset.Text = "Webデータベースリセット更新"
        Me.btnWebReset.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(288, 162)
        Me.Controls.Add(Me.btnURL)
        Me.Controls.Add(Me.btnWebUpd)
        Me.Controls.Add(Me.btnWebReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DynamicHP"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnURL As System.Windows.Forms.Button
    Friend WithEvents btnWebUpd As System.Windows.Forms.Button
    Friend WithEvents btnWebReset As System.Windows.Forms.Button
End Class
