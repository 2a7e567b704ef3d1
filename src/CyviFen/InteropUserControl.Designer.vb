<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InteropUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tabCtrl = New System.Windows.Forms.TabControl
        Me.TabAddUser = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.cmdAddUser = New System.Windows.Forms.Button
        Me.txtzippostal = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtstateprov = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtcity = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtaddr2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtaddr1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtcontact = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtshopname = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabAddStore = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdImportFromLagacy = New System.Windows.Forms.Button
        Me.chkIsPrimary = New System.Windows.Forms.CheckBox
        Me.cmdAddStore = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtTamsAccountId = New System.Windows.Forms.TextBox
        Me.txtTAMSStoreId = New System.Windows.Forms.TextBox
        Me.txtProlinkIdAddStore = New System.Windows.Forms.TextBox
        Me.TabRemoveStore = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbTamsStoreId = New System.Windows.Forms.ComboBox
        Me.cmdRemoveStore = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtProlinkIdRemoveStore = New System.Windows.Forms.TextBox
        Me.chkTestMode = New System.Windows.Forms.CheckBox
        Me.lblTestModeAlert = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.tabCtrl.SuspendLayout()
        Me.TabAddUser.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabAddStore.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabRemoveStore.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCtrl
        '
        Me.tabCtrl.Controls.Add(Me.TabAddUser)
        Me.tabCtrl.Controls.Add(Me.TabAddStore)
        Me.tabCtrl.Controls.Add(Me.TabRemoveStore)
        Me.tabCtrl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabCtrl.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrl.Name = "tabCtrl"
        Me.tabCtrl.SelectedIndex = 0
        Me.tabCtrl.Size = New System.Drawing.Size(526, 383)
        Me.tabCtrl.TabIndex = 34
        '
        'TabAddUser
        '
        Me.TabAddUser.BackColor = System.Drawing.SystemColors.Control
        Me.TabAddUser.Controls.Add(Me.Label1)
        Me.TabAddUser.Controls.Add(Me.GroupBox1)
        Me.TabAddUser.Location = New System.Drawing.Point(4, 24)
        Me.TabAddUser.Name = "TabAddUser"
        Me.TabAddUser.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddUser.Size = New System.Drawing.Size(518, 355)
        Me.TabAddUser.TabIndex = 0
        Me.TabAddUser.Text = "Add User"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(306, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 15)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "*  Indicates Required Parameters"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblEmail)
        Me.GroupBox1.Controls.Add(Me.txtEmail)
        Me.GroupBox1.Controls.Add(Me.cmdAddUser)
        Me.GroupBox1.Controls.Add(Me.txtzippostal)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtstateprov)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtcity)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtaddr2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtaddr1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtcontact)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtshopname)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(22, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(474, 309)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameters"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(17, 241)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(80, 15)
        Me.lblEmail.TabIndex = 69
        Me.lblEmail.Text = "Shop e-Mail *"
        Me.lblEmail.Visible = False
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(132, 235)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(331, 21)
        Me.txtEmail.TabIndex = 67
        Me.txtEmail.Visible = False
        '
        'cmdAddUser
        '
        Me.cmdAddUser.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddUser.Location = New System.Drawing.Point(132, 270)
        Me.cmdAddUser.Name = "cmdAddUser"
        Me.cmdAddUser.Size = New System.Drawing.Size(125, 23)
        Me.cmdAddUser.TabIndex = 68
        Me.cmdAddUser.Text = "Submit Request"
        Me.cmdAddUser.UseVisualStyleBackColor = True
        '
        'txtzippostal
        '
        Me.txtzippostal.Location = New System.Drawing.Point(132, 208)
        Me.txtzippostal.Name = "txtzippostal"
        Me.txtzippostal.Size = New System.Drawing.Size(125, 21)
        Me.txtzippostal.TabIndex = 66
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 15)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Shop Name *"
        '
        'txtstateprov
        '
        Me.txtstateprov.Location = New System.Drawing.Point(132, 180)
        Me.txtstateprov.Name = "txtstateprov"
        Me.txtstateprov.Size = New System.Drawing.Size(88, 21)
        Me.txtstateprov.TabIndex = 64
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(17, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 15)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Contact Person"
        '
        'txtcity
        '
        Me.txtcity.Location = New System.Drawing.Point(132, 149)
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(215, 21)
        Me.txtcity.TabIndex = 62
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(17, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 15)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Address 1 *"
        '
        'txtaddr2
        '
        Me.txtaddr2.Location = New System.Drawing.Point(132, 122)
        Me.txtaddr2.Name = "txtaddr2"
        Me.txtaddr2.Size = New System.Drawing.Size(331, 21)
        Me.txtaddr2.TabIndex = 60
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(17, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 15)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "Address 2"
        '
        'txtaddr1
        '
        Me.txtaddr1.Location = New System.Drawing.Point(132, 91)
        Me.txtaddr1.Name = "txtaddr1"
        Me.txtaddr1.Size = New System.Drawing.Size(331, 21)
        Me.txtaddr1.TabIndex = 58
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(17, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 15)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "City *"
        '
        'txtcontact
        '
        Me.txtcontact.Location = New System.Drawing.Point(132, 64)
        Me.txtcontact.Name = "txtcontact"
        Me.txtcontact.Size = New System.Drawing.Size(331, 21)
        Me.txtcontact.TabIndex = 56
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 15)
        Me.Label3.TabIndex = 55
        Me.Label3.Text = "State / Province *"
        '
        'txtshopname
        '
        Me.txtshopname.Location = New System.Drawing.Point(132, 34)
        Me.txtshopname.Name = "txtshopname"
        Me.txtshopname.Size = New System.Drawing.Size(331, 21)
        Me.txtshopname.TabIndex = 54
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 215)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 15)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Zip / Postal *"
        '
        'TabAddStore
        '
        Me.TabAddStore.BackColor = System.Drawing.SystemColors.Control
        Me.TabAddStore.Controls.Add(Me.Label9)
        Me.TabAddStore.Controls.Add(Me.GroupBox2)
        Me.TabAddStore.Location = New System.Drawing.Point(4, 24)
        Me.TabAddStore.Name = "TabAddStore"
        Me.TabAddStore.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAddStore.Size = New System.Drawing.Size(518, 355)
        Me.TabAddStore.TabIndex = 1
        Me.TabAddStore.Text = "Add Store"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(331, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(165, 15)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "All Parameters Are  Required"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdImportFromLagacy)
        Me.GroupBox2.Controls.Add(Me.chkIsPrimary)
        Me.GroupBox2.Controls.Add(Me.cmdAddStore)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtTamsAccountId)
        Me.GroupBox2.Controls.Add(Me.txtTAMSStoreId)
        Me.GroupBox2.Controls.Add(Me.txtProlinkIdAddStore)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(22, 23)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(474, 309)
        Me.GroupBox2.TabIndex = 68
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parameters"
        '
        'cmdImportFromLagacy
        '
        Me.cmdImportFromLagacy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImportFromLagacy.Location = New System.Drawing.Point(263, 164)
        Me.cmdImportFromLagacy.Name = "cmdImportFromLagacy"
        Me.cmdImportFromLagacy.Size = New System.Drawing.Size(185, 23)
        Me.cmdImportFromLagacy.TabIndex = 69
        Me.cmdImportFromLagacy.Text = "Import Existing Account"
        Me.cmdImportFromLagacy.UseVisualStyleBackColor = True
        '
        'chkIsPrimary
        '
        Me.chkIsPrimary.AutoSize = True
        Me.chkIsPrimary.Location = New System.Drawing.Point(132, 119)
        Me.chkIsPrimary.Name = "chkIsPrimary"
        Me.chkIsPrimary.Size = New System.Drawing.Size(81, 19)
        Me.chkIsPrimary.TabIndex = 68
        Me.chkIsPrimary.Text = "Is Primary"
        Me.chkIsPrimary.UseVisualStyleBackColor = True
        '
        'cmdAddStore
        '
        Me.cmdAddStore.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddStore.Location = New System.Drawing.Point(132, 164)
        Me.cmdAddStore.Name = "cmdAddStore"
        Me.cmdAddStore.Size = New System.Drawing.Size(125, 23)
        Me.cmdAddStore.TabIndex = 67
        Me.cmdAddStore.Text = "Add Store"
        Me.cmdAddStore.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(17, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 15)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "ProLink Id"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(17, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 15)
        Me.Label11.TabIndex = 63
        Me.Label11.Text = "TAMS Store Id"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(17, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(95, 15)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "TAMS Account Id"
        '
        'txtTamsAccountId
        '
        Me.txtTamsAccountId.Location = New System.Drawing.Point(132, 92)
        Me.txtTamsAccountId.Name = "txtTamsAccountId"
        Me.txtTamsAccountId.Size = New System.Drawing.Size(190, 21)
        Me.txtTamsAccountId.TabIndex = 58
        '
        'txtTAMSStoreId
        '
        Me.txtTAMSStoreId.Location = New System.Drawing.Point(132, 63)
        Me.txtTAMSStoreId.Name = "txtTAMSStoreId"
        Me.txtTAMSStoreId.Size = New System.Drawing.Size(190, 21)
        Me.txtTAMSStoreId.TabIndex = 56
        '
        'txtProlinkIdAddStore
        '
        Me.txtProlinkIdAddStore.Location = New System.Drawing.Point(132, 34)
        Me.txtProlinkIdAddStore.Name = "txtProlinkIdAddStore"
        Me.txtProlinkIdAddStore.Size = New System.Drawing.Size(316, 21)
        Me.txtProlinkIdAddStore.TabIndex = 54
        '
        'TabRemoveStore
        '
        Me.TabRemoveStore.BackColor = System.Drawing.SystemColors.Control
        Me.TabRemoveStore.Controls.Add(Me.Label13)
        Me.TabRemoveStore.Controls.Add(Me.GroupBox3)
        Me.TabRemoveStore.Location = New System.Drawing.Point(4, 24)
        Me.TabRemoveStore.Name = "TabRemoveStore"
        Me.TabRemoveStore.Size = New System.Drawing.Size(518, 355)
        Me.TabRemoveStore.TabIndex = 2
        Me.TabRemoveStore.Text = "Remove Store"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(331, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(165, 15)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "All Parameters Are  Required"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbTamsStoreId)
        Me.GroupBox3.Controls.Add(Me.cmdRemoveStore)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtProlinkIdRemoveStore)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(22, 23)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(474, 309)
        Me.GroupBox3.TabIndex = 70
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Parameters"
        '
        'cmbTamsStoreId
        '
        Me.cmbTamsStoreId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTamsStoreId.FormattingEnabled = True
        Me.cmbTamsStoreId.Location = New System.Drawing.Point(132, 62)
        Me.cmbTamsStoreId.Name = "cmbTamsStoreId"
        Me.cmbTamsStoreId.Size = New System.Drawing.Size(243, 23)
        Me.cmbTamsStoreId.TabIndex = 68
        '
        'cmdRemoveStore
        '
        Me.cmdRemoveStore.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveStore.Location = New System.Drawing.Point(132, 105)
        Me.cmdRemoveStore.Name = "cmdRemoveStore"
        Me.cmdRemoveStore.Size = New System.Drawing.Size(125, 23)
        Me.cmdRemoveStore.TabIndex = 67
        Me.cmdRemoveStore.Text = "Remove Store"
        Me.cmdRemoveStore.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(17, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 15)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "ProLink Id"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(17, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 15)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "TAMS Store Id"
        '
        'txtProlinkIdRemoveStore
        '
        Me.txtProlinkIdRemoveStore.Location = New System.Drawing.Point(132, 34)
        Me.txtProlinkIdRemoveStore.Name = "txtProlinkIdRemoveStore"
        Me.txtProlinkIdRemoveStore.Size = New System.Drawing.Size(331, 21)
        Me.txtProlinkIdRemoveStore.TabIndex = 54
        '
        'chkTestMode
        '
        Me.chkTestMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTestMode.AutoSize = True
        Me.chkTestMode.Location = New System.Drawing.Point(450, 407)
        Me.chkTestMode.Name = "chkTestMode"
        Me.chkTestMode.Size = New System.Drawing.Size(77, 17)
        Me.chkTestMode.TabIndex = 37
        Me.chkTestMode.Text = "Test Mode"
        Me.chkTestMode.UseVisualStyleBackColor = True
        '
        'lblTestModeAlert
        '
        Me.lblTestModeAlert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTestModeAlert.AutoSize = True
        Me.lblTestModeAlert.BackColor = System.Drawing.SystemColors.Control
        Me.lblTestModeAlert.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestModeAlert.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTestModeAlert.Location = New System.Drawing.Point(139, 406)
        Me.lblTestModeAlert.Name = "lblTestModeAlert"
        Me.lblTestModeAlert.Size = New System.Drawing.Size(262, 16)
        Me.lblTestModeAlert.TabIndex = 38
        Me.lblTestModeAlert.Text = "Attention!  Currently Operating In Test Mode"
        Me.lblTestModeAlert.Visible = False
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(7, 399)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(90, 23)
        Me.cmdExit.TabIndex = 69
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'InteropUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblTestModeAlert)
        Me.Controls.Add(Me.chkTestMode)
        Me.Controls.Add(Me.tabCtrl)
        Me.Name = "InteropUserControl"
        Me.Size = New System.Drawing.Size(530, 430)
        Me.tabCtrl.ResumeLayout(False)
        Me.TabAddUser.ResumeLayout(False)
        Me.TabAddUser.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabAddStore.ResumeLayout(False)
        Me.TabAddStore.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabRemoveStore.ResumeLayout(False)
        Me.TabRemoveStore.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabCtrl As System.Windows.Forms.TabControl
    Friend WithEvents TabAddUser As System.Windows.Forms.TabPage
    Friend WithEvents TabAddStore As System.Windows.Forms.TabPage
    Friend WithEvents TabRemoveStore As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAddUser As System.Windows.Forms.Button
    Friend WithEvents txtzippostal As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtstateprov As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtaddr2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtaddr1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtcontact As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtshopname As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAddStore As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTamsAccountId As System.Windows.Forms.TextBox
    Friend WithEvents txtTAMSStoreId As System.Windows.Forms.TextBox
    Friend WithEvents txtProlinkIdAddStore As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRemoveStore As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtProlinkIdRemoveStore As System.Windows.Forms.TextBox
    Friend WithEvents cmbTamsStoreId As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents cmdImportFromLagacy As System.Windows.Forms.Button
    Friend WithEvents chkTestMode As System.Windows.Forms.CheckBox
    Friend WithEvents lblTestModeAlert As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button

End Class
