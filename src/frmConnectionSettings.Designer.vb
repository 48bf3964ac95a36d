<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionSettings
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnStopCountdown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblConnectionTime = New System.Windows.Forms.Label()
        Me.chkUseConnection = New System.Windows.Forms.CheckBox()
        Me.cboConnection = New System.Windows.Forms.ComboBox()
        Me.txtConnectionString = New System.Windows.Forms.TextBox()
        Me.btnProceed = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStopCountdown
        '
        Me.btnStopCountdown.Location = New System.Drawing.Point(12, 104)
        Me.btnStopCountdown.Name = "btnStopCountdown"
        Me.btnStopCountdown.Size = New System.Drawing.Size(113, 27)
        Me.btnStopCountdown.TabIndex = 0
        Me.btnStopCountdown.Text = "Stop Countdown"
        Me.btnStopCountdown.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'lblConnectionTime
        '
        Me.lblConnectionTime.AutoSize = True
        Me.lblConnectionTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectionTime.Location = New System.Drawing.Point(61, 53)
        Me.lblConnectionTime.Name = "lblConnectionTime"
        Me.lblConnectionTime.Size = New System.Drawing.Size(43, 29)
        Me.lblConnectionTime.TabIndex = 2
        Me.lblConnectionTime.Text = "10"
        '
        'chkUseConnection
        '
        Me.chkUseConnection.AutoSize = True
        Me.chkUseConnection.Checked = True
        Me.chkUseConnection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseConnection.Location = New System.Drawing.Point(12, 81)
        Me.chkUseConnection.Name = "chkUseConnection"
        Me.chkUseConnection.Size = New System.Drawing.Size(118, 17)
        Me.chkUseConnection.TabIndex = 12
        Me.chkUseConnection.Text = "use this connection"
        Me.chkUseConnection.UseVisualStyleBackColor = True
        '
        'cboConnection
        '
        Me.cboConnection.FormattingEnabled = True
        Me.cboConnection.Items.AddRange(New Object() {"Local DB1", "Instance", "LocalDB2"})
        Me.cboConnection.Location = New System.Drawing.Point(12, 2)
        Me.cboConnection.Name = "cboConnection"
        Me.cboConnection.Size = New System.Drawing.Size(126, 21)
        Me.cboConnection.TabIndex = 13
        '
        'txtConnectionString
        '
        Me.txtConnectionString.Location = New System.Drawing.Point(12, 26)
        Me.txtConnectionString.Multiline = True
        Me.txtConnectionString.Name = "txtConnectionString"
        Me.txtConnectionString.Size = New System.Drawing.Size(525, 49)
        Me.txtConnectionString.TabIndex = 11
        Me.txtConnectionString.Text = "Server=dbserver.example\SQLINSTANCE;Database=GPS;User Id=sa;Password=YOUR_PASSWORD;"
        '
        'btnProceed
        '
        Me.btnProceed.Location = New System.Drawing.Point(471, 223)
        Me.btnProceed.Name = "btnProceed"
        Me.btnProceed.Size = New System.Drawing.Size(113, 27)
        Me.btnProceed.TabIndex = 14
        Me.btnProceed.Text = "Proceed"
        Me.btnProceed.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblConnectionTime)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(92, 137)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'frmConnectionSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 262)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnProceed)
        Me.Controls.Add(Me.chkUseConnection)
        Me.Controls.Add(Me.cboConnection)
        Me.Controls.Add(Me.txtConnectionString)
        Me.Controls.Add(Me.btnStopCountdown)
        Me.Name = "frmConnectionSettings"
        Me.Text = "frmConnectionSettings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnStopCountdown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblConnectionTime As System.Windows.Forms.Label
    Friend WithEvents chkUseConnection As System.Windows.Forms.CheckBox
    Friend WithEvents cboConnection As System.Windows.Forms.ComboBox
    Friend WithEvents txtConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents btnProceed As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
