<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchDlg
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
        Me.pProg = New System.Windows.Forms.Panel()
        Me.lMsg = New System.Windows.Forms.Label()
        Me.lIpMsg = New System.Windows.Forms.Label()
        Me.lCaption = New System.Windows.Forms.Label()
        Me.pbScan = New System.Windows.Forms.ProgressBar()
        Me.lTime = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SearchTime = New System.Windows.Forms.Timer(Me.components)
        Me.pProg.SuspendLayout()
        Me.SuspendLayout()
        '
        'pProg
        '
        Me.pProg.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pProg.Controls.Add(Me.lMsg)
        Me.pProg.Controls.Add(Me.lIpMsg)
        Me.pProg.Controls.Add(Me.lCaption)
        Me.pProg.Controls.Add(Me.pbScan)
        Me.pProg.Controls.Add(Me.lTime)
        Me.pProg.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pProg.Location = New System.Drawing.Point(39, 34)
        Me.pProg.Name = "pProg"
        Me.pProg.Size = New System.Drawing.Size(604, 105)
        Me.pProg.TabIndex = 6
        Me.pProg.TabStop = True
        '
        'lMsg
        '
        Me.lMsg.AutoSize = True
        Me.lMsg.Location = New System.Drawing.Point(70, 77)
        Me.lMsg.Name = "lMsg"
        Me.lMsg.Size = New System.Drawing.Size(0, 19)
        Me.lMsg.TabIndex = 3
        '
        'lIpMsg
        '
        Me.lIpMsg.AutoSize = True
        Me.lIpMsg.Location = New System.Drawing.Point(70, 77)
        Me.lIpMsg.Name = "lIpMsg"
        Me.lIpMsg.Size = New System.Drawing.Size(0, 19)
        Me.lIpMsg.TabIndex = 2
        '
        'lCaption
        '
        Me.lCaption.AutoSize = True
        Me.lCaption.Location = New System.Drawing.Point(20, 14)
        Me.lCaption.Name = "lCaption"
        Me.lCaption.Size = New System.Drawing.Size(117, 19)
        Me.lCaption.TabIndex = 1
        Me.lCaption.Text = "IP Searching ......."
        '
        'pbScan
        '
        Me.pbScan.Location = New System.Drawing.Point(72, 36)
        Me.pbScan.Maximum = 255
        Me.pbScan.Name = "pbScan"
        Me.pbScan.Size = New System.Drawing.Size(493, 23)
        Me.pbScan.TabIndex = 0
        '
        'lTime
        '
        Me.lTime.AutoSize = True
        Me.lTime.Location = New System.Drawing.Point(429, 14)
        Me.lTime.Name = "lTime"
        Me.lTime.Size = New System.Drawing.Size(95, 19)
        Me.lTime.TabIndex = 4
        Me.lTime.Text = "Search Time : "
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.Button1.Location = New System.Drawing.Point(284, 163)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 29)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Stop"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SearchTime
        '
        Me.SearchTime.Interval = 1000
        '
        'SearchDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 217)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.pProg)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Device ....."
        Me.pProg.ResumeLayout(False)
        Me.pProg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pProg As System.Windows.Forms.Panel
    Friend WithEvents lMsg As System.Windows.Forms.Label
    Friend WithEvents lIpMsg As System.Windows.Forms.Label
    Friend WithEvents lCaption As System.Windows.Forms.Label
    Friend WithEvents pbScan As System.Windows.Forms.ProgressBar
    Friend WithEvents lTime As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SearchTime As System.Windows.Forms.Timer
End Class
