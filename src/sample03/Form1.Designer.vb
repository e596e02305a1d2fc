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
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtWrite0 = New System.Windows.Forms.TextBox()
        Me.txtWrite1 = New System.Windows.Forms.TextBox()
        Me.txtWrite2 = New System.Windows.Forms.TextBox()
        Me.txtWrite3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblResult0 = New System.Windows.Forms.Label()
        Me.lblResult1 = New System.Windows.Forms.Label()
        Me.lblResult2 = New System.Windows.Forms.Label()
        Me.lblResult3 = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.AxIPLink1 = New AxIPLINKLib5.AxIPLink()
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
        'txtWrite0
        '
        Me.txtWrite0.Location = New System.Drawing.Point(96, 48)
        Me.txtWrite0.Name = "txtWrite0"
        Me.txtWrite0.Size = New System.Drawing.Size(73, 19)
        Me.txtWrite0.TabIndex = 1
        Me.txtWrite0.Text = "0"
        '
        'txtWrite1
        '
        Me.txtWrite1.Location = New System.Drawing.Point(96, 80)
        Me.txtWrite1.Name = "txtWrite1"
        Me.txtWrite1.Size = New System.Drawing.Size(73, 19)
        Me.txtWrite1.TabIndex = 2
        Me.txtWrite1.Text = "0"
        '
        'txtWrite2
        '
        Me.txtWrite2.Location = New System.Drawing.Point(96, 112)
        Me.txtWrite2.Name = "txtWrite2"
        Me.txtWrite2.Size = New System.Drawing.Size(73, 19)
        Me.txtWrite2.TabIndex = 3
        Me.txtWrite2.Text = "0"
        '
        'txtWrite3
        '
        Me.txtWrite3.Location = New System.Drawing.Point(96, 144)
        Me.txtWrite3.Name = "txtWrite3"
        Me.txtWrite3.Size = New System.Drawing.Size(73, 19)
        Me.txtWrite3.TabIndex = 4
        Me.txtWrite3.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "U01.F01.T01"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "U01.F01.T02"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "U01.F01.T03"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 149)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "U01.F01.T04"
        '
        'lblResult0
        '
        Me.lblResult0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResult0.Location = New System.Drawing.Point(176, 48)
        Me.lblResult0.Name = "lblResult0"
        Me.lblResult0.Size = New System.Drawing.Size(73, 19)
        Me.lblResult0.TabIndex = 9
        Me.lblResult0.Text = "Result"
        '
        'lblResult1
        '
        Me.lblResult1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResult1.Location = New System.Drawing.Point(176, 80)
        Me.lblResult1.Name = "lblResult1"
        Me.lblResult1.Size = New System.Drawing.Size(73, 19)
        Me.lblResult1.TabIndex = 10
        Me.lblResult1.Text = "Result"
        '
        'lblResult2
        '
        Me.lblResult2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResult2.Location = New System.Drawing.Point(176, 112)
        Me.lblResult2.Name = "lblResult2"
        Me.lblResult2.Size = New System.Drawing.Size(73, 19)
        Me.lblResult2.TabIndex = 11
        Me.lblResult2.Text = "Result"
        '
        'lblResult3
        '
        Me.lblResult3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResult3.Location = New System.Drawing.Point(176, 144)
        Me.lblResult3.Name = "lblResult3"
        Me.lblResult3.Size = New System.Drawing.Size(73, 19)
        Me.lblResult3.TabIndex = 12
        Me.lblResult3.Text = "Result"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(96, 176)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(77, 33)
        Me.btnWrite.TabIndex = 13
        Me.btnWrite.Text = "WriteVal"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'AxIPLink1
        '
        Me.AxIPLink1.Enabled = True
        Me.AxIPLink1.Location = New System.Drawing.Point(112, 8)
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
        Me.ClientSize = New System.Drawing.Size(270, 225)
        Me.Controls.Add(Me.AxIPLink1)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.lblResult3)
        Me.Controls.Add(Me.lblResult2)
        Me.Controls.Add(Me.lblResult1)
        Me.Controls.Add(Me.lblResult0)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWrite3)
        Me.Controls.Add(Me.txtWrite2)
        Me.Controls.Add(Me.txtWrite1)
        Me.Controls.Add(Me.txtWrite0)
        Me.Controls.Add(Me.txtState)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.AxIPLink1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtWrite0 As System.Windows.Forms.TextBox
    Friend WithEvents txtWrite1 As System.Windows.Forms.TextBox
    Friend WithEvents txtWrite2 As System.Windows.Forms.TextBox
    Friend WithEvents txtWrite3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblResult0 As System.Windows.Forms.Label
    Friend WithEvents lblResult1 As System.Windows.Forms.Label
    Friend WithEvents lblResult2 As System.Windows.Forms.Label
    Friend WithEvents lblResult3 As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents AxIPLink1 As AxIPLINKLib5.AxIPLink

End Class
