<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormActivation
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
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDeactivateProduct = New System.Windows.Forms.Button()
        Me.lblCoverExpiry = New System.Windows.Forms.Label()
        Me.lblCoverSerialKey = New System.Windows.Forms.Label()
        Me.lblProductSerialKey = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnActivateCover = New System.Windows.Forms.Button()
        Me.lblProductActivation = New System.Windows.Forms.Label()
        Me.btnRequest = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtLicenseFile = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnOnlineActivation = New System.Windows.Forms.Button()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.buttonManualAct = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.groupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.btnDeactivateProduct)
        Me.groupBox1.Controls.Add(Me.lblCoverExpiry)
        Me.groupBox1.Controls.Add(Me.lblCoverSerialKey)
        Me.groupBox1.Controls.Add(Me.lblProductSerialKey)
        Me.groupBox1.Controls.Add(Me.Label3)
        Me.groupBox1.Controls.Add(Me.Label2)
        Me.groupBox1.Controls.Add(Me.Label1)
        Me.groupBox1.Controls.Add(Me.btnActivateCover)
        Me.groupBox1.Controls.Add(Me.lblProductActivation)
        Me.groupBox1.Controls.Add(Me.btnRequest)
        Me.groupBox1.Controls.Add(Me.PictureBox1)
        Me.groupBox1.Controls.Add(Me.txtLicenseFile)
        Me.groupBox1.Controls.Add(Me.btnBrowse)
        Me.groupBox1.Controls.Add(Me.btnOnlineActivation)
        Me.groupBox1.Controls.Add(Me.buttonClose)
        Me.groupBox1.Controls.Add(Me.Label6)
        Me.groupBox1.Controls.Add(Me.buttonManualAct)
        Me.groupBox1.Location = New System.Drawing.Point(8, 8)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(628, 266)
        Me.groupBox1.TabIndex = 3
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "Activation"
        '
        'btnDeactivateProduct
        '
        Me.btnDeactivateProduct.Location = New System.Drawing.Point(503, 57)
        Me.btnDeactivateProduct.Name = "btnDeactivateProduct"
        Me.btnDeactivateProduct.Size = New System.Drawing.Size(109, 27)
        Me.btnDeactivateProduct.TabIndex = 31
        Me.btnDeactivateProduct.Text = "Deactivate &Product"
        Me.btnDeactivateProduct.UseVisualStyleBackColor = True
        Me.btnDeactivateProduct.Visible = False
        '
        'lblCoverExpiry
        '
        Me.lblCoverExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoverExpiry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCoverExpiry.Location = New System.Drawing.Point(261, 127)
        Me.lblCoverExpiry.Name = "lblCoverExpiry"
        Me.lblCoverExpiry.Size = New System.Drawing.Size(236, 23)
        Me.lblCoverExpiry.TabIndex = 30
        Me.lblCoverExpiry.Text = "Product Serial Key :"
        '
        'lblCoverSerialKey
        '
        Me.lblCoverSerialKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoverSerialKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCoverSerialKey.Location = New System.Drawing.Point(261, 92)
        Me.lblCoverSerialKey.Name = "lblCoverSerialKey"
        Me.lblCoverSerialKey.Size = New System.Drawing.Size(236, 23)
        Me.lblCoverSerialKey.TabIndex = 29
        Me.lblCoverSerialKey.Text = "Product Serial Key :"
        '
        'lblProductSerialKey
        '
        Me.lblProductSerialKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductSerialKey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProductSerialKey.Location = New System.Drawing.Point(261, 58)
        Me.lblProductSerialKey.Name = "lblProductSerialKey"
        Me.lblProductSerialKey.Size = New System.Drawing.Size(267, 23)
        Me.lblProductSerialKey.TabIndex = 28
        Me.lblProductSerialKey.Text = "Product Serial Key :"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(115, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 23)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Cover Expiry Date :"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(115, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 23)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Cover Serial Key :"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(115, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 23)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Product Serial Key :"
        '
        'btnActivateCover
        '
        Me.btnActivateCover.Location = New System.Drawing.Point(503, 90)
        Me.btnActivateCover.Name = "btnActivateCover"
        Me.btnActivateCover.Size = New System.Drawing.Size(109, 27)
        Me.btnActivateCover.TabIndex = 24
        Me.btnActivateCover.Text = "Activate Co&ver"
        Me.btnActivateCover.UseVisualStyleBackColor = True
        Me.btnActivateCover.Visible = False
        '
        'lblProductActivation
        '
        Me.lblProductActivation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductActivation.ForeColor = System.Drawing.Color.Navy
        Me.lblProductActivation.Location = New System.Drawing.Point(15, 16)
        Me.lblProductActivation.Name = "lblProductActivation"
        Me.lblProductActivation.Size = New System.Drawing.Size(593, 23)
        Me.lblProductActivation.TabIndex = 23
        Me.lblProductActivation.Text = "Product Activation"
        Me.lblProductActivation.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnRequest
        '
        Me.btnRequest.Location = New System.Drawing.Point(424, 231)
        Me.btnRequest.Name = "btnRequest"
        Me.btnRequest.Size = New System.Drawing.Size(188, 23)
        Me.btnRequest.TabIndex = 7
        Me.btnRequest.Text = "&Generate License Request File"
        Me.btnRequest.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Smart
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(15, 58)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(94, 85)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'txtLicenseFile
        '
        Me.txtLicenseFile.Location = New System.Drawing.Point(99, 195)
        Me.txtLicenseFile.Name = "txtLicenseFile"
        Me.txtLicenseFile.Size = New System.Drawing.Size(328, 20)
        Me.txtLicenseFile.TabIndex = 2
        Me.txtLicenseFile.Tag = ""
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(433, 193)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(64, 23)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "&Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnOnlineActivation
        '
        Me.btnOnlineActivation.Location = New System.Drawing.Point(280, 231)
        Me.btnOnlineActivation.Name = "btnOnlineActivation"
        Me.btnOnlineActivation.Size = New System.Drawing.Size(138, 23)
        Me.btnOnlineActivation.TabIndex = 6
        Me.btnOnlineActivation.Text = "&Online Activation"
        Me.btnOnlineActivation.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        Me.buttonClose.Location = New System.Drawing.Point(175, 231)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(99, 23)
        Me.buttonClose.TabIndex = 5
        Me.buttonClose.Text = "&Close"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "License File:"
        '
        'buttonManualAct
        '
        Me.buttonManualAct.Location = New System.Drawing.Point(503, 193)
        Me.buttonManualAct.Name = "buttonManualAct"
        Me.buttonManualAct.Size = New System.Drawing.Size(109, 23)
        Me.buttonManualAct.TabIndex = 4
        Me.buttonManualAct.Text = "&Activate License"
        Me.buttonManualAct.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.DefaultExt = "txt"
        Me.OpenFileDialog.Filter = "License File |*.encrypt"
        '
        'FormActivation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(648, 280)
        Me.Controls.Add(Me.groupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormActivation"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMART - Product Activation"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents buttonManualAct As System.Windows.Forms.Button
    Private WithEvents buttonClose As System.Windows.Forms.Button
    Private WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Private WithEvents btnOnlineActivation As System.Windows.Forms.Button
    Private WithEvents btnBrowse As System.Windows.Forms.Button
    Private WithEvents txtLicenseFile As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents btnRequest As System.Windows.Forms.Button
    Friend WithEvents lblProductActivation As System.Windows.Forms.Label
    Private WithEvents btnActivateCover As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCoverSerialKey As System.Windows.Forms.Label
    Friend WithEvents lblProductSerialKey As System.Windows.Forms.Label
    Friend WithEvents lblCoverExpiry As System.Windows.Forms.Label
    Private WithEvents btnDeactivateProduct As System.Windows.Forms.Button
End Class
