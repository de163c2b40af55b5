<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateDlg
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
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lProg = New System.Windows.Forms.Label()
        Me.lMsg = New System.Windows.Forms.Label()
        Me.lbMSg = New System.Windows.Forms.ListBox()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(277, 277)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(112, 28)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.lProg)
        Me.Panel1.Controls.Add(Me.lMsg)
        Me.Panel1.Controls.Add(Me.lbMSg)
        Me.Panel1.Location = New System.Drawing.Point(12, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(686, 251)
        Me.Panel1.TabIndex = 7
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(150, 211)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(512, 23)
        Me.ProgressBar1.TabIndex = 9
        '
        'lProg
        '
        Me.lProg.AutoSize = True
        Me.lProg.Location = New System.Drawing.Point(9, 215)
        Me.lProg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lProg.Name = "lProg"
        Me.lProg.Size = New System.Drawing.Size(118, 19)
        Me.lProg.TabIndex = 8
        Me.lProg.Text = "Update Progress :"
        '
        'lMsg
        '
        Me.lMsg.AutoSize = True
        Me.lMsg.Location = New System.Drawing.Point(13, 15)
        Me.lMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lMsg.Name = "lMsg"
        Me.lMsg.Size = New System.Drawing.Size(70, 19)
        Me.lMsg.TabIndex = 7
        Me.lMsg.Text = "Message :"
        '
        'lbMSg
        '
        Me.lbMSg.FormattingEnabled = True
        Me.lbMSg.ItemHeight = 19
        Me.lbMSg.Location = New System.Drawing.Point(13, 46)
        Me.lbMSg.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lbMSg.Name = "lbMSg"
        Me.lbMSg.Size = New System.Drawing.Size(649, 156)
        Me.lbMSg.TabIndex = 6
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(396, 277)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(75, 27)
        Me.btnStop.TabIndex = 8
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        Me.btnStop.Visible = False
        '
        'UpdateDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(710, 319)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateDlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update ......"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lProg As System.Windows.Forms.Label
    Friend WithEvents lMsg As System.Windows.Forms.Label
    Friend WithEvents lbMSg As System.Windows.Forms.ListBox
    Friend WithEvents btnStop As System.Windows.Forms.Button
End Class
