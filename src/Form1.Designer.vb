<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBoxSrcFileName = New System.Windows.Forms.TextBox
        Me.ButtonFileDlg = New System.Windows.Forms.Button
        Me.ButtonConvert = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.OpenFileDialogSrc = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'TextBoxSrcFileName
        '
        Me.TextBoxSrcFileName.Location = New System.Drawing.Point(12, 22)
        Me.TextBoxSrcFileName.Name = "TextBoxSrcFileName"
        Me.TextBoxSrcFileName.ReadOnly = True
        Me.TextBoxSrcFileName.Size = New System.Drawing.Size(338, 19)
        Me.TextBoxSrcFileName.TabIndex = 0
        '
        'ButtonFileDlg
        '
        Me.ButtonFileDlg.Location = New System.Drawing.Point(356, 20)
        Me.ButtonFileDlg.Name = "ButtonFileDlg"
        Me.ButtonFileDlg.Size = New System.Drawing.Size(42, 23)
        Me.ButtonFileDlg.TabIndex = 2
        Me.ButtonFileDlg.Text = "..."
        Me.ButtonFileDlg.UseVisualStyleBackColor = True
        '
        'ButtonConvert
        '
        Me.ButtonConvert.Location = New System.Drawing.Point(323, 49)
        Me.ButtonConvert.Name = "ButtonConvert"
        Me.ButtonConvert.Size = New System.Drawing.Size(75, 23)
        Me.ButtonConvert.TabIndex = 4
        Me.ButtonConvert.Text = "Convert"
        Me.ButtonConvert.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Src File"
        '
        'OpenFileDialogSrc
        '
        Me.OpenFileDialogSrc.DefaultExt = "csv"
        Me.OpenFileDialogSrc.Filter = "M12 Log File|*.csv"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 82)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonConvert)
        Me.Controls.Add(Me.ButtonFileDlg)
        Me.Controls.Add(Me.TextBoxSrcFileName)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "M12 to TLS Converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxSrcFileName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonFileDlg As System.Windows.Forms.Button
    Friend WithEvents ButtonConvert As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialogSrc As System.Windows.Forms.OpenFileDialog

End Class
