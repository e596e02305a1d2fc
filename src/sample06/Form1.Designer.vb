<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTagName = New System.Windows.Forms.Label()
        Me.lblMainState = New System.Windows.Forms.Label()
        Me.lblSubState = New System.Windows.Forms.Label()
        Me.txtReadValue = New System.Windows.Forms.TextBox()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.AxIPLink1 = New AxIPLINKLib5.AxIPLink()
        Me.lblIPLinkState = New System.Windows.Forms.Label()
        CType(Me.AxIPLink1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(58, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 17)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "IPLink State"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(170, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Main State"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(282, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Sub State"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(170, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Read Value"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTagName
        '
        Me.lblTagName.Location = New System.Drawing.Point(58, 79)
        Me.lblTagName.Name = "lblTagName"
        Me.lblTagName.Size = New System.Drawing.Size(113, 17)
        Me.lblTagName.TabIndex = 3
        Me.lblTagName.Text = "U01.F01.T01"
        Me.lblTagName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMainState
        '
        Me.lblMainState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMainState.Location = New System.Drawing.Point(170, 25)
        Me.lblMainState.Name = "lblMainState"
        Me.lblMainState.Size = New System.Drawing.Size(113, 24)
        Me.lblMainState.TabIndex = 1
        Me.lblMainState.Text = "No State"
        Me.lblMainState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSubState
        '
        Me.lblSubState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSubState.Location = New System.Drawing.Point(282, 25)
        Me.lblSubState.Name = "lblSubState"
        Me.lblSubState.Size = New System.Drawing.Size(113, 24)
        Me.lblSubState.TabIndex = 2
        Me.lblSubState.Text = "No State"
        Me.lblSubState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReadValue
        '
        Me.txtReadValue.Location = New System.Drawing.Point(170, 79)
        Me.txtReadValue.Name = "txtReadValue"
        Me.txtReadValue.Size = New System.Drawing.Size(113, 19)
        Me.txtReadValue.TabIndex = 4
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(297, 73)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(89, 25)
        Me.btnRead.TabIndex = 5
        Me.btnRead.Text = "Read"
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'AxIPLink1
        '
        Me.AxIPLink1.Enabled = True
        Me.AxIPLink1.Location = New System.Drawing.Point(12, 13)
        Me.AxIPLink1.Name = "AxIPLink1"
        Me.AxIPLink1.OcxState = CType(resources.GetObject("AxIPLink1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxIPLink1.Size = New System.Drawing.Size(36, 36)
        Me.AxIPLink1.TabIndex = 15
        Me.AxIPLink1.Visible = False
        '
        'lblIPLinkState
        '
        Me.lblIPLinkState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIPLinkState.Location = New System.Drawing.Point(58, 25)
        Me.lblIPLinkState.Name = "lblIPLinkState"
        Me.lblIPLinkState.Size = New System.Drawing.Size(113, 24)
        Me.lblIPLinkState.TabIndex = 0
        Me.lblIPLinkState.Text = "No State"
        Me.lblIPLinkState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 112)
        Me.Controls.Add(Me.AxIPLink1)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.txtReadValue)
        Me.Controls.Add(Me.lblSubState)
        Me.Controls.Add(Me.lblMainState)
        Me.Controls.Add(Me.lblIPLinkState)
        Me.Controls.Add(Me.lblTagName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.AxIPLink1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTagName As System.Windows.Forms.Label
    Friend WithEvents lblMainState As System.Windows.Forms.Label
    Friend WithEvents lblSubState As System.Windows.Forms.Label
    Friend WithEvents txtReadValue As System.Windows.Forms.TextBox
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents AxIPLink1 As AxIPLINKLib5.AxIPLink
    Friend WithEvents lblIPLinkState As System.Windows.Forms.Label

End Class
