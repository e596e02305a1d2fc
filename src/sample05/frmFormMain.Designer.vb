<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormMain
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
        Me.btnForm1 = New System.Windows.Forms.Button
        Me.btnForm2 = New System.Windows.Forms.Button
        Me.btnForm3 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnForm1
        '
        Me.btnForm1.Location = New System.Drawing.Point(32, 16)
        Me.btnForm1.Name = "btnForm1"
        Me.btnForm1.Size = New System.Drawing.Size(121, 33)
        Me.btnForm1.TabIndex = 0
        Me.btnForm1.Text = "Form1"
        Me.btnForm1.UseVisualStyleBackColor = False
        '
        'btnForm2
        '
        Me.btnForm2.Location = New System.Drawing.Point(32, 56)
        Me.btnForm2.Name = "btnForm2"
        Me.btnForm2.Size = New System.Drawing.Size(121, 33)
        Me.btnForm2.TabIndex = 1
        Me.btnForm2.Text = "Form2"
        Me.btnForm2.UseVisualStyleBackColor = False
        '
        'btnForm3
        '
        Me.btnForm3.Location = New System.Drawing.Point(32, 96)
        Me.btnForm3.Name = "btnForm3"
        Me.btnForm3.Size = New System.Drawing.Size(121, 33)
        Me.btnForm3.TabIndex = 2
        Me.btnForm3.Text = "Form3"
        Me.btnForm3.UseVisualStyleBackColor = False
        '
        'frmFormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(184, 145)
        Me.Controls.Add(Me.btnForm3)
        Me.Controls.Add(Me.btnForm2)
        Me.Controls.Add(Me.btnForm1)
        Me.Name = "frmFormMain"
        Me.Text = "FormMain"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnForm1 As System.Windows.Forms.Button
    Friend WithEvents btnForm2 As System.Windows.Forms.Button
    Friend WithEvents btnForm3 As System.Windows.Forms.Button
End Class
