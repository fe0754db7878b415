<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbAddress = New System.Windows.Forms.ComboBox()
        Me.btnSetting = New System.Windows.Forms.Button()
        Me.pgbarDMFC = New System.Windows.Forms.ProgressBar()
        Me.lblStatusDMFC = New System.Windows.Forms.Label()
        Me.plotDMFC = New Iocomp.Instrumentation.Plotting.Plot()
        Me.SerialPort_DMFC = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrReceive = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPoll = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Address"
        '
        'cmbAddress
        '
        Me.cmbAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddress.Location = New System.Drawing.Point(70, 12)
        Me.cmbAddress.Name = "cmbAddress"
        Me.cmbAddress.Size = New System.Drawing.Size(80, 23)
        Me.cmbAddress.TabIndex = 1
        '
        'btnSetting
        '
        Me.btnSetting.Location = New System.Drawing.Point(166, 10)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(90, 27)
        Me.btnSetting.TabIndex = 2
        Me.btnSetting.Text = "Setting"
        Me.btnSetting.UseVisualStyleBackColor = True
        '
        'pgbarDMFC
        '
        Me.pgbarDMFC.Location = New System.Drawing.Point(272, 12)
        Me.pgbarDMFC.Name = "pgbarDMFC"
        Me.pgbarDMFC.Size = New System.Drawing.Size(200, 23)
        Me.pgbarDMFC.TabIndex = 3
        Me.pgbarDMFC.Visible = False
        '
        'lblStatusDMFC
        '
        Me.lblStatusDMFC.AutoSize = True
        Me.lblStatusDMFC.Location = New System.Drawing.Point(488, 16)
        Me.lblStatusDMFC.Name = "lblStatusDMFC"
        Me.lblStatusDMFC.Size = New System.Drawing.Size(0, 15)
        Me.lblStatusDMFC.TabIndex = 4
        '
        'plotDMFC
        '
        Me.plotDMFC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.plotDMFC.AddChannel(New Iocomp.Instrumentation.Plotting.PlotChannel())
        Me.plotDMFC.Location = New System.Drawing.Point(12, 48)
        Me.plotDMFC.Name = "plotDMFC"
        Me.plotDMFC.Size = New System.Drawing.Size(776, 440)
        Me.plotDMFC.TabIndex = 5
        '
        'tmrReceive
        '
        Me.tmrReceive.Enabled = True
        Me.tmrReceive.Interval = 10
        '
        'tmrPoll
        '
        Me.tmrPoll.Enabled = True
        Me.tmrPoll.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.plotDMFC)
        Me.Controls.Add(Me.lblStatusDMFC)
        Me.Controls.Add(Me.pgbarDMFC)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.cmbAddress)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain"
        Me.Text = "DMFC"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAddress As System.Windows.Forms.ComboBox
    Friend WithEvents btnSetting As System.Windows.Forms.Button
    Friend WithEvents pgbarDMFC As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatusDMFC As System.Windows.Forms.Label
    Friend WithEvents plotDMFC As Iocomp.Instrumentation.Plotting.Plot
    Friend WithEvents SerialPort_DMFC As System.IO.Ports.SerialPort
    Friend WithEvents tmrReceive As System.Windows.Forms.Timer
    Friend WithEvents tmrPoll As System.Windows.Forms.Timer
End Class
