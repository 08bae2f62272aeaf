<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEdiSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tc = New System.Windows.Forms.TabControl
        Me.tcpMySetting = New System.Windows.Forms.TabPage
        Me.tcpPartners = New System.Windows.Forms.TabPage
        Me.gbTransaction = New System.Windows.Forms.GroupBox
        Me.txtStTransactionID = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.gbFunctionGroup = New System.Windows.Forms.GroupBox
        Me.txtGsMyAppID = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtGsIndustryVersionID = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtGsHerAppID = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtGsAgencyCode = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtGsFunctionalID = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.gbInterchange = New System.Windows.Forms.GroupBox
        Me.txtSegmentSeparator = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtDeSeparator = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtSubElementSeparator = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTestProduction = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtAckRequested = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtStdVersion = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtStd = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSecurityInfo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSecurityQualifier = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAuthoInfo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAuthoQualifier = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHerAddr = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtHerAddrQualifier = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboPartners = New System.Windows.Forms.ComboBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.gbMyIsaAddress = New System.Windows.Forms.GroupBox
        Me.txtMyAddress = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMyAddrQualifier = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbEdiFileExt = New System.Windows.Forms.GroupBox
        Me.txtEdiFileExtension = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tc.SuspendLayout()
        Me.tcpMySetting.SuspendLayout()
        Me.tcpPartners.SuspendLayout()
        Me.gbTransaction.SuspendLayout()
        Me.gbFunctionGroup.SuspendLayout()
        Me.gbInterchange.SuspendLayout()
        Me.gbMyIsaAddress.SuspendLayout()
        Me.gbEdiFileExt.SuspendLayout()
        Me.SuspendLayout()
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tcpMySetting)
        Me.tc.Controls.Add(Me.tcpPartners)
        Me.tc.Location = New System.Drawing.Point(12, 12)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(590, 521)
        Me.tc.TabIndex = 2
        '
        'tcpMySetting
        '
        Me.tcpMySetting.Controls.Add(Me.gbEdiFileExt)
        Me.tcpMySetting.Controls.Add(Me.gbMyIsaAddress)
        Me.tcpMySetting.Location = New System.Drawing.Point(4, 22)
        Me.tcpMySetting.Name = "tcpMySetting"
        Me.tcpMySetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tcpMySetting.Size = New System.Drawing.Size(582, 495)
        Me.tcpMySetting.TabIndex = 0
        Me.tcpMySetting.Text = "My Settings"
        Me.tcpMySetting.UseVisualStyleBackColor = True
        '
        'tcpPartners
        '
        Me.tcpPartners.Controls.Add(Me.gbTransaction)
        Me.tcpPartners.Controls.Add(Me.gbFunctionGroup)
        Me.tcpPartners.Controls.Add(Me.gbInterchange)
        Me.tcpPartners.Controls.Add(Me.cboPartners)
        Me.tcpPartners.Location = New System.Drawing.Point(4, 22)
        Me.tcpPartners.Name = "tcpPartners"
        Me.tcpPartners.Padding = New System.Windows.Forms.Padding(3)
        Me.tcpPartners.Size = New System.Drawing.Size(582, 495)
        Me.tcpPartners.TabIndex = 1
        Me.tcpPartners.Text = "Trading Partners"
        Me.tcpPartners.UseVisualStyleBackColor = True
        '
        'gbTransaction
        '
        Me.gbTransaction.Controls.Add(Me.txtStTransactionID)
        Me.gbTransaction.Controls.Add(Me.Label34)
        Me.gbTransaction.Location = New System.Drawing.Point(20, 409)
        Me.gbTransaction.Name = "gbTransaction"
        Me.gbTransaction.Size = New System.Drawing.Size(543, 69)
        Me.gbTransaction.TabIndex = 3
        Me.gbTransaction.TabStop = False
        Me.gbTransaction.Text = "Transaction Set Settings "
        '
        'txtStTransactionID
        '
        Me.txtStTransactionID.Location = New System.Drawing.Point(129, 32)
        Me.txtStTransactionID.Name = "txtStTransactionID"
        Me.txtStTransactionID.Size = New System.Drawing.Size(75, 20)
        Me.txtStTransactionID.TabIndex = 0
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(15, 36)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(105, 13)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Transaction ID Code"
        '
        'gbFunctionGroup
        '
        Me.gbFunctionGroup.Controls.Add(Me.txtGsMyAppID)
        Me.gbFunctionGroup.Controls.Add(Me.Label26)
        Me.gbFunctionGroup.Controls.Add(Me.txtGsIndustryVersionID)
        Me.gbFunctionGroup.Controls.Add(Me.Label32)
        Me.gbFunctionGroup.Controls.Add(Me.txtGsHerAppID)
        Me.gbFunctionGroup.Controls.Add(Me.Label28)
        Me.gbFunctionGroup.Controls.Add(Me.txtGsAgencyCode)
        Me.gbFunctionGroup.Controls.Add(Me.Label30)
        Me.gbFunctionGroup.Controls.Add(Me.txtGsFunctionalID)
        Me.gbFunctionGroup.Controls.Add(Me.Label31)
        Me.gbFunctionGroup.Location = New System.Drawing.Point(20, 287)
        Me.gbFunctionGroup.Name = "gbFunctionGroup"
        Me.gbFunctionGroup.Size = New System.Drawing.Size(543, 104)
        Me.gbFunctionGroup.TabIndex = 2
        Me.gbFunctionGroup.TabStop = False
        Me.gbFunctionGroup.Text = "Functional Group Settings "
        '
        'txtGsMyAppID
        '
        Me.txtGsMyAppID.Location = New System.Drawing.Point(348, 67)
        Me.txtGsMyAppID.Name = "txtGsMyAppID"
        Me.txtGsMyAppID.Size = New System.Drawing.Size(83, 20)
        Me.txtGsMyAppID.TabIndex = 4
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(261, 71)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 13)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "My App Code"
        '
        'txtGsIndustryVersionID
        '
        Me.txtGsIndustryVersionID.Location = New System.Drawing.Point(424, 33)
        Me.txtGsIndustryVersionID.Name = "txtGsIndustryVersionID"
        Me.txtGsIndustryVersionID.Size = New System.Drawing.Size(60, 20)
        Me.txtGsIndustryVersionID.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(322, 36)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 13)
        Me.Label32.TabIndex = 7
        Me.Label32.Text = "Industry Version ID"
        '
        'txtGsHerAppID
        '
        Me.txtGsHerAppID.Location = New System.Drawing.Point(121, 67)
        Me.txtGsHerAppID.Name = "txtGsHerAppID"
        Me.txtGsHerAppID.Size = New System.Drawing.Size(83, 20)
        Me.txtGsHerAppID.TabIndex = 3
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(15, 71)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(91, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Partner App Code"
        '
        'txtGsAgencyCode
        '
        Me.txtGsAgencyCode.Location = New System.Drawing.Point(245, 32)
        Me.txtGsAgencyCode.Name = "txtGsAgencyCode"
        Me.txtGsAgencyCode.Size = New System.Drawing.Size(29, 20)
        Me.txtGsAgencyCode.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(167, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Agency Code"
        '
        'txtGsFunctionalID
        '
        Me.txtGsFunctionalID.Location = New System.Drawing.Point(91, 32)
        Me.txtGsFunctionalID.Name = "txtGsFunctionalID"
        Me.txtGsFunctionalID.Size = New System.Drawing.Size(40, 20)
        Me.txtGsFunctionalID.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(15, 36)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 13)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "Functional ID"
        '
        'gbInterchange
        '
        Me.gbInterchange.Controls.Add(Me.txtSegmentSeparator)
        Me.gbInterchange.Controls.Add(Me.Label15)
        Me.gbInterchange.Controls.Add(Me.txtDeSeparator)
        Me.gbInterchange.Controls.Add(Me.Label14)
        Me.gbInterchange.Controls.Add(Me.txtSubElementSeparator)
        Me.gbInterchange.Controls.Add(Me.Label13)
        Me.gbInterchange.Controls.Add(Me.txtTestProduction)
        Me.gbInterchange.Controls.Add(Me.Label12)
        Me.gbInterchange.Controls.Add(Me.txtAckRequested)
        Me.gbInterchange.Controls.Add(Me.Label11)
        Me.gbInterchange.Controls.Add(Me.txtStdVersion)
        Me.gbInterchange.Controls.Add(Me.Label9)
        Me.gbInterchange.Controls.Add(Me.txtStd)
        Me.gbInterchange.Controls.Add(Me.Label10)
        Me.gbInterchange.Controls.Add(Me.txtSecurityInfo)
        Me.gbInterchange.Controls.Add(Me.Label7)
        Me.gbInterchange.Controls.Add(Me.txtSecurityQualifier)
        Me.gbInterchange.Controls.Add(Me.Label8)
        Me.gbInterchange.Controls.Add(Me.txtAuthoInfo)
        Me.gbInterchange.Controls.Add(Me.Label5)
        Me.gbInterchange.Controls.Add(Me.txtAuthoQualifier)
        Me.gbInterchange.Controls.Add(Me.Label6)
        Me.gbInterchange.Controls.Add(Me.txtHerAddr)
        Me.gbInterchange.Controls.Add(Me.Label4)
        Me.gbInterchange.Controls.Add(Me.txtHerAddrQualifier)
        Me.gbInterchange.Controls.Add(Me.Label3)
        Me.gbInterchange.Location = New System.Drawing.Point(20, 52)
        Me.gbInterchange.Name = "gbInterchange"
        Me.gbInterchange.Size = New System.Drawing.Size(543, 212)
        Me.gbInterchange.TabIndex = 1
        Me.gbInterchange.TabStop = False
        Me.gbInterchange.Text = "Interchange Control Settings "
        '
        'txtSegmentSeparator
        '
        Me.txtSegmentSeparator.Location = New System.Drawing.Point(329, 25)
        Me.txtSegmentSeparator.Name = "txtSegmentSeparator"
        Me.txtSegmentSeparator.Size = New System.Drawing.Size(48, 20)
        Me.txtSegmentSeparator.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(219, 29)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Segment Separator"
        '
        'txtDeSeparator
        '
        Me.txtDeSeparator.Location = New System.Drawing.Point(141, 25)
        Me.txtDeSeparator.Name = "txtDeSeparator"
        Me.txtDeSeparator.Size = New System.Drawing.Size(48, 20)
        Me.txtDeSeparator.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 29)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Data Element Separator"
        '
        'txtSubElementSeparator
        '
        Me.txtSubElementSeparator.Location = New System.Drawing.Point(472, 180)
        Me.txtSubElementSeparator.Name = "txtSubElementSeparator"
        Me.txtSubElementSeparator.Size = New System.Drawing.Size(26, 20)
        Me.txtSubElementSeparator.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(354, 184)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "SubElement Separator"
        '
        'txtTestProduction
        '
        Me.txtTestProduction.Location = New System.Drawing.Point(268, 180)
        Me.txtTestProduction.Name = "txtTestProduction"
        Me.txtTestProduction.Size = New System.Drawing.Size(26, 20)
        Me.txtTestProduction.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(180, 184)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Test/Production"
        '
        'txtAckRequested
        '
        Me.txtAckRequested.Location = New System.Drawing.Point(103, 180)
        Me.txtAckRequested.Name = "txtAckRequested"
        Me.txtAckRequested.Size = New System.Drawing.Size(26, 20)
        Me.txtAckRequested.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Ack Requested"
        '
        'txtStdVersion
        '
        Me.txtStdVersion.Location = New System.Drawing.Point(329, 149)
        Me.txtStdVersion.Name = "txtStdVersion"
        Me.txtStdVersion.Size = New System.Drawing.Size(171, 20)
        Me.txtStdVersion.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(219, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Interchange Version"
        '
        'txtStd
        '
        Me.txtStd.Location = New System.Drawing.Point(141, 149)
        Me.txtStd.Name = "txtStd"
        Me.txtStd.Size = New System.Drawing.Size(48, 20)
        Me.txtStd.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 153)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Interchange Standard"
        '
        'txtSecurityInfo
        '
        Me.txtSecurityInfo.Location = New System.Drawing.Point(329, 118)
        Me.txtSecurityInfo.Name = "txtSecurityInfo"
        Me.txtSecurityInfo.Size = New System.Drawing.Size(171, 20)
        Me.txtSecurityInfo.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(219, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Security Info"
        '
        'txtSecurityQualifier
        '
        Me.txtSecurityQualifier.Location = New System.Drawing.Point(141, 118)
        Me.txtSecurityQualifier.Name = "txtSecurityQualifier"
        Me.txtSecurityQualifier.Size = New System.Drawing.Size(48, 20)
        Me.txtSecurityQualifier.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 122)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Security Qualifier"
        '
        'txtAuthoInfo
        '
        Me.txtAuthoInfo.Location = New System.Drawing.Point(329, 87)
        Me.txtAuthoInfo.Name = "txtAuthoInfo"
        Me.txtAuthoInfo.Size = New System.Drawing.Size(171, 20)
        Me.txtAuthoInfo.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(219, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Authorization Info"
        '
        'txtAuthoQualifier
        '
        Me.txtAuthoQualifier.Location = New System.Drawing.Point(141, 87)
        Me.txtAuthoQualifier.Name = "txtAuthoQualifier"
        Me.txtAuthoQualifier.Size = New System.Drawing.Size(48, 20)
        Me.txtAuthoQualifier.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Authorization Qualifier"
        '
        'txtHerAddr
        '
        Me.txtHerAddr.Location = New System.Drawing.Point(329, 56)
        Me.txtHerAddr.Name = "txtHerAddr"
        Me.txtHerAddr.Size = New System.Drawing.Size(171, 20)
        Me.txtHerAddr.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(219, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Address"
        '
        'txtHerAddrQualifier
        '
        Me.txtHerAddrQualifier.Location = New System.Drawing.Point(141, 56)
        Me.txtHerAddrQualifier.Name = "txtHerAddrQualifier"
        Me.txtHerAddrQualifier.Size = New System.Drawing.Size(48, 20)
        Me.txtHerAddrQualifier.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Address Qualifier"
        '
        'cboPartners
        '
        Me.cboPartners.FormattingEnabled = True
        Me.cboPartners.Location = New System.Drawing.Point(20, 21)
        Me.cboPartners.Name = "cboPartners"
        Me.cboPartners.Size = New System.Drawing.Size(221, 21)
        Me.cboPartners.TabIndex = 0
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(455, 546)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(147, 28)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(262, 546)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(147, 28)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'gbMyIsaAddress
        '
        Me.gbMyIsaAddress.Controls.Add(Me.txtMyAddress)
        Me.gbMyIsaAddress.Controls.Add(Me.Label2)
        Me.gbMyIsaAddress.Controls.Add(Me.txtMyAddrQualifier)
        Me.gbMyIsaAddress.Controls.Add(Me.Label1)
        Me.gbMyIsaAddress.Location = New System.Drawing.Point(16, 24)
        Me.gbMyIsaAddress.Name = "gbMyIsaAddress"
        Me.gbMyIsaAddress.Size = New System.Drawing.Size(547, 100)
        Me.gbMyIsaAddress.TabIndex = 0
        Me.gbMyIsaAddress.TabStop = False
        Me.gbMyIsaAddress.Text = "My EDI Interexchange Address"
        '
        'txtMyAddress
        '
        Me.txtMyAddress.Location = New System.Drawing.Point(165, 60)
        Me.txtMyAddress.Name = "txtMyAddress"
        Me.txtMyAddress.Size = New System.Drawing.Size(178, 20)
        Me.txtMyAddress.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "My Address"
        '
        'txtMyAddrQualifier
        '
        Me.txtMyAddrQualifier.Location = New System.Drawing.Point(165, 29)
        Me.txtMyAddrQualifier.Name = "txtMyAddrQualifier"
        Me.txtMyAddrQualifier.Size = New System.Drawing.Size(49, 20)
        Me.txtMyAddrQualifier.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "My Address Qualifier"
        '
        'gbEdiFileExt
        '
        Me.gbEdiFileExt.Controls.Add(Me.txtEdiFileExtension)
        Me.gbEdiFileExt.Controls.Add(Me.Label16)
        Me.gbEdiFileExt.Location = New System.Drawing.Point(16, 150)
        Me.gbEdiFileExt.Name = "gbEdiFileExt"
        Me.gbEdiFileExt.Size = New System.Drawing.Size(547, 65)
        Me.gbEdiFileExt.TabIndex = 1
        Me.gbEdiFileExt.TabStop = False
        Me.gbEdiFileExt.Text = "EDI Files"
        '
        'txtEdiFileExtension
        '
        Me.txtEdiFileExtension.Location = New System.Drawing.Point(165, 29)
        Me.txtEdiFileExtension.Name = "txtEdiFileExtension"
        Me.txtEdiFileExtension.Size = New System.Drawing.Size(178, 20)
        Me.txtEdiFileExtension.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(25, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "EDI File Extension"
        '
        'FEdiSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(614, 595)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.tc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FEdiSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EDI Settings"
        Me.tc.ResumeLayout(False)
        Me.tcpMySetting.ResumeLayout(False)
        Me.tcpPartners.ResumeLayout(False)
        Me.gbTransaction.ResumeLayout(False)
        Me.gbTransaction.PerformLayout()
        Me.gbFunctionGroup.ResumeLayout(False)
        Me.gbFunctionGroup.PerformLayout()
        Me.gbInterchange.ResumeLayout(False)
        Me.gbInterchange.PerformLayout()
        Me.gbMyIsaAddress.ResumeLayout(False)
        Me.gbMyIsaAddress.PerformLayout()
        Me.gbEdiFileExt.ResumeLayout(False)
        Me.gbEdiFileExt.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents tcpMySetting As System.Windows.Forms.TabPage
    Friend WithEvents tcpPartners As System.Windows.Forms.TabPage
    Friend WithEvents cboPartners As System.Windows.Forms.ComboBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents gbInterchange As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSecurityInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSecurityQualifier As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAuthoInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAuthoQualifier As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHerAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHerAddrQualifier As System.Windows.Forms.TextBox
    Friend WithEvents txtStdVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtStd As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSubElementSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTestProduction As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAckRequested As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents gbFunctionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents txtGsHerAppID As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtGsAgencyCode As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtGsFunctionalID As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtGsMyAppID As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtGsIndustryVersionID As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents gbTransaction As System.Windows.Forms.GroupBox
    Friend WithEvents txtStTransactionID As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtDeSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSegmentSeparator As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents gbMyIsaAddress As System.Windows.Forms.GroupBox
    Friend WithEvents txtMyAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMyAddrQualifier As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbEdiFileExt As System.Windows.Forms.GroupBox
    Friend WithEvents txtEdiFileExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
