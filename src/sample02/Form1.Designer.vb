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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtRead1 = New System.Windows.Forms.TextBox
        Me.txtRead2 = New System.Windows.Forms.TextBox
        Me.txtRead3 = New System.Windows.Forms.TextBox
        Me.txtRead4 = New System.Windows.Forms.TextBox
        Me.txtError = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnRead2 = New System.Windows.Forms.Button
        Me.btnRead3 = New System.Windows.Forms.Button
        Me.btnRead4 = New System.Windows.Forms.Button
        Me.AxIPLink1 = New AxIPLINKLib5.AxIPLink
        CType(Me.AxIPLink1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(16, 16)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(73, 19)
        Me.txtState.TabIndex = 0
        Me.txtState.Text = "State"
        '
        'txtRead1
        '
        Me.txtRead1.Location = New System.Drawing.Point(160, 56)
        Me.txtRead1.Name = "txtRead1"
        Me.txtRead1.Size = New System.Drawing.Size(73, 19)
        Me.txtRead1.TabIndex = 1
        Me.txtRead1.Text = "txtRead1"
        '
        'txtRead2
        '
        Me.txtRead2.Location = New System.Drawing.Point(160, 88)
        Me.txtRead2.Name = "txtRead2"
        Me.txtRead2.Size = New System.Drawing.Size(73, 19)
        Me.txtRead2.TabIndex = 2
        Me.txtRead2.Text = "txtRead2"
        '
        'txtRead3
        '
        Me.txtRead3.Location = New System.Drawing.Point(160, 120)
        Me.txtRead3.Name = "txtRead3"
        Me.txtRead3.Size = New System.Drawing.Size(73, 19)
        Me.txtRead3.TabIndex = 3
        Me.txtRead3.Text = "txtRead3"
        '
        'txtRead4
        '
        Me.txtRead4.Location = New System.Drawing.Point(160, 152)
        Me.txtRead4.Name = "txtRead4"
        Me.txtRead4.Size = New System.Drawing.Size(73, 19)
        Me.txtRead4.TabIndex = 4
        Me.txtRead4.Text = "txtRead4"
        '
        'txtError
        '
        Me.txtError.Location = New System.Drawing.Point(8, 184)
        Me.txtError.Name = "txtError"
        Me.txtError.Size = New System.Drawing.Size(313, 19)
        Me.txtError.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(240, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "U01.F01.T01"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(240, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "U01.F01.T02"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(240, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "U01.F01.T03"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(240, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "U01.F01.T04"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(129, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Monitoring"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnRead2
        '
        Me.btnRead2.Location = New System.Drawing.Point(8, 85)
        Me.btnRead2.Name = "btnRead2"
        Me.btnRead2.Size = New System.Drawing.Size(145, 25)
        Me.btnRead2.TabIndex = 11
        Me.btnRead2.Text = "Client Cache"
        Me.btnRead2.UseVisualStyleBackColor = True
        '
        'btnRead3
        '
        Me.btnRead3.Location = New System.Drawing.Point(8, 117)
        Me.btnRead3.Name = "btnRead3"
        Me.btnRead3.Size = New System.Drawing.Size(145, 25)
        Me.btnRead3.TabIndex = 12
        Me.btnRead3.Text = "Server Cache"
        Me.btnRead3.UseVisualStyleBackColor = True
        '
        'btnRead4
        '
        Me.btnRead4.Location = New System.Drawing.Point(8, 149)
        Me.btnRead4.Name = "btnRead4"
        Me.btnRead4.Size = New System.Drawing.Size(145, 25)
        Me.btnRead4.TabIndex = 13
        Me.btnRead4.Text = "Direct"
        Me.btnRead4.UseVisualStyleBackColor = True
        '
        'AxIPLink1
        '
        Me.AxIPLink1.Enabled = True
        Me.AxIPLink1.Location = New System.Drawing.Point(104, 8)
        Me.AxIPLink1.Name = "AxIPLink1"
        Me.AxIPLink1.OcxState = CType(resources.GetObject("AxIPLink1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxIPLink1.Size = New System.Drawing.Size(36, 36)
        Me.AxIPLink1.TabIndex = 14
        Me.AxIPLink1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(333, 218)
        Me.Controls.Add(Me.AxIPLink1)
        Me.Controls.Add(Me.btnRead4)
        Me.Controls.Add(Me.btnRead3)
        Me.Controls.Add(Me.btnRead2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.txtRead4)
        Me.Controls.Add(Me.txtRead3)
        Me.Controls.Add(Me.txtRead2)
        Me.Controls.Add(Me.txtRead1)
        Me.Controls.Add(Me.txtState)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.AxIPLink1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtRead1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRead2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRead3 As System.Windows.Forms.TextBox
    Friend WithEvents txtRead4 As System.Windows.Forms.TextBox
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AxIPLink1 As AxIPLINKLib5.AxIPLink
    Friend WithEvents btnRead2 As System.Windows.Forms.Button
    Friend WithEvents btnRead3 As System.Windows.Forms.Button
    Friend WithEvents btnRead4 As System.Windows.Forms.Button

End Class
