<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOnlineActivation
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDealerWebsite = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDealerEmail = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDealerFax = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDealerTelephone = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDealercontact = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDealerCompany = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnReactivate = New System.Windows.Forms.Button()
        Me.txtSecurityCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboBusinessNature = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSerialKey = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtAdd4 = New System.Windows.Forms.TextBox()
        Me.txtAdd3 = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtRocNo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btncancel = New System.Windows.Forms.Button()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDealerWebsite)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtDealerEmail)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDealerFax)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDealerTelephone)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtDealercontact)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDealerCompany)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 388)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(533, 177)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dealer Info"
        '
        'txtDealerWebsite
        '
        Me.txtDealerWebsite.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDealerWebsite.Location = New System.Drawing.Point(145, 151)
        Me.txtDealerWebsite.Name = "txtDealerWebsite"
        Me.txtDealerWebsite.Size = New System.Drawing.Size(277, 20)
        Me.txtDealerWebsite.TabIndex = 21
        Me.txtDealerWebsite.Tag = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(49, 154)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Website"
        '
        'txtDealerEmail
        '
        Me.txtDealerEmail.BackColor = System.Drawing.Color.White
        Me.txtDealerEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDealerEmail.Location = New System.Drawing.Point(145, 125)
        Me.txtDealerEmail.Name = "txtDealerEmail"
        Me.txtDealerEmail.Size = New System.Drawing.Size(277, 20)
        Me.txtDealerEmail.TabIndex = 20
        Me.txtDealerEmail.Tag = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(48, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Email"
        '
        'txtDealerFax
        '
        Me.txtDealerFax.BackColor = System.Drawing.Color.White
        Me.txtDealerFax.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDealerFax.Location = New System.Drawing.Point(145, 99)
        Me.txtDealerFax.Name = "txtDealerFax"
        Me.txtDealerFax.Size = New System.Drawing.Size(277, 20)
        Me.txtDealerFax.TabIndex = 19
        Me.txtDealerFax.Tag = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(49, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Fax"
        '
        'txtDealerTelephone
        '
        Me.txtDealerTelephone.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDealerTelephone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDealerTelephone.Location = New System.Drawing.Point(145, 73)
        Me.txtDealerTelephone.Name = "txtDealerTelephone"
        Me.txtDealerTelephone.Size = New System.Drawing.Size(277, 20)
        Me.txtDealerTelephone.TabIndex = 18
        Me.txtDealerTelephone.Tag = "-1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(49, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Telephone"
        '
        'txtDealercontact
        '
        Me.txtDealercontact.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDealercontact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDealercontact.Location = New System.Drawing.Point(146, 49)
        Me.txtDealercontact.Name = "txtDealercontact"
        Me.txtDealercontact.Size = New System.Drawing.Size(277, 20)
        Me.txtDealercontact.TabIndex = 17
        Me.txtDealercontact.Tag = "-1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(48, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Contact Person"
        '
        'txtDealerCompany
        '
        Me.txtDealerCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDealerCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDealerCompany.Location = New System.Drawing.Point(146, 23)
        Me.txtDealerCompany.Name = "txtDealerCompany"
        Me.txtDealerCompany.Size = New System.Drawing.Size(277, 20)
        Me.txtDealerCompany.TabIndex = 16
        Me.txtDealerCompany.Tag = "-1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Company"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnReactivate)
        Me.GroupBox6.Controls.Add(Me.txtSecurityCode)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.cboBusinessNature)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.txtSerialKey)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.txtContact)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.txtWebsite)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.txtEmail)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.txtFax)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.txtTelephone)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.txtAdd4)
        Me.GroupBox6.Controls.Add(Me.txtAdd3)
        Me.GroupBox6.Controls.Add(Me.txtAdd2)
        Me.GroupBox6.Controls.Add(Me.txtAdd1)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtRocNo)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.txtCompanyName)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(533, 388)
        Me.GroupBox6.TabIndex = 32
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Registration Details"
        '
        'btnReactivate
        '
        Me.btnReactivate.Location = New System.Drawing.Point(429, 23)
        Me.btnReactivate.Name = "btnReactivate"
        Me.btnReactivate.Size = New System.Drawing.Size(98, 50)
        Me.btnReactivate.TabIndex = 15
        Me.btnReactivate.Text = "Registered Before!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Activate Now"
        Me.btnReactivate.UseVisualStyleBackColor = True
        '
        'txtSecurityCode
        '
        Me.txtSecurityCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSecurityCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSecurityCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSecurityCode.ForeColor = System.Drawing.Color.White
        Me.txtSecurityCode.Location = New System.Drawing.Point(146, 51)
        Me.txtSecurityCode.Name = "txtSecurityCode"
        Me.txtSecurityCode.Size = New System.Drawing.Size(277, 22)
        Me.txtSecurityCode.TabIndex = 2
        Me.txtSecurityCode.Tag = "-1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Security Code"
        '
        'cboBusinessNature
        '
        Me.cboBusinessNature.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBusinessNature.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBusinessNature.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cboBusinessNature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBusinessNature.FormattingEnabled = True
        Me.cboBusinessNature.Items.AddRange(New Object() {"Apparel", "Bakery & Deli", "Book Store", "Cafes / Kopitiam", "Computer", "Convenience Store", "Department Store", "Gift and Souvenier", "Handphone & Communication", "Fashion / Boutique", "Hardware", "Minimarket", "Music Store", "Pet Shop", "Pharmacy", "Pub & Bistro", "Retail Shop", "Restaurant ", "Spa and Beauty Saloon", "Stationery", "Supermarket", "Watch & Quartz", "Workshop", "Other"})
        Me.cboBusinessNature.Location = New System.Drawing.Point(146, 358)
        Me.cboBusinessNature.MaxDropDownItems = 50
        Me.cboBusinessNature.Name = "cboBusinessNature"
        Me.cboBusinessNature.Size = New System.Drawing.Size(278, 21)
        Me.cboBusinessNature.TabIndex = 14
        Me.cboBusinessNature.Tag = "-1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(48, 361)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Business Nature"
        '
        'txtSerialKey
        '
        Me.txtSerialKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSerialKey.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSerialKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialKey.ForeColor = System.Drawing.Color.White
        Me.txtSerialKey.Location = New System.Drawing.Point(146, 23)
        Me.txtSerialKey.Name = "txtSerialKey"
        Me.txtSerialKey.Size = New System.Drawing.Size(277, 22)
        Me.txtSerialKey.TabIndex = 1
        Me.txtSerialKey.Tag = "-1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Product Serial Key"
        '
        'txtContact
        '
        Me.txtContact.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtContact.Location = New System.Drawing.Point(146, 329)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(277, 20)
        Me.txtContact.TabIndex = 13
        Me.txtContact.Tag = "-1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 332)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Contact Person"
        '
        'txtWebsite
        '
        Me.txtWebsite.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtWebsite.Location = New System.Drawing.Point(146, 303)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(277, 20)
        Me.txtWebsite.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(49, 306)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Website"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Location = New System.Drawing.Point(146, 281)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(277, 20)
        Me.txtEmail.TabIndex = 11
        Me.txtEmail.Tag = "-1"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(48, 284)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 13)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Email"
        '
        'txtFax
        '
        Me.txtFax.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFax.Location = New System.Drawing.Point(146, 258)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(277, 20)
        Me.txtFax.TabIndex = 10
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(48, 261)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(24, 13)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Fax"
        '
        'txtTelephone
        '
        Me.txtTelephone.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTelephone.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTelephone.Location = New System.Drawing.Point(146, 232)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(277, 20)
        Me.txtTelephone.TabIndex = 9
        Me.txtTelephone.Tag = "-1"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(48, 235)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "Telephone"
        '
        'txtAdd4
        '
        Me.txtAdd4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdd4.Location = New System.Drawing.Point(146, 206)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(277, 20)
        Me.txtAdd4.TabIndex = 8
        Me.txtAdd4.Tag = ""
        '
        'txtAdd3
        '
        Me.txtAdd3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdd3.Location = New System.Drawing.Point(146, 180)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(277, 20)
        Me.txtAdd3.TabIndex = 7
        Me.txtAdd3.Tag = ""
        '
        'txtAdd2
        '
        Me.txtAdd2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdd2.Location = New System.Drawing.Point(146, 154)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(277, 20)
        Me.txtAdd2.TabIndex = 6
        Me.txtAdd2.Tag = ""
        '
        'txtAdd1
        '
        Me.txtAdd1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAdd1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAdd1.Location = New System.Drawing.Point(146, 128)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(277, 20)
        Me.txtAdd1.TabIndex = 5
        Me.txtAdd1.Tag = "-1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(48, 131)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Address"
        '
        'txtRocNo
        '
        Me.txtRocNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRocNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRocNo.Location = New System.Drawing.Point(146, 105)
        Me.txtRocNo.Name = "txtRocNo"
        Me.txtRocNo.Size = New System.Drawing.Size(277, 20)
        Me.txtRocNo.TabIndex = 4
        Me.txtRocNo.Tag = "-1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(48, 108)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "ROC No"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCompanyName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCompanyName.Location = New System.Drawing.Point(146, 79)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(277, 20)
        Me.txtCompanyName.TabIndex = 3
        Me.txtCompanyName.Tag = "-1"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(48, 79)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Company Name"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btncancel)
        Me.Panel1.Controls.Add(Me.btnActivate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 565)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(533, 37)
        Me.Panel1.TabIndex = 34
        '
        'btncancel
        '
        Me.btncancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.btncancel.Location = New System.Drawing.Point(323, 0)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(96, 37)
        Me.btncancel.TabIndex = 22
        Me.btncancel.Text = "Cancel"
        Me.btncancel.UseVisualStyleBackColor = True
        '
        'btnActivate
        '
        Me.btnActivate.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnActivate.Location = New System.Drawing.Point(419, 0)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(114, 37)
        Me.btnActivate.TabIndex = 23
        Me.btnActivate.Text = "Activate Now"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'FormOnlineActivation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(533, 603)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Name = "FormOnlineActivation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMART - Online License Activation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDealerEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDealerFax As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDealerTelephone As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDealercontact As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDealerCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBusinessNature As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSerialKey As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtAdd4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRocNo As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents btncancel As System.Windows.Forms.Button
    Private WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents txtSecurityCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents btnReactivate As System.Windows.Forms.Button
    Friend WithEvents txtDealerWebsite As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
