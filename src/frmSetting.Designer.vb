<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetting))
        Me.Label59 = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnReadPara2 = New System.Windows.Forms.Button()
        Me.txtAlarm = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmbUnit = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.btnNewAddress = New System.Windows.Forms.Button()
        Me.btnSetUnit = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtAssembleVer = New System.Windows.Forms.TextBox()
        Me.cmbSignalType = New System.Windows.Forms.ComboBox()
        Me.cmbNewAddress = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.cmbGasNumber = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.btnW_Maxflow = New System.Windows.Forms.Button()
        Me.btnR_AssembleVer = New System.Windows.Forms.Button()
        Me.btnW_GasNumber = New System.Windows.Forms.Button()
        Me.btnR_Maxflow = New System.Windows.Forms.Button()
        Me.txtBoardVer = New System.Windows.Forms.TextBox()
        Me.txtGasFactor = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.txtMaxFlow = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.btnR_GasFactor = New System.Windows.Forms.Button()
        Me.btnW_GasFactor = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.btnR_BoardVer = New System.Windows.Forms.Button()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtEEPROMVer = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnR_SN = New System.Windows.Forms.Button()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtSN = New System.Windows.Forms.TextBox()
        Me.btnR_Tagname = New System.Windows.Forms.Button()
        Me.btnR_EEPROMVer = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtTagname = New System.Windows.Forms.TextBox()
        Me.txtFWVer = New System.Windows.Forms.TextBox()
        Me.btnR_FWVer = New System.Windows.Forms.Button()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbDMFCBaudrate = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSaveInterval = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.chkSaveLog = New System.Windows.Forms.CheckBox()
        Me.pgbarDMFC = New System.Windows.Forms.ProgressBar()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.lstAddressList = New System.Windows.Forms.ListBox()
        Me.btnMakeADDList = New System.Windows.Forms.Button()
        Me.btnChangePort = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbADDRange = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.chkBroadcast = New System.Windows.Forms.CheckBox()
        Me.cmbDMFCCOM = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmbBaudrate = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnBaudrate = New System.Windows.Forms.Button()
        Me.btnW_Tagname = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTargetAddress = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMFCorMFM = New System.Windows.Forms.ComboBox()
        Me.txtGasName = New System.Windows.Forms.TextBox()
        Me.lblRescaleMaxflow = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtXRange = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtYMargine = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(474, 296)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(63, 15)
        Me.Label59.TabIndex = 202
        Me.Label59.Text = "Alarm Log"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(740, 314)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(49, 49)
        Me.btnClear.TabIndex = 192
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnReadPara2
        '
        Me.btnReadPara2.Image = CType(resources.GetObject("btnReadPara2.Image"), System.Drawing.Image)
        Me.btnReadPara2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReadPara2.Location = New System.Drawing.Point(85, 36)
        Me.btnReadPara2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnReadPara2.Name = "btnReadPara2"
        Me.btnReadPara2.Size = New System.Drawing.Size(179, 59)
        Me.btnReadPara2.TabIndex = 181
        Me.btnReadPara2.Text = "Read All Parameters"
        Me.btnReadPara2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReadPara2.UseVisualStyleBackColor = True
        '
        'txtAlarm
        '
        Me.txtAlarm.Location = New System.Drawing.Point(477, 314)
        Me.txtAlarm.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAlarm.Multiline = True
        Me.txtAlarm.Name = "txtAlarm"
        Me.txtAlarm.Size = New System.Drawing.Size(258, 49)
        Me.txtAlarm.TabIndex = 191
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(51, 114)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(91, 15)
        Me.Label29.TabIndex = 183
        Me.Label29.Text = "Set Address To"
        '
        'cmbUnit
        '
        Me.cmbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnit.Enabled = False
        Me.cmbUnit.FormattingEnabled = True
        Me.cmbUnit.Location = New System.Drawing.Point(153, 245)
        Me.cmbUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbUnit.Name = "cmbUnit"
        Me.cmbUnit.Size = New System.Drawing.Size(110, 23)
        Me.cmbUnit.TabIndex = 187
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Location = New System.Drawing.Point(111, 248)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(29, 15)
        Me.Label55.TabIndex = 188
        Me.Label55.Text = "Unit"
        '
        'btnNewAddress
        '
        Me.btnNewAddress.Location = New System.Drawing.Point(230, 110)
        Me.btnNewAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnNewAddress.Name = "btnNewAddress"
        Me.btnNewAddress.Size = New System.Drawing.Size(45, 25)
        Me.btnNewAddress.TabIndex = 186
        Me.btnNewAddress.Text = "Write"
        Me.btnNewAddress.UseVisualStyleBackColor = True
        '
        'btnSetUnit
        '
        Me.btnSetUnit.Location = New System.Drawing.Point(270, 245)
        Me.btnSetUnit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSetUnit.Name = "btnSetUnit"
        Me.btnSetUnit.Size = New System.Drawing.Size(45, 25)
        Me.btnSetUnit.TabIndex = 189
        Me.btnSetUnit.Text = "Write"
        Me.btnSetUnit.UseVisualStyleBackColor = True
        Me.btnSetUnit.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Location = New System.Drawing.Point(70, 217)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(71, 15)
        Me.Label54.TabIndex = 185
        Me.Label54.Text = "Signal Type"
        '
        'txtAssembleVer
        '
        Me.txtAssembleVer.Location = New System.Drawing.Point(567, 221)
        Me.txtAssembleVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAssembleVer.MaxLength = 3
        Me.txtAssembleVer.Name = "txtAssembleVer"
        Me.txtAssembleVer.ReadOnly = True
        Me.txtAssembleVer.Size = New System.Drawing.Size(50, 21)
        Me.txtAssembleVer.TabIndex = 218
        '
        'cmbSignalType
        '
        Me.cmbSignalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSignalType.Enabled = False
        Me.cmbSignalType.FormattingEnabled = True
        Me.cmbSignalType.Location = New System.Drawing.Point(153, 214)
        Me.cmbSignalType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbSignalType.Name = "cmbSignalType"
        Me.cmbSignalType.Size = New System.Drawing.Size(110, 23)
        Me.cmbSignalType.TabIndex = 184
        '
        'cmbNewAddress
        '
        Me.cmbNewAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNewAddress.FormattingEnabled = True
        Me.cmbNewAddress.Location = New System.Drawing.Point(153, 111)
        Me.cmbNewAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbNewAddress.Name = "cmbNewAddress"
        Me.cmbNewAddress.Size = New System.Drawing.Size(69, 23)
        Me.cmbNewAddress.TabIndex = 182
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Location = New System.Drawing.Point(469, 225)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(87, 15)
        Me.Label63.TabIndex = 217
        Me.Label63.Text = "Assemble Ver."
        '
        'cmbGasNumber
        '
        Me.cmbGasNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGasNumber.FormattingEnabled = True
        Me.cmbGasNumber.Location = New System.Drawing.Point(153, 340)
        Me.cmbGasNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbGasNumber.Name = "cmbGasNumber"
        Me.cmbGasNumber.Size = New System.Drawing.Size(150, 23)
        Me.cmbGasNumber.TabIndex = 193
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(86, 281)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 15)
        Me.Label26.TabIndex = 172
        Me.Label26.Text = "MaxFlow"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(64, 344)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(79, 15)
        Me.Label56.TabIndex = 194
        Me.Label56.Text = "Gas Formula"
        '
        'btnW_Maxflow
        '
        Me.btnW_Maxflow.Location = New System.Drawing.Point(229, 307)
        Me.btnW_Maxflow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnW_Maxflow.Name = "btnW_Maxflow"
        Me.btnW_Maxflow.Size = New System.Drawing.Size(45, 25)
        Me.btnW_Maxflow.TabIndex = 170
        Me.btnW_Maxflow.Text = "Write"
        Me.btnW_Maxflow.UseVisualStyleBackColor = True
        Me.btnW_Maxflow.Visible = False
        '
        'btnR_AssembleVer
        '
        Me.btnR_AssembleVer.Location = New System.Drawing.Point(623, 219)
        Me.btnR_AssembleVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_AssembleVer.Name = "btnR_AssembleVer"
        Me.btnR_AssembleVer.Size = New System.Drawing.Size(45, 25)
        Me.btnR_AssembleVer.TabIndex = 216
        Me.btnR_AssembleVer.Text = "Read"
        Me.btnR_AssembleVer.UseVisualStyleBackColor = True
        '
        'btnW_GasNumber
        '
        Me.btnW_GasNumber.Location = New System.Drawing.Point(309, 338)
        Me.btnW_GasNumber.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnW_GasNumber.Name = "btnW_GasNumber"
        Me.btnW_GasNumber.Size = New System.Drawing.Size(45, 25)
        Me.btnW_GasNumber.TabIndex = 195
        Me.btnW_GasNumber.Text = "Write"
        Me.btnW_GasNumber.UseVisualStyleBackColor = True
        '
        'btnR_Maxflow
        '
        Me.btnR_Maxflow.Location = New System.Drawing.Point(229, 275)
        Me.btnR_Maxflow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_Maxflow.Name = "btnR_Maxflow"
        Me.btnR_Maxflow.Size = New System.Drawing.Size(45, 25)
        Me.btnR_Maxflow.TabIndex = 171
        Me.btnR_Maxflow.Text = "Read"
        Me.btnR_Maxflow.UseVisualStyleBackColor = True
        '
        'txtBoardVer
        '
        Me.txtBoardVer.Location = New System.Drawing.Point(567, 188)
        Me.txtBoardVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtBoardVer.MaxLength = 3
        Me.txtBoardVer.Name = "txtBoardVer"
        Me.txtBoardVer.ReadOnly = True
        Me.txtBoardVer.Size = New System.Drawing.Size(50, 21)
        Me.txtBoardVer.TabIndex = 214
        '
        'txtGasFactor
        '
        Me.txtGasFactor.LoadingBegin()
        Me.txtGasFactor.Location = New System.Drawing.Point(153, 400)
        Me.txtGasFactor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtGasFactor.Name = "txtGasFactor"
        Me.txtGasFactor.ReadOnly = True
        Me.txtGasFactor.Size = New System.Drawing.Size(68, 21)
        Me.txtGasFactor.TabIndex = 196
        Me.txtGasFactor.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.Absolute
        Me.txtGasFactor.Value.AsDouble = 1.0R
        Me.txtGasFactor.Value.Max = 2.0R
        Me.txtGasFactor.Value.Min = 0.1R
        Me.txtGasFactor.LoadingEnd()
        '
        'txtMaxFlow
        '
        Me.txtMaxFlow.LoadingBegin()
        Me.txtMaxFlow.Location = New System.Drawing.Point(153, 276)
        Me.txtMaxFlow.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtMaxFlow.Name = "txtMaxFlow"
        Me.txtMaxFlow.ReadOnly = True
        Me.txtMaxFlow.Size = New System.Drawing.Size(68, 21)
        Me.txtMaxFlow.TabIndex = 169
        Me.txtMaxFlow.TextFormatting.Precision = 0
        Me.txtMaxFlow.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.Absolute
        Me.txtMaxFlow.Value.AsDouble = 1000.0R
        Me.txtMaxFlow.Value.Max = 1000000.0R
        Me.txtMaxFlow.Value.Min = 1.0R
        Me.txtMaxFlow.LoadingEnd()
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(493, 191)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(64, 15)
        Me.Label62.TabIndex = 213
        Me.Label62.Text = "Board Ver."
        '
        'btnR_GasFactor
        '
        Me.btnR_GasFactor.Location = New System.Drawing.Point(230, 398)
        Me.btnR_GasFactor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_GasFactor.Name = "btnR_GasFactor"
        Me.btnR_GasFactor.Size = New System.Drawing.Size(45, 25)
        Me.btnR_GasFactor.TabIndex = 198
        Me.btnR_GasFactor.Text = "Read"
        Me.btnR_GasFactor.UseVisualStyleBackColor = True
        '
        'btnW_GasFactor
        '
        Me.btnW_GasFactor.Location = New System.Drawing.Point(278, 398)
        Me.btnW_GasFactor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnW_GasFactor.Name = "btnW_GasFactor"
        Me.btnW_GasFactor.Size = New System.Drawing.Size(45, 25)
        Me.btnW_GasFactor.TabIndex = 197
        Me.btnW_GasFactor.Text = "Write"
        Me.btnW_GasFactor.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Location = New System.Drawing.Point(75, 401)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(67, 15)
        Me.Label57.TabIndex = 199
        Me.Label57.Text = "Gas Factor"
        '
        'btnR_BoardVer
        '
        Me.btnR_BoardVer.Location = New System.Drawing.Point(623, 186)
        Me.btnR_BoardVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_BoardVer.Name = "btnR_BoardVer"
        Me.btnR_BoardVer.Size = New System.Drawing.Size(45, 25)
        Me.btnR_BoardVer.TabIndex = 212
        Me.btnR_BoardVer.Text = "Read"
        Me.btnR_BoardVer.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(78, 375)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(67, 15)
        Me.Label58.TabIndex = 200
        Me.Label58.Text = "Gas Name"
        '
        'txtEEPROMVer
        '
        Me.txtEEPROMVer.Location = New System.Drawing.Point(567, 154)
        Me.txtEEPROMVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEEPROMVer.MaxLength = 3
        Me.txtEEPROMVer.Name = "txtEEPROMVer"
        Me.txtEEPROMVer.ReadOnly = True
        Me.txtEEPROMVer.Size = New System.Drawing.Size(50, 21)
        Me.txtEEPROMVer.TabIndex = 210
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(416, 94)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(140, 15)
        Me.Label27.TabIndex = 175
        Me.Label27.Text = "Serial No.(Max. 16Char.)"
        '
        'btnR_SN
        '
        Me.btnR_SN.Location = New System.Drawing.Point(712, 89)
        Me.btnR_SN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_SN.Name = "btnR_SN"
        Me.btnR_SN.Size = New System.Drawing.Size(45, 25)
        Me.btnR_SN.TabIndex = 174
        Me.btnR_SN.Text = "Read"
        Me.btnR_SN.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(474, 158)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(82, 15)
        Me.Label61.TabIndex = 209
        Me.Label61.Text = "EEPROM Ver."
        '
        'txtSN
        '
        Me.txtSN.Location = New System.Drawing.Point(567, 91)
        Me.txtSN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSN.MaxLength = 16
        Me.txtSN.Name = "txtSN"
        Me.txtSN.ReadOnly = True
        Me.txtSN.Size = New System.Drawing.Size(139, 21)
        Me.txtSN.TabIndex = 179
        '
        'btnR_Tagname
        '
        Me.btnR_Tagname.Location = New System.Drawing.Point(712, 60)
        Me.btnR_Tagname.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_Tagname.Name = "btnR_Tagname"
        Me.btnR_Tagname.Size = New System.Drawing.Size(45, 25)
        Me.btnR_Tagname.TabIndex = 177
        Me.btnR_Tagname.Text = "Read"
        Me.btnR_Tagname.UseVisualStyleBackColor = True
        '
        'btnR_EEPROMVer
        '
        Me.btnR_EEPROMVer.Location = New System.Drawing.Point(623, 152)
        Me.btnR_EEPROMVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_EEPROMVer.Name = "btnR_EEPROMVer"
        Me.btnR_EEPROMVer.Size = New System.Drawing.Size(45, 25)
        Me.btnR_EEPROMVer.TabIndex = 208
        Me.btnR_EEPROMVer.Text = "Read"
        Me.btnR_EEPROMVer.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(412, 65)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(144, 15)
        Me.Label28.TabIndex = 178
        Me.Label28.Text = "Tag Name(Max. 16Char.)"
        '
        'txtTagname
        '
        Me.txtTagname.Location = New System.Drawing.Point(567, 62)
        Me.txtTagname.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTagname.MaxLength = 16
        Me.txtTagname.Name = "txtTagname"
        Me.txtTagname.Size = New System.Drawing.Size(139, 21)
        Me.txtTagname.TabIndex = 180
        '
        'txtFWVer
        '
        Me.txtFWVer.Location = New System.Drawing.Point(567, 120)
        Me.txtFWVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFWVer.MaxLength = 3
        Me.txtFWVer.Name = "txtFWVer"
        Me.txtFWVer.ReadOnly = True
        Me.txtFWVer.Size = New System.Drawing.Size(50, 21)
        Me.txtFWVer.TabIndex = 206
        '
        'btnR_FWVer
        '
        Me.btnR_FWVer.Location = New System.Drawing.Point(623, 118)
        Me.btnR_FWVer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnR_FWVer.Name = "btnR_FWVer"
        Me.btnR_FWVer.Size = New System.Drawing.Size(45, 25)
        Me.btnR_FWVer.TabIndex = 204
        Me.btnR_FWVer.Text = "Read"
        Me.btnR_FWVer.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(473, 124)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(83, 15)
        Me.Label60.TabIndex = 205
        Me.Label60.Text = "Firmware Ver."
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Image = CType(resources.GetObject("cmdExit.Image"), System.Drawing.Image)
        Me.cmdExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExit.Location = New System.Drawing.Point(349, 476)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(113, 54)
        Me.cmdExit.TabIndex = 223
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(1, 1)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(824, 467)
        Me.TabControl1.TabIndex = 224
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cmbDMFCBaudrate)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.pgbarDMFC)
        Me.TabPage1.Controls.Add(Me.cmdStop)
        Me.TabPage1.Controls.Add(Me.lstAddressList)
        Me.TabPage1.Controls.Add(Me.btnMakeADDList)
        Me.TabPage1.Controls.Add(Me.btnChangePort)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cmbADDRange)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.chkBroadcast)
        Me.TabPage1.Controls.Add(Me.cmbDMFCCOM)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(816, 439)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Communication Parameters"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(128, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 15)
        Me.Label5.TabIndex = 204
        Me.Label5.Text = "Baudrate"
        '
        'cmbDMFCBaudrate
        '
        Me.cmbDMFCBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDMFCBaudrate.FormattingEnabled = True
        Me.cmbDMFCBaudrate.Location = New System.Drawing.Point(193, 104)
        Me.cmbDMFCBaudrate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbDMFCBaudrate.Name = "cmbDMFCBaudrate"
        Me.cmbDMFCBaudrate.Size = New System.Drawing.Size(72, 23)
        Me.cmbDMFCBaudrate.TabIndex = 203
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSaveInterval)
        Me.GroupBox1.Controls.Add(Me.chkSaveLog)
        Me.GroupBox1.Location = New System.Drawing.Point(130, 247)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 129)
        Me.GroupBox1.TabIndex = 202
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Save Log Data"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 15)
        Me.Label3.TabIndex = 203
        Me.Label3.Text = "Interval(sec, 1~3600)"
        '
        'txtSaveInterval
        '
        Me.txtSaveInterval.LoadingBegin()
        Me.txtSaveInterval.Location = New System.Drawing.Point(40, 96)
        Me.txtSaveInterval.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSaveInterval.Name = "txtSaveInterval"
        Me.txtSaveInterval.Size = New System.Drawing.Size(68, 21)
        Me.txtSaveInterval.TabIndex = 202
        Me.txtSaveInterval.TextFormatting.Precision = 0
        Me.txtSaveInterval.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.Absolute
        Me.txtSaveInterval.Value.AsDouble = 5.0R
        Me.txtSaveInterval.Value.Max = 3600.0R
        Me.txtSaveInterval.Value.Min = 1.0R
        Me.txtSaveInterval.LoadingEnd()
        '
        'chkSaveLog
        '
        Me.chkSaveLog.AutoSize = True
        Me.chkSaveLog.Location = New System.Drawing.Point(40, 30)
        Me.chkSaveLog.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkSaveLog.Name = "chkSaveLog"
        Me.chkSaveLog.Size = New System.Drawing.Size(77, 19)
        Me.chkSaveLog.TabIndex = 201
        Me.chkSaveLog.Text = "Save Log"
        Me.chkSaveLog.UseVisualStyleBackColor = True
        '
        'pgbarDMFC
        '
        Me.pgbarDMFC.Location = New System.Drawing.Point(418, 325)
        Me.pgbarDMFC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pgbarDMFC.Maximum = 255
        Me.pgbarDMFC.Name = "pgbarDMFC"
        Me.pgbarDMFC.Size = New System.Drawing.Size(231, 18)
        Me.pgbarDMFC.TabIndex = 200
        Me.pgbarDMFC.Visible = False
        '
        'cmdStop
        '
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStop.Location = New System.Drawing.Point(566, 135)
        Me.cmdStop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(83, 50)
        Me.cmdStop.TabIndex = 199
        Me.cmdStop.Text = "Stop"
        Me.cmdStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'lstAddressList
        '
        Me.lstAddressList.FormattingEnabled = True
        Me.lstAddressList.ItemHeight = 15
        Me.lstAddressList.Location = New System.Drawing.Point(418, 192)
        Me.lstAddressList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lstAddressList.MultiColumn = True
        Me.lstAddressList.Name = "lstAddressList"
        Me.lstAddressList.Size = New System.Drawing.Size(231, 124)
        Me.lstAddressList.TabIndex = 198
        '
        'btnMakeADDList
        '
        Me.btnMakeADDList.Image = CType(resources.GetObject("btnMakeADDList.Image"), System.Drawing.Image)
        Me.btnMakeADDList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMakeADDList.Location = New System.Drawing.Point(418, 135)
        Me.btnMakeADDList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnMakeADDList.Name = "btnMakeADDList"
        Me.btnMakeADDList.Size = New System.Drawing.Size(142, 50)
        Me.btnMakeADDList.TabIndex = 196
        Me.btnMakeADDList.Text = "DMFC  Re-search"
        Me.btnMakeADDList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMakeADDList.UseVisualStyleBackColor = True
        '
        'btnChangePort
        '
        Me.btnChangePort.Image = CType(resources.GetObject("btnChangePort.Image"), System.Drawing.Image)
        Me.btnChangePort.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChangePort.Location = New System.Drawing.Point(130, 135)
        Me.btnChangePort.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnChangePort.Name = "btnChangePort"
        Me.btnChangePort.Size = New System.Drawing.Size(135, 68)
        Me.btnChangePort.TabIndex = 195
        Me.btnChangePort.Text = "Port Change"
        Me.btnChangePort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChangePort.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(419, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 193
        Me.Label2.Text = "Range"
        '
        'cmbADDRange
        '
        Me.cmbADDRange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbADDRange.Enabled = False
        Me.cmbADDRange.FormattingEnabled = True
        Me.cmbADDRange.Location = New System.Drawing.Point(466, 95)
        Me.cmbADDRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbADDRange.Name = "cmbADDRange"
        Me.cmbADDRange.Size = New System.Drawing.Size(72, 23)
        Me.cmbADDRange.TabIndex = 192
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Location = New System.Drawing.Point(128, 76)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(59, 15)
        Me.Label52.TabIndex = 191
        Me.Label52.Text = "COM Port"
        '
        'chkBroadcast
        '
        Me.chkBroadcast.AutoSize = True
        Me.chkBroadcast.BackColor = System.Drawing.Color.Transparent
        Me.chkBroadcast.Location = New System.Drawing.Point(566, 97)
        Me.chkBroadcast.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkBroadcast.Name = "chkBroadcast"
        Me.chkBroadcast.Size = New System.Drawing.Size(82, 19)
        Me.chkBroadcast.TabIndex = 190
        Me.chkBroadcast.Text = "Broadcast"
        Me.chkBroadcast.UseVisualStyleBackColor = False
        '
        'cmbDMFCCOM
        '
        Me.cmbDMFCCOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDMFCCOM.FormattingEnabled = True
        Me.cmbDMFCCOM.Location = New System.Drawing.Point(193, 73)
        Me.cmbDMFCCOM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbDMFCCOM.Name = "cmbDMFCCOM"
        Me.cmbDMFCCOM.Size = New System.Drawing.Size(72, 23)
        Me.cmbDMFCCOM.TabIndex = 189
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage2.Controls.Add(Me.cmbBaudrate)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.btnBaudrate)
        Me.TabPage2.Controls.Add(Me.btnW_Tagname)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.cmbTargetAddress)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.cmbMFCorMFM)
        Me.TabPage2.Controls.Add(Me.txtGasName)
        Me.TabPage2.Controls.Add(Me.lblRescaleMaxflow)
        Me.TabPage2.Controls.Add(Me.btnReadPara2)
        Me.TabPage2.Controls.Add(Me.Label59)
        Me.TabPage2.Controls.Add(Me.Label58)
        Me.TabPage2.Controls.Add(Me.btnClear)
        Me.TabPage2.Controls.Add(Me.txtAlarm)
        Me.TabPage2.Controls.Add(Me.Label57)
        Me.TabPage2.Controls.Add(Me.btnW_GasFactor)
        Me.TabPage2.Controls.Add(Me.btnR_GasFactor)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.txtMaxFlow)
        Me.TabPage2.Controls.Add(Me.txtAssembleVer)
        Me.TabPage2.Controls.Add(Me.txtGasFactor)
        Me.TabPage2.Controls.Add(Me.Label63)
        Me.TabPage2.Controls.Add(Me.cmbUnit)
        Me.TabPage2.Controls.Add(Me.btnR_AssembleVer)
        Me.TabPage2.Controls.Add(Me.btnR_Maxflow)
        Me.TabPage2.Controls.Add(Me.txtBoardVer)
        Me.TabPage2.Controls.Add(Me.Label55)
        Me.TabPage2.Controls.Add(Me.Label62)
        Me.TabPage2.Controls.Add(Me.btnW_GasNumber)
        Me.TabPage2.Controls.Add(Me.btnR_BoardVer)
        Me.TabPage2.Controls.Add(Me.btnW_Maxflow)
        Me.TabPage2.Controls.Add(Me.txtEEPROMVer)
        Me.TabPage2.Controls.Add(Me.btnNewAddress)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.btnR_SN)
        Me.TabPage2.Controls.Add(Me.Label56)
        Me.TabPage2.Controls.Add(Me.Label61)
        Me.TabPage2.Controls.Add(Me.btnSetUnit)
        Me.TabPage2.Controls.Add(Me.txtSN)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.btnR_Tagname)
        Me.TabPage2.Controls.Add(Me.cmbGasNumber)
        Me.TabPage2.Controls.Add(Me.btnR_EEPROMVer)
        Me.TabPage2.Controls.Add(Me.Label54)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.cmbNewAddress)
        Me.TabPage2.Controls.Add(Me.txtTagname)
        Me.TabPage2.Controls.Add(Me.txtFWVer)
        Me.TabPage2.Controls.Add(Me.cmbSignalType)
        Me.TabPage2.Controls.Add(Me.btnR_FWVer)
        Me.TabPage2.Controls.Add(Me.Label60)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(816, 439)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "DMFC Parameters"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmbBaudrate
        '
        Me.cmbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudrate.Enabled = False
        Me.cmbBaudrate.FormattingEnabled = True
        Me.cmbBaudrate.Location = New System.Drawing.Point(153, 143)
        Me.cmbBaudrate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbBaudrate.Name = "cmbBaudrate"
        Me.cmbBaudrate.Size = New System.Drawing.Size(110, 23)
        Me.cmbBaudrate.TabIndex = 230
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(84, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 15)
        Me.Label4.TabIndex = 231
        Me.Label4.Text = "Baudrate"
        '
        'btnBaudrate
        '
        Me.btnBaudrate.Location = New System.Drawing.Point(270, 143)
        Me.btnBaudrate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnBaudrate.Name = "btnBaudrate"
        Me.btnBaudrate.Size = New System.Drawing.Size(45, 25)
        Me.btnBaudrate.TabIndex = 232
        Me.btnBaudrate.Text = "Write"
        Me.btnBaudrate.UseVisualStyleBackColor = True
        '
        'btnW_Tagname
        '
        Me.btnW_Tagname.Location = New System.Drawing.Point(761, 60)
        Me.btnW_Tagname.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnW_Tagname.Name = "btnW_Tagname"
        Me.btnW_Tagname.Size = New System.Drawing.Size(45, 25)
        Me.btnW_Tagname.TabIndex = 229
        Me.btnW_Tagname.Text = "Write"
        Me.btnW_Tagname.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(51, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 15)
        Me.Label1.TabIndex = 228
        Me.Label1.Text = "Target Address"
        '
        'cmbTargetAddress
        '
        Me.cmbTargetAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTargetAddress.FormattingEnabled = True
        Me.cmbTargetAddress.Location = New System.Drawing.Point(153, 8)
        Me.cmbTargetAddress.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbTargetAddress.Name = "cmbTargetAddress"
        Me.cmbTargetAddress.Size = New System.Drawing.Size(69, 23)
        Me.cmbTargetAddress.TabIndex = 227
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(68, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 15)
        Me.Label10.TabIndex = 226
        Me.Label10.Text = "MFC or MFM"
        '
        'cmbMFCorMFM
        '
        Me.cmbMFCorMFM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMFCorMFM.Enabled = False
        Me.cmbMFCorMFM.FormattingEnabled = True
        Me.cmbMFCorMFM.Location = New System.Drawing.Point(153, 183)
        Me.cmbMFCorMFM.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbMFCorMFM.Name = "cmbMFCorMFM"
        Me.cmbMFCorMFM.Size = New System.Drawing.Size(110, 23)
        Me.cmbMFCorMFM.TabIndex = 225
        '
        'txtGasName
        '
        Me.txtGasName.Location = New System.Drawing.Point(153, 371)
        Me.txtGasName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtGasName.MaxLength = 16
        Me.txtGasName.Name = "txtGasName"
        Me.txtGasName.ReadOnly = True
        Me.txtGasName.Size = New System.Drawing.Size(150, 21)
        Me.txtGasName.TabIndex = 224
        '
        'lblRescaleMaxflow
        '
        Me.lblRescaleMaxflow.AutoSize = True
        Me.lblRescaleMaxflow.BackColor = System.Drawing.Color.Transparent
        Me.lblRescaleMaxflow.Location = New System.Drawing.Point(280, 280)
        Me.lblRescaleMaxflow.Name = "lblRescaleMaxflow"
        Me.lblRescaleMaxflow.Size = New System.Drawing.Size(24, 15)
        Me.lblRescaleMaxflow.TabIndex = 223
        Me.lblRescaleMaxflow.Text = "0.0"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.txtXRange)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.txtYMargine)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(816, 439)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "User Parameters"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(71, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 15)
        Me.Label7.TabIndex = 207
        Me.Label7.Text = "X Axis Range(1~100)"
        '
        'txtXRange
        '
        Me.txtXRange.LoadingBegin()
        Me.txtXRange.Location = New System.Drawing.Point(213, 79)
        Me.txtXRange.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtXRange.Name = "txtXRange"
        Me.txtXRange.Size = New System.Drawing.Size(68, 21)
        Me.txtXRange.TabIndex = 206
        Me.txtXRange.TextFormatting.Precision = 0
        Me.txtXRange.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.Absolute
        Me.txtXRange.TextFormatting.UnitsText = "min"
        Me.txtXRange.Value.AsDouble = 1.0R
        Me.txtXRange.Value.Max = 100.0R
        Me.txtXRange.Value.Min = 1.0R
        Me.txtXRange.LoadingEnd()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(71, 111)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 15)
        Me.Label6.TabIndex = 205
        Me.Label6.Text = "Y Axis Margin(100~200)"
        '
        'txtYMargine
        '
        Me.txtYMargine.LoadingBegin()
        Me.txtYMargine.Location = New System.Drawing.Point(213, 108)
        Me.txtYMargine.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtYMargine.Name = "txtYMargine"
        Me.txtYMargine.Size = New System.Drawing.Size(68, 21)
        Me.txtYMargine.TabIndex = 204
        Me.txtYMargine.TextFormatting.Precision = 0
        Me.txtYMargine.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.Absolute
        Me.txtYMargine.TextFormatting.UnitsText = "%"
        Me.txtYMargine.Value.AsDouble = 100.0R
        Me.txtYMargine.Value.Max = 200.0R
        Me.txtYMargine.Value.Min = 100.0R
        Me.txtYMargine.LoadingEnd()
        '
        'frmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(823, 543)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdExit)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.Text = "Setting"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnReadPara2 As System.Windows.Forms.Button
    Friend WithEvents txtAlarm As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents btnNewAddress As System.Windows.Forms.Button
    Friend WithEvents btnSetUnit As System.Windows.Forms.Button
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtAssembleVer As System.Windows.Forms.TextBox
    Friend WithEvents cmbSignalType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNewAddress As System.Windows.Forms.ComboBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents cmbGasNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents btnW_Maxflow As System.Windows.Forms.Button
    Friend WithEvents btnR_AssembleVer As System.Windows.Forms.Button
    Friend WithEvents btnW_GasNumber As System.Windows.Forms.Button
    Friend WithEvents btnR_Maxflow As System.Windows.Forms.Button
    Friend WithEvents txtBoardVer As System.Windows.Forms.TextBox
    Friend WithEvents txtGasFactor As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents txtMaxFlow As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents btnR_GasFactor As System.Windows.Forms.Button
    Friend WithEvents btnW_GasFactor As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btnR_BoardVer As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtEEPROMVer As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btnR_SN As System.Windows.Forms.Button
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents btnR_Tagname As System.Windows.Forms.Button
    Friend WithEvents btnR_EEPROMVer As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTagname As System.Windows.Forms.TextBox
    Friend WithEvents txtFWVer As System.Windows.Forms.TextBox
    Friend WithEvents btnR_FWVer As System.Windows.Forms.Button
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbADDRange As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents chkBroadcast As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDMFCCOM As System.Windows.Forms.ComboBox
    Friend WithEvents btnChangePort As System.Windows.Forms.Button
    Friend WithEvents btnMakeADDList As System.Windows.Forms.Button
    Friend WithEvents lstAddressList As System.Windows.Forms.ListBox
    Friend WithEvents lblRescaleMaxflow As System.Windows.Forms.Label
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents pgbarDMFC As System.Windows.Forms.ProgressBar
    Friend WithEvents txtGasName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMFCorMFM As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTargetAddress As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSaveInterval As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents chkSaveLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnW_Tagname As System.Windows.Forms.Button
    Friend WithEvents cmbBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnBaudrate As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDMFCBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtXRange As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtYMargine As Iocomp.Instrumentation.Standard.EditDouble
End Class
