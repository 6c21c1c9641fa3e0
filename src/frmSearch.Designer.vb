<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblCurrentTime = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.gbParam = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.MaskedTextBox3 = New System.Windows.Forms.MaskedTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtReceiptNoTo = New System.Windows.Forms.TextBox()
        Me.txtReceiptNoFrom = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtRcptDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.mtRcptDateTo = New System.Windows.Forms.MaskedTextBox()
        Me.dtRcptDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.cmbCustomer = New System.Windows.Forms.ComboBox()
        Me.mtRcptDateFrom = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rbStandardPO = New System.Windows.Forms.RadioButton()
        Me.rbStandard = New System.Windows.Forms.RadioButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.rbPPN = New System.Windows.Forms.RadioButton()
        Me.rbPPNDown = New System.Windows.Forms.RadioButton()
        Me.rbStandardRR = New System.Windows.Forms.RadioButton()
        Me.rbSummary = New System.Windows.Forms.RadioButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbParam.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Khaki
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnPreview)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Location = New System.Drawing.Point(0, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(694, 56)
        Me.Panel1.TabIndex = 74
        '
        'btnPreview
        '
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPreview.Location = New System.Drawing.Point(622, 3)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(39, 36)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Khaki
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(616, 38)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(52, 14)
        Me.Label44.TabIndex = 51
        Me.Label44.Text = "Preview"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Khaki
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 14)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "To Excel"
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.Location = New System.Drawing.Point(19, 3)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(39, 36)
        Me.btnExport.TabIndex = 1
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.PaleGreen
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.Panel2)
        Me.pnlHeader.Controls.Add(Me.lblProgramName)
        Me.pnlHeader.Controls.Add(Me.PictureBox1)
        Me.pnlHeader.Location = New System.Drawing.Point(0, 3)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(694, 62)
        Me.pnlHeader.TabIndex = 73
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblCurrentTime)
        Me.Panel2.Controls.Add(Me.lblUsername)
        Me.Panel2.Location = New System.Drawing.Point(525, -1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(168, 63)
        Me.Panel2.TabIndex = 581
        '
        'lblCurrentTime
        '
        Me.lblCurrentTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentTime.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCurrentTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCurrentTime.Location = New System.Drawing.Point(-8, 31)
        Me.lblCurrentTime.Name = "lblCurrentTime"
        Me.lblCurrentTime.Size = New System.Drawing.Size(172, 15)
        Me.lblCurrentTime.TabIndex = 33
        Me.lblCurrentTime.Text = "dd/MM/yyyy hh:mm:ss"
        Me.lblCurrentTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUsername
        '
        Me.lblUsername.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblUsername.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUsername.Location = New System.Drawing.Point(-3, 11)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(167, 15)
        Me.lblUsername.TabIndex = 32
        Me.lblUsername.Text = "UserID-FullName"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblProgramName.Location = New System.Drawing.Point(150, 2)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(463, 56)
        Me.lblProgramName.TabIndex = 13
        Me.lblProgramName.Text = "Report Receipt (Kwitansi)"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 58)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'gbParam
        '
        Me.gbParam.Controls.Add(Me.GroupBox2)
        Me.gbParam.Controls.Add(Me.Label1)
        Me.gbParam.Controls.Add(Me.txtReceiptNoTo)
        Me.gbParam.Controls.Add(Me.txtReceiptNoFrom)
        Me.gbParam.Controls.Add(Me.Label3)
        Me.gbParam.Controls.Add(Me.dtRcptDateTo)
        Me.gbParam.Controls.Add(Me.Label21)
        Me.gbParam.Controls.Add(Me.mtRcptDateTo)
        Me.gbParam.Controls.Add(Me.dtRcptDateFrom)
        Me.gbParam.Controls.Add(Me.cmbCustomer)
        Me.gbParam.Controls.Add(Me.mtRcptDateFrom)
        Me.gbParam.Controls.Add(Me.Label2)
        Me.gbParam.Controls.Add(Me.Label10)
        Me.gbParam.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbParam.Location = New System.Drawing.Point(12, 138)
        Me.gbParam.Name = "gbParam"
        Me.gbParam.Size = New System.Drawing.Size(389, 180)
        Me.gbParam.TabIndex = 3
        Me.gbParam.TabStop = False
        Me.gbParam.Text = "Parameter"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.MaskedTextBox2)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.MaskedTextBox3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(412, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(212, 172)
        Me.GroupBox2.TabIndex = 589
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Printout Option"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(233, 114)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 15)
        Me.Label4.TabIndex = 588
        Me.Label4.Text = "-"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(251, 110)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(110, 21)
        Me.TextBox2.TabIndex = 587
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(107, 110)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(110, 21)
        Me.TextBox3.TabIndex = 582
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 15)
        Me.Label6.TabIndex = 581
        Me.Label6.Text = "Receipt No."
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(351, 73)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(21, 21)
        Me.DateTimePicker2.TabIndex = 586
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 15)
        Me.Label7.TabIndex = 409
        Me.Label7.Text = "Customer"
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.Location = New System.Drawing.Point(251, 73)
        Me.MaskedTextBox2.Mask = "##/##/####"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.Size = New System.Drawing.Size(98, 21)
        Me.MaskedTextBox2.TabIndex = 585
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(207, 72)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(21, 21)
        Me.DateTimePicker3.TabIndex = 584
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(107, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(237, 23)
        Me.ComboBox1.TabIndex = 407
        '
        'MaskedTextBox3
        '
        Me.MaskedTextBox3.Location = New System.Drawing.Point(107, 72)
        Me.MaskedTextBox3.Mask = "##/##/####"
        Me.MaskedTextBox3.Name = "MaskedTextBox3"
        Me.MaskedTextBox3.Size = New System.Drawing.Size(98, 21)
        Me.MaskedTextBox3.TabIndex = 583
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 15)
        Me.Label9.TabIndex = 581
        Me.Label9.Text = "Receipt Date " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(233, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(11, 15)
        Me.Label11.TabIndex = 582
        Me.Label11.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(233, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 15)
        Me.Label1.TabIndex = 588
        Me.Label1.Text = "-"
        '
        'txtReceiptNoTo
        '
        Me.txtReceiptNoTo.Location = New System.Drawing.Point(251, 110)
        Me.txtReceiptNoTo.MaxLength = 10
        Me.txtReceiptNoTo.Name = "txtReceiptNoTo"
        Me.txtReceiptNoTo.Size = New System.Drawing.Size(110, 21)
        Me.txtReceiptNoTo.TabIndex = 7
        '
        'txtReceiptNoFrom
        '
        Me.txtReceiptNoFrom.Location = New System.Drawing.Point(107, 110)
        Me.txtReceiptNoFrom.MaxLength = 10
        Me.txtReceiptNoFrom.Name = "txtReceiptNoFrom"
        Me.txtReceiptNoFrom.Size = New System.Drawing.Size(110, 21)
        Me.txtReceiptNoFrom.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 15)
        Me.Label3.TabIndex = 581
        Me.Label3.Text = "Receipt No."
        '
        'dtRcptDateTo
        '
        Me.dtRcptDateTo.Location = New System.Drawing.Point(351, 73)
        Me.dtRcptDateTo.Name = "dtRcptDateTo"
        Me.dtRcptDateTo.Size = New System.Drawing.Size(21, 21)
        Me.dtRcptDateTo.TabIndex = 5
        Me.dtRcptDateTo.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(20, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(62, 15)
        Me.Label21.TabIndex = 409
        Me.Label21.Text = "Customer"
        '
        'mtRcptDateTo
        '
        Me.mtRcptDateTo.Location = New System.Drawing.Point(251, 73)
        Me.mtRcptDateTo.Mask = "##/##/####"
        Me.mtRcptDateTo.Name = "mtRcptDateTo"
        Me.mtRcptDateTo.Size = New System.Drawing.Size(98, 21)
        Me.mtRcptDateTo.TabIndex = 5
        '
        'dtRcptDateFrom
        '
        Me.dtRcptDateFrom.Location = New System.Drawing.Point(207, 72)
        Me.dtRcptDateFrom.Name = "dtRcptDateFrom"
        Me.dtRcptDateFrom.Size = New System.Drawing.Size(21, 21)
        Me.dtRcptDateFrom.TabIndex = 4
        Me.dtRcptDateFrom.TabStop = False
        '
        'cmbCustomer
        '
        Me.cmbCustomer.FormattingEnabled = True
        Me.cmbCustomer.Location = New System.Drawing.Point(107, 32)
        Me.cmbCustomer.MaxLength = 12
        Me.cmbCustomer.Name = "cmbCustomer"
        Me.cmbCustomer.Size = New System.Drawing.Size(265, 23)
        Me.cmbCustomer.TabIndex = 3
        '
        'mtRcptDateFrom
        '
        Me.mtRcptDateFrom.Location = New System.Drawing.Point(107, 72)
        Me.mtRcptDateFrom.Mask = "##/##/####"
        Me.mtRcptDateFrom.Name = "mtRcptDateFrom"
        Me.mtRcptDateFrom.Size = New System.Drawing.Size(98, 21)
        Me.mtRcptDateFrom.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 15)
        Me.Label2.TabIndex = 581
        Me.Label2.Text = "Receipt Date " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(233, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 15)
        Me.Label10.TabIndex = 582
        Me.Label10.Text = "-"
        '
        'rbStandardPO
        '
        Me.rbStandardPO.AutoSize = True
        Me.rbStandardPO.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbStandardPO.Location = New System.Drawing.Point(33, 42)
        Me.rbStandardPO.Name = "rbStandardPO"
        Me.rbStandardPO.Size = New System.Drawing.Size(155, 19)
        Me.rbStandardPO.TabIndex = 9
        Me.rbStandardPO.Text = "Kwitansi Standard + PO"
        Me.rbStandardPO.UseVisualStyleBackColor = True
        '
        'rbStandard
        '
        Me.rbStandard.AutoSize = True
        Me.rbStandard.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbStandard.Location = New System.Drawing.Point(33, 14)
        Me.rbStandard.Name = "rbStandard"
        Me.rbStandard.Size = New System.Drawing.Size(125, 19)
        Me.rbStandard.TabIndex = 8
        Me.rbStandard.Text = "Kwitansi Standard"
        Me.rbStandard.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.rbPPN)
        Me.Panel7.Controls.Add(Me.rbPPNDown)
        Me.Panel7.Controls.Add(Me.rbStandardRR)
        Me.Panel7.Controls.Add(Me.rbSummary)
        Me.Panel7.Controls.Add(Me.rbStandard)
        Me.Panel7.Controls.Add(Me.rbStandardPO)
        Me.Panel7.Location = New System.Drawing.Point(424, 146)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(259, 208)
        Me.Panel7.TabIndex = 8
        '
        'rbPPN
        '
        Me.rbPPN.AutoSize = True
        Me.rbPPN.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbPPN.Location = New System.Drawing.Point(33, 98)
        Me.rbPPN.Name = "rbPPN"
        Me.rbPPN.Size = New System.Drawing.Size(143, 19)
        Me.rbPPN.TabIndex = 12
        Me.rbPPN.Text = "Kwitansi PPN Rupiah"
        Me.rbPPN.UseVisualStyleBackColor = True
        '
        'rbPPNDown
        '
        Me.rbPPNDown.AutoSize = True
        Me.rbPPNDown.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbPPNDown.Location = New System.Drawing.Point(33, 123)
        Me.rbPPNDown.Name = "rbPPNDown"
        Me.rbPPNDown.Size = New System.Drawing.Size(202, 19)
        Me.rbPPNDown.TabIndex = 13
        Me.rbPPNDown.Text = "Kwitansi PPN Rupiah Run down"
        Me.rbPPNDown.UseVisualStyleBackColor = True
        '
        'rbStandardRR
        '
        Me.rbStandardRR.AutoSize = True
        Me.rbStandardRR.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbStandardRR.Location = New System.Drawing.Point(33, 152)
        Me.rbStandardRR.Name = "rbStandardRR"
        Me.rbStandardRR.Size = New System.Drawing.Size(156, 19)
        Me.rbStandardRR.TabIndex = 10
        Me.rbStandardRR.Text = "Kwitansi Standard + RR"
        Me.rbStandardRR.UseVisualStyleBackColor = True
        Me.rbStandardRR.Visible = False
        '
        'rbSummary
        '
        Me.rbSummary.AutoSize = True
        Me.rbSummary.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.rbSummary.Location = New System.Drawing.Point(33, 70)
        Me.rbSummary.Name = "rbSummary"
        Me.rbSummary.Size = New System.Drawing.Size(128, 19)
        Me.rbSummary.TabIndex = 11
        Me.rbSummary.Text = "Kwitansi Summary"
        Me.rbSummary.UseVisualStyleBackColor = True
        '
        'frmSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 366)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.gbParam)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(713, 405)
        Me.MinimumSize = New System.Drawing.Size(713, 405)
        Me.Name = "frmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AC17RcptRpt | Report Receipt (Kwitansi)"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbParam.ResumeLayout(False)
        Me.gbParam.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents gbParam As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents MaskedTextBox3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtReceiptNoTo As System.Windows.Forms.TextBox
    Friend WithEvents txtReceiptNoFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtRcptDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtRcptDateTo As System.Windows.Forms.MaskedTextBox
    Friend WithEvents dtRcptDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents mtRcptDateFrom As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents rbStandardPO As System.Windows.Forms.RadioButton
    Friend WithEvents rbStandard As System.Windows.Forms.RadioButton
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents rbPPN As System.Windows.Forms.RadioButton
    Friend WithEvents rbPPNDown As System.Windows.Forms.RadioButton
    Friend WithEvents rbStandardRR As System.Windows.Forms.RadioButton
    Friend WithEvents rbSummary As System.Windows.Forms.RadioButton
    Friend WithEvents lblCurrentTime As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
