Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeactivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HrsOfflineCheckoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Return48hrsOfflineLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenewLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnlockStudentLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterYourLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Text3 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Text5 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.QuickButton = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.SL_Label = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.OT_Label = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.BR_Label = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.S_M_Label = New System.Windows.Forms.Label()
        Me.S_V_Label = New System.Windows.Forms.Label()
        Me.S_O_Label = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.H_M_Label = New System.Windows.Forms.Label()
        Me.H_V_Label = New System.Windows.Forms.Label()
        Me.H_O_Label = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.T_M_Label = New System.Windows.Forms.Label()
        Me.T_V_Label = New System.Windows.Forms.Label()
        Me.T_O_Label = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Check_Button = New System.Windows.Forms.Button()
        Me.Report_Button = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.LicenseToolStripMenuItem, Me.RegisterYourLicenseToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1264, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.SetDefaultToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(38, 22)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As"
        '
        'SetDefaultToolStripMenuItem
        '
        Me.SetDefaultToolStripMenuItem.Name = "SetDefaultToolStripMenuItem"
        Me.SetDefaultToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SetDefaultToolStripMenuItem.Text = "Set Default"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'LicenseToolStripMenuItem
        '
        Me.LicenseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivateToolStripMenuItem, Me.DeactivateToolStripMenuItem, Me.HrsOfflineCheckoutToolStripMenuItem, Me.Return48hrsOfflineLicenseToolStripMenuItem, Me.RenewLicenseToolStripMenuItem, Me.ResetLicenseToolStripMenuItem, Me.UnlockStudentLicenseToolStripMenuItem})
        Me.LicenseToolStripMenuItem.Name = "LicenseToolStripMenuItem"
        Me.LicenseToolStripMenuItem.Size = New System.Drawing.Size(55, 22)
        Me.LicenseToolStripMenuItem.Text = "License"
        '
        'ActivateToolStripMenuItem
        '
        Me.ActivateToolStripMenuItem.Name = "ActivateToolStripMenuItem"
        Me.ActivateToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ActivateToolStripMenuItem.Text = "Activate"
        '
        'DeactivateToolStripMenuItem
        '
        Me.DeactivateToolStripMenuItem.Name = "DeactivateToolStripMenuItem"
        Me.DeactivateToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DeactivateToolStripMenuItem.Text = "Deactivate"
        '
        'HrsOfflineCheckoutToolStripMenuItem
        '
        Me.HrsOfflineCheckoutToolStripMenuItem.Name = "HrsOfflineCheckoutToolStripMenuItem"
        Me.HrsOfflineCheckoutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.HrsOfflineCheckoutToolStripMenuItem.Text = "48 hrs Offline Checkout"
        '
        'Return48hrsOfflineLicenseToolStripMenuItem
        '
        Me.Return48hrsOfflineLicenseToolStripMenuItem.Name = "Return48hrsOfflineLicenseToolStripMenuItem"
        Me.Return48hrsOfflineLicenseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Return48hrsOfflineLicenseToolStripMenuItem.Text = "Return Offline License"
        '
        'RenewLicenseToolStripMenuItem
        '
        Me.RenewLicenseToolStripMenuItem.Name = "RenewLicenseToolStripMenuItem"
        Me.RenewLicenseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.RenewLicenseToolStripMenuItem.Text = "Renew License"
        '
        'ResetLicenseToolStripMenuItem
        '
        Me.ResetLicenseToolStripMenuItem.Name = "ResetLicenseToolStripMenuItem"
        Me.ResetLicenseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ResetLicenseToolStripMenuItem.Text = "Reset License"
        '
        'UnlockStudentLicenseToolStripMenuItem
        '
        Me.UnlockStudentLicenseToolStripMenuItem.Name = "UnlockStudentLicenseToolStripMenuItem"
        Me.UnlockStudentLicenseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.UnlockStudentLicenseToolStripMenuItem.Text = "Unlock Student License"
        '
        'RegisterYourLicenseToolStripMenuItem
        '
        Me.RegisterYourLicenseToolStripMenuItem.Name = "RegisterYourLicenseToolStripMenuItem"
        Me.RegisterYourLicenseToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.RegisterYourLicenseToolStripMenuItem.Text = "Register Your License"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(38, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ManualToolStripMenuItem.Text = "Manual"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(8, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(600, 722)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(592, 696)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Text1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Text2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Text3)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Text4)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Text5)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 156)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Information"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Project:"
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(110, 20)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(450, 20)
        Me.Text1.TabIndex = 1
        Me.Text1.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Prepared by:"
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(110, 46)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(450, 20)
        Me.Text2.TabIndex = 3
        Me.Text2.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Company:"
        '
        'Text3
        '
        Me.Text3.Location = New System.Drawing.Point(110, 72)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(450, 20)
        Me.Text3.TabIndex = 5
        Me.Text3.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Phone:"
        '
        'Text4
        '
        Me.Text4.Location = New System.Drawing.Point(110, 98)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(450, 20)
        Me.Text4.TabIndex = 7
        Me.Text4.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 127)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Email:"
        '
        'Text5
        '
        Me.Text5.Location = New System.Drawing.Point(110, 124)
        Me.Text5.Name = "Text5"
        Me.Text5.Size = New System.Drawing.Size(450, 20)
        Me.Text5.TabIndex = 9
        Me.Text5.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(576, 104)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Design Criteria"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Code used"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"2009 IBC", "2012 IBC", "2015 IBC", "2018 IBC", "2021 IBC"})
        Me.ComboBox2.Location = New System.Drawing.Point(160, 20)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox2.TabIndex = 1
        Me.ComboBox2.Text = "2021 IBC"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(116, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "F.S. without seismic"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(160, 46)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(50, 20)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "1.5"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(216, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 22)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "?"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "F.S. with seismic"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(160, 72)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(50, 20)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = "1.1"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(216, 71)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 22)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "?"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.CheckBox14)
        Me.GroupBox3.Controls.Add(Me.CheckBox4)
        Me.GroupBox3.Controls.Add(Me.CheckBox9)
        Me.GroupBox3.Controls.Add(Me.CheckBox5)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.CheckBox11)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.CheckBox3)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.CheckBox10)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 278)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(576, 234)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Design Assumptions"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(12, 21)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(212, 17)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.Text = "Wall is restrained against sliding"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(544, 19)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 22)
        Me.Button11.TabIndex = 1
        Me.Button11.Text = "?"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(12, 47)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(234, 17)
        Me.CheckBox14.TabIndex = 2
        Me.CheckBox14.Text = "Soil weights are factored as dead load"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(12, 73)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(386, 17)
        Me.CheckBox4.TabIndex = 3
        Me.CheckBox4.Text = "Vertical component of active pressure is used in stability checks"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(12, 99)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(363, 17)
        Me.CheckBox9.TabIndex = 4
        Me.CheckBox9.Text = "Surcharge load vertical component is used in stability checks"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(12, 125)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(497, 17)
        Me.CheckBox5.TabIndex = 5
        Me.CheckBox5.Text = "Do not combine passive pressure resultant force with friction force to resist sliding"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(544, 123)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(24, 22)
        Me.Button9.TabIndex = 6
        Me.Button9.Text = "?"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(12, 151)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(464, 17)
        Me.CheckBox11.TabIndex = 7
        Me.CheckBox11.Text = "The weight of the soil over the toe is neglected for strength design of the toe"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(544, 149)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 22)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "?"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(12, 177)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(458, 17)
        Me.CheckBox3.TabIndex = 9
        Me.CheckBox3.Text = "Bearing pressure beneath the heel is neglected for strength design of the heel"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(544, 175)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 22)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "?"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(12, 203)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(302, 17)
        Me.CheckBox10.TabIndex = 11
        Me.CheckBox10.Text = "Vertical bars are developed at the top of the stem"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(544, 201)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 22)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "?"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(592, 696)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Geometry"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label16)
        Me.GroupBox9.Controls.Add(Me.TextBox23)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.Label18)
        Me.GroupBox9.Controls.Add(Me.TextBox22)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.CheckBox16)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.TextBox21)
        Me.GroupBox9.Controls.Add(Me.Label48)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(282, 130)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Backfill"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(132, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "H (from top of footing)"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(160, 20)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(50, 20)
        Me.TextBox23.TabIndex = 1
        Me.TextBox23.Text = "7"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(214, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(15, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "ft"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Slope"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(160, 46)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(50, 20)
        Me.TextBox22.TabIndex = 4
        Me.TextBox22.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(214, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "degrees"
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(12, 73)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(206, 17)
        Me.CheckBox16.TabIndex = 6
        Me.CheckBox16.Text = "Soils are saturated (water table)"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(28, 101)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(116, 13)
        Me.Label46.TabIndex = 7
        Me.Label46.Text = "Depth of water table"
        Me.Label46.Visible = False
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(160, 98)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(50, 20)
        Me.TextBox21.TabIndex = 8
        Me.TextBox21.Text = "2"
        Me.TextBox21.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(214, 101)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(15, 13)
        Me.Label48.TabIndex = 9
        Me.Label48.Text = "ft"
        Me.Label48.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label20)
        Me.GroupBox10.Controls.Add(Me.TextBox26)
        Me.GroupBox10.Controls.Add(Me.Label23)
        Me.GroupBox10.Controls.Add(Me.Label24)
        Me.GroupBox10.Controls.Add(Me.TextBox25)
        Me.GroupBox10.Controls.Add(Me.Label25)
        Me.GroupBox10.Controls.Add(Me.Button6)
        Me.GroupBox10.Location = New System.Drawing.Point(302, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(282, 78)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Soil Over Toe"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(132, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "H (from top of footing)"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(160, 20)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(50, 20)
        Me.TextBox26.TabIndex = 1
        Me.TextBox26.Text = "2"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(214, 23)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(15, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "ft"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 49)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Depth to ignore"
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(160, 46)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(50, 20)
        Me.TextBox25.TabIndex = 4
        Me.TextBox25.Text = "0"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(214, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(15, 13)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "ft"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(250, 45)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(24, 22)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "?"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label26)
        Me.GroupBox12.Controls.Add(Me.TextBox33)
        Me.GroupBox12.Controls.Add(Me.Label29)
        Me.GroupBox12.Controls.Add(Me.Label32)
        Me.GroupBox12.Controls.Add(Me.TextBox32)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Controls.Add(Me.TextBox31)
        Me.GroupBox12.Controls.Add(Me.Label39)
        Me.GroupBox12.Location = New System.Drawing.Point(302, 90)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(282, 104)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Footing"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Thickness"
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(160, 20)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(50, 20)
        Me.TextBox33.TabIndex = 1
        Me.TextBox33.Text = "12"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(214, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "in."
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 49)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(60, 13)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Heel width"
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(160, 46)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(50, 20)
        Me.TextBox32.TabIndex = 4
        Me.TextBox32.Text = "4"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(214, 49)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(15, 13)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "ft"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 75)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 13)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "Toe width"
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(160, 72)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(50, 20)
        Me.TextBox31.TabIndex = 7
        Me.TextBox31.Text = "4"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(214, 75)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(15, 13)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "ft"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label40)
        Me.GroupBox11.Controls.Add(Me.ComboBox1)
        Me.GroupBox11.Controls.Add(Me.Label52)
        Me.GroupBox11.Controls.Add(Me.TextBox27)
        Me.GroupBox11.Controls.Add(Me.Label59)
        Me.GroupBox11.Controls.Add(Me.Label58)
        Me.GroupBox11.Controls.Add(Me.TextBox24)
        Me.GroupBox11.Controls.Add(Me.ComboBox9)
        Me.GroupBox11.Controls.Add(Me.Label55)
        Me.GroupBox11.Controls.Add(Me.Label61)
        Me.GroupBox11.Controls.Add(Me.TextBox28)
        Me.GroupBox11.Controls.Add(Me.ComboBox10)
        Me.GroupBox11.Controls.Add(Me.Label60)
        Me.GroupBox11.Controls.Add(Me.Label63)
        Me.GroupBox11.Controls.Add(Me.TextBox29)
        Me.GroupBox11.Controls.Add(Me.ComboBox16)
        Me.GroupBox11.Controls.Add(Me.Label62)
        Me.GroupBox11.Controls.Add(Me.CheckBox6)
        Me.GroupBox11.Controls.Add(Me.LinkLabel2)
        Me.GroupBox11.Controls.Add(Me.CheckBox13)
        Me.GroupBox11.Controls.Add(Me.LinkLabel3)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(576, 208)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Stem"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 23)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(54, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Wall type"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Reinforced Concrete", "Reinforced Masonry"})
        Me.ComboBox1.Location = New System.Drawing.Point(220, 20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.Text = "Reinforced Concrete"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(12, 49)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(132, 13)
        Me.Label52.TabIndex = 2
        Me.Label52.Text = "H (from top of footing)"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(220, 46)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(50, 20)
        Me.TextBox27.TabIndex = 3
        Me.TextBox27.Text = "9"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(286, 49)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(15, 13)
        Me.Label59.TabIndex = 4
        Me.Label59.Text = "ft"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(12, 75)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(93, 13)
        Me.Label58.TabIndex = 5
        Me.Label58.Text = "Thichness at top"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(220, 72)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(50, 20)
        Me.TextBox24.TabIndex = 6
        Me.TextBox24.Text = "12"
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Items.AddRange(New Object() {"6", "8", "10", "12"})
        Me.ComboBox9.Location = New System.Drawing.Point(220, 72)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox9.TabIndex = 7
        Me.ComboBox9.Text = "8"
        Me.ComboBox9.Visible = False
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(286, 75)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(20, 13)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = "in."
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(12, 101)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(200, 13)
        Me.Label61.TabIndex = 9
        Me.Label61.Text = "Extra thickness at bottom heel-side"
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(220, 98)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(50, 20)
        Me.TextBox28.TabIndex = 10
        Me.TextBox28.Text = "0"
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"Normal Weight", "Medium Weight", "Lightweight"})
        Me.ComboBox10.Location = New System.Drawing.Point(220, 98)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox10.TabIndex = 11
        Me.ComboBox10.Text = "Medium Weight"
        Me.ComboBox10.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(286, 101)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(20, 13)
        Me.Label60.TabIndex = 12
        Me.Label60.Text = "in."
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(12, 127)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(194, 13)
        Me.Label63.TabIndex = 13
        Me.Label63.Text = "Extra thickness at bottom toe-side"
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(220, 124)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(50, 20)
        Me.TextBox29.TabIndex = 14
        Me.TextBox29.Text = "0"
        '
        'ComboBox16
        '
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Items.AddRange(New Object() {"ASD", "Strength"})
        Me.ComboBox16.Location = New System.Drawing.Point(220, 124)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox16.TabIndex = 15
        Me.ComboBox16.Text = "ASD"
        Me.ComboBox16.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(286, 127)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(20, 13)
        Me.Label62.TabIndex = 16
        Me.Label62.Text = "in."
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(12, 151)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(178, 17)
        Me.CheckBox6.TabIndex = 17
        Me.CheckBox6.Text = "Wall is restrained laterally"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Enabled = False
        Me.LinkLabel2.Location = New System.Drawing.Point(220, 153)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(88, 13)
        Me.LinkLabel2.TabIndex = 18
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Edit restraints"
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(12, 177)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(89, 17)
        Me.CheckBox13.TabIndex = 19
        Me.CheckBox13.Text = "Stepped wall"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Enabled = False
        Me.LinkLabel3.Location = New System.Drawing.Point(220, 179)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(60, 13)
        Me.LinkLabel3.TabIndex = 20
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Edit steps"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.CheckBox18)
        Me.GroupBox13.Controls.Add(Me.Label64)
        Me.GroupBox13.Controls.Add(Me.TextBox35)
        Me.GroupBox13.Controls.Add(Me.Label72)
        Me.GroupBox13.Controls.Add(Me.Label73)
        Me.GroupBox13.Controls.Add(Me.TextBox34)
        Me.GroupBox13.Controls.Add(Me.Label74)
        Me.GroupBox13.Controls.Add(Me.Label75)
        Me.GroupBox13.Controls.Add(Me.ComboBox6)
        Me.GroupBox13.Controls.Add(Me.Label76)
        Me.GroupBox13.Controls.Add(Me.TextBox30)
        Me.GroupBox13.Controls.Add(Me.Label41)
        Me.GroupBox13.Controls.Add(Me.CheckBox17)
        Me.GroupBox13.Controls.Add(Me.Button7)
        Me.GroupBox13.Controls.Add(Me.CheckBox15)
        Me.GroupBox13.Controls.Add(Me.Button12)
        Me.GroupBox13.Controls.Add(Me.Label42)
        Me.GroupBox13.Controls.Add(Me.TextBox54)
        Me.GroupBox13.Controls.Add(Me.Label43)
        Me.GroupBox13.Controls.Add(Me.Label44)
        Me.GroupBox13.Controls.Add(Me.TextBox53)
        Me.GroupBox13.Controls.Add(Me.Label45)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 414)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(576, 182)
        Me.GroupBox13.TabIndex = 4
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Shear key"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(12, 21)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(150, 17)
        Me.CheckBox18.TabIndex = 0
        Me.CheckBox18.Text = "Footing has a shear key"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(28, 49)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(32, 13)
        Me.Label64.TabIndex = 1
        Me.Label64.Text = "Width"
        '
        'TextBox35
        '
        Me.TextBox35.Enabled = False
        Me.TextBox35.Location = New System.Drawing.Point(130, 46)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(50, 20)
        Me.TextBox35.TabIndex = 2
        Me.TextBox35.Text = "12"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(184, 49)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(20, 13)
        Me.Label72.TabIndex = 3
        Me.Label72.Text = "in."
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(300, 49)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(32, 13)
        Me.Label73.TabIndex = 4
        Me.Label73.Text = "Depth"
        '
        'TextBox34
        '
        Me.TextBox34.Enabled = False
        Me.TextBox34.Location = New System.Drawing.Point(430, 46)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(50, 20)
        Me.TextBox34.TabIndex = 5
        Me.TextBox34.Text = "12"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(484, 49)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(20, 13)
        Me.Label74.TabIndex = 6
        Me.Label74.Text = "in."
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(28, 75)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(48, 13)
        Me.Label75.TabIndex = 7
        Me.Label75.Text = "Position"
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Enabled = False
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"Under stem", "Heel side", "Toe side", "Other"})
        Me.ComboBox6.Location = New System.Drawing.Point(130, 72)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox6.TabIndex = 8
        Me.ComboBox6.Text = "Under stem"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(300, 75)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(121, 13)
        Me.Label76.TabIndex = 9
        Me.Label76.Text = "Location from toe end"
        '
        'TextBox30
        '
        Me.TextBox30.Enabled = False
        Me.TextBox30.Location = New System.Drawing.Point(430, 72)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(50, 20)
        Me.TextBox30.TabIndex = 10
        Me.TextBox30.Text = ""
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(484, 75)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(15, 13)
        Me.Label41.TabIndex = 11
        Me.Label41.Text = "ft"
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Enabled = False
        Me.CheckBox17.Location = New System.Drawing.Point(28, 99)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(279, 17)
        Me.CheckBox17.TabIndex = 12
        Me.CheckBox17.Text = "Passive pressure applies only to the shear key"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Location = New System.Drawing.Point(544, 97)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 22)
        Me.Button7.TabIndex = 13
        Me.Button7.Text = "?"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Enabled = False
        Me.CheckBox15.Location = New System.Drawing.Point(28, 125)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(313, 17)
        Me.CheckBox15.TabIndex = 14
        Me.CheckBox15.Text = "Use user-adjusted factored pressure on the shear key"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Location = New System.Drawing.Point(544, 123)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 22)
        Me.Button12.TabIndex = 15
        Me.Button12.Text = "?"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(44, 153)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 13)
        Me.Label42.TabIndex = 16
        Me.Label42.Text = "σ top"
        '
        'TextBox54
        '
        Me.TextBox54.Enabled = False
        Me.TextBox54.Location = New System.Drawing.Point(130, 150)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(50, 20)
        Me.TextBox54.TabIndex = 17
        Me.TextBox54.Text = ""
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(184, 153)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(37, 13)
        Me.Label43.TabIndex = 18
        Me.Label43.Text = "psf/ft"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(300, 153)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(32, 13)
        Me.Label44.TabIndex = 19
        Me.Label44.Text = "σ bot"
        '
        'TextBox53
        '
        Me.TextBox53.Enabled = False
        Me.TextBox53.Location = New System.Drawing.Point(430, 150)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(50, 20)
        Me.TextBox53.TabIndex = 20
        Me.TextBox53.Text = ""
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(484, 153)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 13)
        Me.Label45.TabIndex = 21
        Me.Label45.Text = "psf/ft"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(592, 696)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Soil and Materials"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Controls.Add(Me.TextBox9)
        Me.GroupBox4.Controls.Add(Me.Label49)
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Controls.Add(Me.ComboBox4)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.TextBox11)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.TextBox15)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.Label51)
        Me.GroupBox4.Controls.Add(Me.TextBox8)
        Me.GroupBox4.Controls.Add(Me.Label53)
        Me.GroupBox4.Controls.Add(Me.Button8)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(576, 156)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Backfill Soil"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(12, 23)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(76, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Unit weight γ"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(220, 20)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(50, 20)
        Me.TextBox9.TabIndex = 1
        Me.TextBox9.Text = "100"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(276, 23)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(20, 13)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "pcf"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(12, 49)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(76, 13)
        Me.Label50.TabIndex = 3
        Me.Label50.Text = "Analysis type"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Rankine", "Coulomb", "EFP"})
        Me.ComboBox4.Location = New System.Drawing.Point(220, 46)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox4.TabIndex = 4
        Me.ComboBox4.Text = "EFP"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 75)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(138, 13)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "Equivalent fluid density"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(200, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(9, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "φ"
        Me.Label6.Visible = False
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(220, 72)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(50, 20)
        Me.TextBox11.TabIndex = 7
        Me.TextBox11.Text = "35"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(276, 75)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(37, 13)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "psf/ft"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 101)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 13)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "Cohesion c"
        Me.Label28.Visible = False
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(220, 98)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(50, 20)
        Me.TextBox15.TabIndex = 10
        Me.TextBox15.Text = "0.0"
        Me.TextBox15.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(276, 101)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(20, 13)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "psf"
        Me.Label36.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(12, 127)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(160, 13)
        Me.Label51.TabIndex = 12
        Me.Label51.Text = "Angle of external friction δ"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(220, 124)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(50, 20)
        Me.TextBox8.TabIndex = 13
        Me.TextBox8.Text = "25"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(276, 127)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(43, 13)
        Me.Label53.TabIndex = 14
        Me.Label53.Text = "degrees"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(340, 123)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 22)
        Me.Button8.TabIndex = 15
        Me.Button8.Text = "?"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.TextBox17)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.Controls.Add(Me.ComboBox5)
        Me.GroupBox8.Controls.Add(Me.Label38)
        Me.GroupBox8.Controls.Add(Me.Label151)
        Me.GroupBox8.Controls.Add(Me.TextBox16)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.TextBox10)
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(576, 130)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Soil Over Toe"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(12, 23)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(76, 13)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Unit weight γ"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(220, 20)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(50, 20)
        Me.TextBox17.TabIndex = 1
        Me.TextBox17.Text = "100"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(276, 23)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(20, 13)
        Me.Label56.TabIndex = 2
        Me.Label56.Text = "pcf"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(12, 49)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(76, 13)
        Me.Label57.TabIndex = 3
        Me.Label57.Text = "Analysis type"
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"Rankine", "Coulomb", "EFP", "Neglect"})
        Me.ComboBox5.Location = New System.Drawing.Point(220, 46)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox5.TabIndex = 4
        Me.ComboBox5.Text = "EFP"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(12, 75)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(138, 13)
        Me.Label38.TabIndex = 5
        Me.Label38.Text = "Equivalent fluid density"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(200, 75)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(9, 13)
        Me.Label151.TabIndex = 6
        Me.Label151.Text = "φ"
        Me.Label151.Visible = False
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(220, 72)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(50, 20)
        Me.TextBox16.TabIndex = 7
        Me.TextBox16.Text = "35"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(276, 75)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 13)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "psf/ft"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 101)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Cohesion c"
        Me.Label30.Visible = False
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(220, 98)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(50, 20)
        Me.TextBox10.TabIndex = 10
        Me.TextBox10.Text = "0.0"
        Me.TextBox10.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(276, 101)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(20, 13)
        Me.Label33.TabIndex = 11
        Me.Label33.Text = "psf"
        Me.Label33.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label65)
        Me.GroupBox6.Controls.Add(Me.TextBox5)
        Me.GroupBox6.Controls.Add(Me.Label66)
        Me.GroupBox6.Controls.Add(Me.Label67)
        Me.GroupBox6.Controls.Add(Me.TextBox6)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 304)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(576, 78)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Soil under the Footing"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(12, 23)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(149, 13)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Allowable bearing pressure"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(220, 20)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(50, 20)
        Me.TextBox5.TabIndex = 1
        Me.TextBox5.Text = "3000"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(276, 23)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(20, 13)
        Me.Label66.TabIndex = 2
        Me.Label66.Text = "psf"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(12, 49)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(188, 13)
        Me.Label67.TabIndex = 3
        Me.Label67.Text = "Footing-soil friction coefficient"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(220, 46)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(50, 20)
        Me.TextBox6.TabIndex = 4
        Me.TextBox6.Text = "0.35"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label68)
        Me.GroupBox5.Controls.Add(Me.TextBox20)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.TextBox19)
        Me.GroupBox5.Controls.Add(Me.Label71)
        Me.GroupBox5.Controls.Add(Me.Label83)
        Me.GroupBox5.Controls.Add(Me.TextBox18)
        Me.GroupBox5.Controls.Add(Me.Label85)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(8, 388)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(576, 104)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Water"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(12, 23)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(110, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Water unit weight γ"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(220, 20)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(50, 20)
        Me.TextBox20.TabIndex = 1
        Me.TextBox20.Text = "62.4"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(276, 23)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(20, 13)
        Me.Label69.TabIndex = 2
        Me.Label69.Text = "pcf"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(544, 19)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 22)
        Me.Button10.TabIndex = 3
        Me.Button10.Text = "?"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(12, 49)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(177, 13)
        Me.Label70.TabIndex = 4
        Me.Label70.Text = "Saturated soil friction angle φ"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(220, 46)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(50, 20)
        Me.TextBox19.TabIndex = 5
        Me.TextBox19.Text = "30"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(276, 49)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(43, 13)
        Me.Label71.TabIndex = 6
        Me.Label71.Text = "degrees"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(12, 75)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(160, 13)
        Me.Label83.TabIndex = 7
        Me.Label83.Text = "Saturated soil unit weight γ"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(220, 72)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(50, 20)
        Me.TextBox18.TabIndex = 8
        Me.TextBox18.Text = "80"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(276, 75)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(20, 13)
        Me.Label85.TabIndex = 9
        Me.Label85.Text = "pcf"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.TextBox12)
        Me.GroupBox7.Controls.Add(Me.ComboBox19)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label93)
        Me.GroupBox7.Controls.Add(Me.TextBox69)
        Me.GroupBox7.Controls.Add(Me.Label87)
        Me.GroupBox7.Controls.Add(Me.Label89)
        Me.GroupBox7.Controls.Add(Me.TextBox13)
        Me.GroupBox7.Controls.Add(Me.Label91)
        Me.GroupBox7.Controls.Add(Me.Label110)
        Me.GroupBox7.Controls.Add(Me.TextBox14)
        Me.GroupBox7.Controls.Add(Me.Label111)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 498)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(576, 130)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Structure"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(116, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Concrete unit weight"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(220, 20)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(50, 20)
        Me.TextBox12.TabIndex = 1
        Me.TextBox12.Text = "150"
        '
        'ComboBox19
        '
        Me.ComboBox19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Items.AddRange(New Object() {"Grade 40", "Grade 50", "Grade 60"})
        Me.ComboBox19.Location = New System.Drawing.Point(220, 20)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox19.TabIndex = 2
        Me.ComboBox19.Text = "Grade 60"
        Me.ComboBox19.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(276, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(20, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "pcf"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(12, 49)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(99, 13)
        Me.Label93.TabIndex = 4
        Me.Label93.Text = "Stem concrete f'c"
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(220, 46)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(50, 20)
        Me.TextBox69.TabIndex = 5
        Me.TextBox69.Text = "4000"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(276, 49)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(20, 13)
        Me.Label87.TabIndex = 6
        Me.Label87.Text = "psi"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(12, 75)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(116, 13)
        Me.Label89.TabIndex = 7
        Me.Label89.Text = "Footing concrete f'c"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(220, 72)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(50, 20)
        Me.TextBox13.TabIndex = 8
        Me.TextBox13.Text = "3000"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(276, 75)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(20, 13)
        Me.Label91.TabIndex = 9
        Me.Label91.Text = "psi"
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(12, 101)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(132, 13)
        Me.Label110.TabIndex = 10
        Me.Label110.Text = "Rebar yield strength fy"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(220, 98)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(50, 20)
        Me.TextBox14.TabIndex = 11
        Me.TextBox14.Text = "60000"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(276, 101)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(20, 13)
        Me.Label111.TabIndex = 12
        Me.Label111.Text = "psi"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox14)
        Me.TabPage4.Controls.Add(Me.GroupBox16)
        Me.TabPage4.Controls.Add(Me.GroupBox15)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(592, 696)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Loads"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.CheckBox19)
        Me.GroupBox14.Controls.Add(Me.TextBox38)
        Me.GroupBox14.Controls.Add(Me.Label79)
        Me.GroupBox14.Controls.Add(Me.Label113)
        Me.GroupBox14.Controls.Add(Me.Label86)
        Me.GroupBox14.Controls.Add(Me.Label88)
        Me.GroupBox14.Controls.Add(Me.Label90)
        Me.GroupBox14.Controls.Add(Me.Label92)
        Me.GroupBox14.Controls.Add(Me.CheckBox1)
        Me.GroupBox14.Controls.Add(Me.TextBox39)
        Me.GroupBox14.Controls.Add(Me.TextBox40)
        Me.GroupBox14.Controls.Add(Me.TextBox41)
        Me.GroupBox14.Controls.Add(Me.TextBox42)
        Me.GroupBox14.Controls.Add(Me.Label114)
        Me.GroupBox14.Controls.Add(Me.CheckBox7)
        Me.GroupBox14.Controls.Add(Me.TextBox3)
        Me.GroupBox14.Controls.Add(Me.TextBox4)
        Me.GroupBox14.Controls.Add(Me.TextBox7)
        Me.GroupBox14.Controls.Add(Me.Label116)
        Me.GroupBox14.Controls.Add(Me.CheckBox12)
        Me.GroupBox14.Controls.Add(Me.TextBox66)
        Me.GroupBox14.Controls.Add(Me.TextBox67)
        Me.GroupBox14.Controls.Add(Me.TextBox68)
        Me.GroupBox14.Controls.Add(Me.Label117)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(576, 156)
        Me.GroupBox14.TabIndex = 0
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Surcharge"
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(12, 21)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(167, 17)
        Me.CheckBox19.TabIndex = 0
        Me.CheckBox19.Text = "Uniform surcharge pressure"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'TextBox38
        '
        Me.TextBox38.Enabled = False
        Me.TextBox38.Location = New System.Drawing.Point(430, 20)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(50, 20)
        Me.TextBox38.TabIndex = 1
        Me.TextBox38.Text = "100"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(484, 23)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(20, 13)
        Me.Label79.TabIndex = 2
        Me.Label79.Text = "psf"
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(12, 49)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(99, 13)
        Me.Label113.TabIndex = 3
        Me.Label113.Text = "Adjacent footing:"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(130, 49)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(54, 13)
        Me.Label86.TabIndex = 4
        Me.Label86.Text = "Depth, ft"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(230, 49)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(76, 13)
        Me.Label88.TabIndex = 5
        Me.Label88.Text = "From stem, ft"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(330, 49)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(54, 13)
        Me.Label90.TabIndex = 6
        Me.Label90.Text = "Width, ft"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(430, 49)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(54, 13)
        Me.Label92.TabIndex = 7
        Me.Label92.Text = "Magnitude"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 73)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(50, 17)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "Strip"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox39
        '
        Me.TextBox39.Enabled = False
        Me.TextBox39.Location = New System.Drawing.Point(130, 72)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(50, 20)
        Me.TextBox39.TabIndex = 9
        Me.TextBox39.Text = "0"
        '
        'TextBox40
        '
        Me.TextBox40.Enabled = False
        Me.TextBox40.Location = New System.Drawing.Point(230, 72)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(50, 20)
        Me.TextBox40.TabIndex = 10
        Me.TextBox40.Text = "5"
        '
        'TextBox41
        '
        Me.TextBox41.Enabled = False
        Me.TextBox41.Location = New System.Drawing.Point(330, 72)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(50, 20)
        Me.TextBox41.TabIndex = 11
        Me.TextBox41.Text = "3"
        '
        'TextBox42
        '
        Me.TextBox42.Enabled = False
        Me.TextBox42.Location = New System.Drawing.Point(430, 72)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(50, 20)
        Me.TextBox42.TabIndex = 12
        Me.TextBox42.Text = "100"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(484, 75)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(20, 13)
        Me.Label114.TabIndex = 13
        Me.Label114.Text = "psf"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(12, 99)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(55, 17)
        Me.CheckBox7.TabIndex = 14
        Me.CheckBox7.Text = "Linear"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.Location = New System.Drawing.Point(130, 98)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(50, 20)
        Me.TextBox3.TabIndex = 15
        Me.TextBox3.Text = "0"
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(230, 98)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(50, 20)
        Me.TextBox4.TabIndex = 16
        Me.TextBox4.Text = "5"
        '
        'TextBox7
        '
        Me.TextBox7.Enabled = False
        Me.TextBox7.Location = New System.Drawing.Point(430, 98)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(50, 20)
        Me.TextBox7.TabIndex = 17
        Me.TextBox7.Text = "100"
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(484, 101)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(20, 13)
        Me.Label116.TabIndex = 18
        Me.Label116.Text = "plf"
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(12, 125)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(50, 17)
        Me.CheckBox12.TabIndex = 19
        Me.CheckBox12.Text = "Point"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'TextBox66
        '
        Me.TextBox66.Enabled = False
        Me.TextBox66.Location = New System.Drawing.Point(130, 124)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(50, 20)
        Me.TextBox66.TabIndex = 20
        Me.TextBox66.Text = "0"
        '
        'TextBox67
        '
        Me.TextBox67.Enabled = False
        Me.TextBox67.Location = New System.Drawing.Point(230, 124)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(50, 20)
        Me.TextBox67.TabIndex = 21
        Me.TextBox67.Text = "5"
        '
        'TextBox68
        '
        Me.TextBox68.Enabled = False
        Me.TextBox68.Location = New System.Drawing.Point(430, 124)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(50, 20)
        Me.TextBox68.TabIndex = 22
        Me.TextBox68.Text = "100"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(484, 127)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(20, 13)
        Me.Label117.TabIndex = 23
        Me.Label117.Text = "lbs"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label95)
        Me.GroupBox16.Controls.Add(Me.TextBox48)
        Me.GroupBox16.Controls.Add(Me.Label101)
        Me.GroupBox16.Controls.Add(Me.Label99)
        Me.GroupBox16.Controls.Add(Me.TextBox47)
        Me.GroupBox16.Controls.Add(Me.Label100)
        Me.GroupBox16.Controls.Add(Me.Label102)
        Me.GroupBox16.Controls.Add(Me.TextBox49)
        Me.GroupBox16.Controls.Add(Me.Label103)
        Me.GroupBox16.Controls.Add(Me.Label82)
        Me.GroupBox16.Controls.Add(Me.Label127)
        Me.GroupBox16.Controls.Add(Me.ComboBox18)
        Me.GroupBox16.Controls.Add(Me.Label128)
        Me.GroupBox16.Controls.Add(Me.TextBox70)
        Me.GroupBox16.Controls.Add(Me.Label133)
        Me.GroupBox16.Controls.Add(Me.Label134)
        Me.GroupBox16.Controls.Add(Me.TextBox71)
        Me.GroupBox16.Controls.Add(Me.Label139)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(576, 130)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Concentrated loads at the top of the stem"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(12, 23)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(54, 13)
        Me.Label95.TabIndex = 0
        Me.Label95.Text = "Dead load"
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(130, 20)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(50, 20)
        Me.TextBox48.TabIndex = 1
        Me.TextBox48.Text = "0"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(184, 23)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(20, 13)
        Me.Label101.TabIndex = 2
        Me.Label101.Text = "plf"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(300, 23)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(54, 13)
        Me.Label99.TabIndex = 3
        Me.Label99.Text = "Live load"
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(430, 20)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(50, 20)
        Me.TextBox47.TabIndex = 4
        Me.TextBox47.Text = "0"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(484, 23)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(20, 13)
        Me.Label100.TabIndex = 5
        Me.Label100.Text = "plf"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(12, 49)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(71, 13)
        Me.Label102.TabIndex = 6
        Me.Label102.Text = "Eccentricity"
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(130, 46)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(50, 20)
        Me.TextBox49.TabIndex = 7
        Me.TextBox49.Text = "0.0"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(184, 49)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(20, 13)
        Me.Label103.TabIndex = 8
        Me.Label103.Text = "in."
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(300, 49)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(110, 13)
        Me.Label82.TabIndex = 9
        Me.Label82.Text = "(+ toward the heel)"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(12, 75)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(99, 13)
        Me.Label127.TabIndex = 10
        Me.Label127.Text = "Lateral load type"
        '
        'ComboBox18
        '
        Me.ComboBox18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Items.AddRange(New Object() {"Wind", "Seismic"})
        Me.ComboBox18.Location = New System.Drawing.Point(130, 72)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox18.TabIndex = 11
        Me.ComboBox18.Text = "Wind"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(12, 101)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(32, 13)
        Me.Label128.TabIndex = 12
        Me.Label128.Text = "Shear"
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(130, 98)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(50, 20)
        Me.TextBox70.TabIndex = 13
        Me.TextBox70.Text = "0.0"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(184, 101)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(20, 13)
        Me.Label133.TabIndex = 14
        Me.Label133.Text = "plf"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(300, 101)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(37, 13)
        Me.Label134.TabIndex = 15
        Me.Label134.Text = "Moment"
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(430, 98)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(50, 20)
        Me.TextBox71.TabIndex = 16
        Me.TextBox71.Text = "0.0"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(484, 101)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(54, 13)
        Me.Label139.TabIndex = 17
        Me.Label139.Text = "lbs-ft/ft"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.CheckBox22)
        Me.GroupBox15.Controls.Add(Me.Label141)
        Me.GroupBox15.Controls.Add(Me.ComboBox7)
        Me.GroupBox15.Controls.Add(Me.Label97)
        Me.GroupBox15.Controls.Add(Me.TextBox45)
        Me.GroupBox15.Controls.Add(Me.Label98)
        Me.GroupBox15.Controls.Add(Me.Label77)
        Me.GroupBox15.Controls.Add(Me.TextBox36)
        Me.GroupBox15.Controls.Add(Me.Label78)
        Me.GroupBox15.Controls.Add(Me.Label80)
        Me.GroupBox15.Controls.Add(Me.TextBox46)
        Me.GroupBox15.Controls.Add(Me.Label84)
        Me.GroupBox15.Controls.Add(Me.CheckBox21)
        Me.GroupBox15.Controls.Add(Me.ComboBox3)
        Me.GroupBox15.Controls.Add(Me.Label158)
        Me.GroupBox15.Controls.Add(Me.Label159)
        Me.GroupBox15.Controls.Add(Me.TextBox65)
        Me.GroupBox15.Controls.Add(Me.Label160)
        Me.GroupBox15.Controls.Add(Me.Label81)
        Me.GroupBox15.Controls.Add(Me.TextBox37)
        Me.GroupBox15.Controls.Add(Me.Label155)
        Me.GroupBox15.Controls.Add(Me.Label156)
        Me.GroupBox15.Controls.Add(Me.Label96)
        Me.GroupBox15.Controls.Add(Me.TextBox44)
        Me.GroupBox15.Controls.Add(Me.Label94)
        Me.GroupBox15.Controls.Add(Me.TextBox43)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 304)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(576, 182)
        Me.GroupBox15.TabIndex = 2
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Lateral loads"
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(12, 21)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(201, 17)
        Me.CheckBox22.TabIndex = 0
        Me.CheckBox22.Text = "Uniform lateral pressure on stem"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(300, 23)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(54, 13)
        Me.Label141.TabIndex = 1
        Me.Label141.Text = "Load type"
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Enabled = False
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"Live", "Fluid", "Earth", "Wind"})
        Me.ComboBox7.Location = New System.Drawing.Point(430, 20)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox7.TabIndex = 2
        Me.ComboBox7.Text = "Wind"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(26, 49)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(54, 13)
        Me.Label97.TabIndex = 3
        Me.Label97.Text = "Magnitude"
        '
        'TextBox45
        '
        Me.TextBox45.Enabled = False
        Me.TextBox45.Location = New System.Drawing.Point(130, 46)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(50, 20)
        Me.TextBox45.TabIndex = 4
        Me.TextBox45.Text = "10"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(184, 49)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(20, 13)
        Me.Label98.TabIndex = 5
        Me.Label98.Text = "psf"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(26, 75)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(26, 13)
        Me.Label77.TabIndex = 6
        Me.Label77.Text = "From"
        '
        'TextBox36
        '
        Me.TextBox36.Enabled = False
        Me.TextBox36.Location = New System.Drawing.Point(130, 72)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(50, 20)
        Me.TextBox36.TabIndex = 7
        Me.TextBox36.Text = "0"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(184, 75)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(99, 13)
        Me.Label78.TabIndex = 8
        Me.Label78.Text = "ft (from the top)"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(300, 75)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(15, 13)
        Me.Label80.TabIndex = 9
        Me.Label80.Text = "To"
        '
        'TextBox46
        '
        Me.TextBox46.Enabled = False
        Me.TextBox46.Location = New System.Drawing.Point(430, 72)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(50, 20)
        Me.TextBox46.TabIndex = 10
        Me.TextBox46.Text = "2"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(484, 75)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(15, 13)
        Me.Label84.TabIndex = 11
        Me.Label84.Text = "ft"
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(12, 99)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(156, 17)
        Me.CheckBox21.TabIndex = 12
        Me.CheckBox21.Text = "Seismic load on backfill"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Enabled = False
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Mononobe-Okabe Equation", "Geotechnical Report Values"})
        Me.ComboBox3.Location = New System.Drawing.Point(205, 98)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(190, 21)
        Me.ComboBox3.TabIndex = 13
        Me.ComboBox3.Text = "Mononobe-Okabe Equation"
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(26, 127)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(9, 13)
        Me.Label158.TabIndex = 14
        Me.Label158.Text = "S"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label159.Location = New System.Drawing.Point(38, 131)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(15, 13)
        Me.Label159.TabIndex = 15
        Me.Label159.Text = "DS"
        '
        'TextBox65
        '
        Me.TextBox65.Enabled = False
        Me.TextBox65.Location = New System.Drawing.Point(62, 124)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(50, 20)
        Me.TextBox65.TabIndex = 16
        Me.TextBox65.Text = "1.0"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(115, 127)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(9, 13)
        Me.Label160.TabIndex = 17
        Me.Label160.Text = "g"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(181, 127)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(9, 13)
        Me.Label81.TabIndex = 18
        Me.Label81.Text = "φ"
        '
        'TextBox37
        '
        Me.TextBox37.Enabled = False
        Me.TextBox37.Location = New System.Drawing.Point(205, 124)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(50, 20)
        Me.TextBox37.TabIndex = 19
        Me.TextBox37.Text = "30"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(260, 127)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(43, 13)
        Me.Label155.TabIndex = 20
        Me.Label155.Text = "degrees"
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(310, 127)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(60, 13)
        Me.Label156.TabIndex = 21
        Me.Label156.Text = "(EFP only)"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(26, 153)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(15, 13)
        Me.Label96.TabIndex = 22
        Me.Label96.Text = "Kh"
        '
        'TextBox44
        '
        Me.TextBox44.Enabled = False
        Me.TextBox44.Location = New System.Drawing.Point(62, 150)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(50, 20)
        Me.TextBox44.TabIndex = 23
        Me.TextBox44.Text = "0.4"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(181, 153)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(15, 13)
        Me.Label94.TabIndex = 24
        Me.Label94.Text = "Kv"
        '
        'TextBox43
        '
        Me.TextBox43.Enabled = False
        Me.TextBox43.Location = New System.Drawing.Point(205, 150)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(50, 20)
        Me.TextBox43.TabIndex = 25
        Me.TextBox43.Text = "0.0"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox17)
        Me.TabPage5.Controls.Add(Me.GroupBox18)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(592, 696)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Reinforcement"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label104)
        Me.GroupBox17.Controls.Add(Me.ComboBox14)
        Me.GroupBox17.Controls.Add(Me.ComboBox20)
        Me.GroupBox17.Controls.Add(Me.Label105)
        Me.GroupBox17.Controls.Add(Me.ComboBox21)
        Me.GroupBox17.Controls.Add(Me.Label142)
        Me.GroupBox17.Controls.Add(Me.Label143)
        Me.GroupBox17.Controls.Add(Me.Label144)
        Me.GroupBox17.Controls.Add(Me.Label112)
        Me.GroupBox17.Controls.Add(Me.ComboBox15)
        Me.GroupBox17.Controls.Add(Me.Label107)
        Me.GroupBox17.Controls.Add(Me.TextBox51)
        Me.GroupBox17.Controls.Add(Me.Label108)
        Me.GroupBox17.Controls.Add(Me.Label109)
        Me.GroupBox17.Controls.Add(Me.TextBox52)
        Me.GroupBox17.Controls.Add(Me.Label145)
        Me.GroupBox17.Controls.Add(Me.Label140)
        Me.GroupBox17.Controls.Add(Me.ComboBox17)
        Me.GroupBox17.Controls.Add(Me.Label135)
        Me.GroupBox17.Controls.Add(Me.TextBox63)
        Me.GroupBox17.Controls.Add(Me.Label136)
        Me.GroupBox17.Controls.Add(Me.Label137)
        Me.GroupBox17.Controls.Add(Me.TextBox62)
        Me.GroupBox17.Controls.Add(Me.Label138)
        Me.GroupBox17.Controls.Add(Me.CheckBox23)
        Me.GroupBox17.Controls.Add(Me.ComboBox13)
        Me.GroupBox17.Controls.Add(Me.Label106)
        Me.GroupBox17.Controls.Add(Me.TextBox50)
        Me.GroupBox17.Controls.Add(Me.Label146)
        Me.GroupBox17.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(576, 182)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Stem reinforcement"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(12, 23)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(155, 13)
        Me.Label104.TabIndex = 0
        Me.Label104.Text = "Longitudinal bars placed in"
        '
        'ComboBox14
        '
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Items.AddRange(New Object() {"One curtain", "Centered layer", "Two curtains"})
        Me.ComboBox14.Location = New System.Drawing.Point(200, 20)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox14.TabIndex = 1
        Me.ComboBox14.Text = "Centered layer"
        '
        'ComboBox20
        '
        Me.ComboBox20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Items.AddRange(New Object() {"Inner (backfill) edge", "Outer edge", "Specified cover", "Centered", "Two layers"})
        Me.ComboBox20.Location = New System.Drawing.Point(200, 20)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox20.TabIndex = 2
        Me.ComboBox20.Text = "Centered"
        Me.ComboBox20.Visible = False
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(12, 49)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(116, 13)
        Me.Label105.TabIndex = 3
        Me.Label105.Text = "Embedment in footing"
        '
        'ComboBox21
        '
        Me.ComboBox21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Items.AddRange(New Object() {"Hooked", "Straight", "Check both"})
        Me.ComboBox21.Location = New System.Drawing.Point(200, 46)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox21.TabIndex = 4
        Me.ComboBox21.Text = "Hooked"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(12, 75)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(32, 13)
        Me.Label142.TabIndex = 5
        Me.Label142.Text = "Layer"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(150, 75)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(48, 13)
        Me.Label143.TabIndex = 6
        Me.Label143.Text = "Bar size"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(224, 75)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(43, 13)
        Me.Label144.TabIndex = 7
        Me.Label144.Text = "Spacing"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(12, 101)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(76, 13)
        Me.Label112.TabIndex = 8
        Me.Label112.Text = "Primary layer"
        '
        'ComboBox15
        '
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Items.AddRange(New Object() {"#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11", "#14", "#18"})
        Me.ComboBox15.Location = New System.Drawing.Point(150, 98)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox15.TabIndex = 9
        Me.ComboBox15.Text = "#7"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(208, 101)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(9, 13)
        Me.Label107.TabIndex = 10
        Me.Label107.Text = "@"
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(224, 98)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(45, 20)
        Me.TextBox51.TabIndex = 11
        Me.TextBox51.Text = "12"
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(272, 101)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(20, 13)
        Me.Label108.TabIndex = 12
        Me.Label108.Text = "in."
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(310, 101)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(32, 13)
        Me.Label109.TabIndex = 13
        Me.Label109.Text = "Cover"
        '
        'TextBox52
        '
        Me.TextBox52.Enabled = False
        Me.TextBox52.Location = New System.Drawing.Point(350, 98)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(45, 20)
        Me.TextBox52.TabIndex = 14
        Me.TextBox52.Text = ""
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(398, 101)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(149, 13)
        Me.Label145.TabIndex = 15
        Me.Label145.Text = "in. from the backfill face"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(12, 127)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(88, 13)
        Me.Label140.TabIndex = 16
        Me.Label140.Text = "Secondary layer"
        '
        'ComboBox17
        '
        Me.ComboBox17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox17.Enabled = False
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Items.AddRange(New Object() {"#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11", "#14", "#18"})
        Me.ComboBox17.Location = New System.Drawing.Point(150, 124)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox17.TabIndex = 17
        Me.ComboBox17.Text = "#7"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(208, 127)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(9, 13)
        Me.Label135.TabIndex = 18
        Me.Label135.Text = "@"
        '
        'TextBox63
        '
        Me.TextBox63.Enabled = False
        Me.TextBox63.Location = New System.Drawing.Point(224, 124)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(45, 20)
        Me.TextBox63.TabIndex = 19
        Me.TextBox63.Text = "12"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(272, 127)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(20, 13)
        Me.Label136.TabIndex = 20
        Me.Label136.Text = "in."
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(310, 127)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(32, 13)
        Me.Label137.TabIndex = 21
        Me.Label137.Text = "Cover"
        '
        'TextBox62
        '
        Me.TextBox62.Enabled = False
        Me.TextBox62.Location = New System.Drawing.Point(350, 124)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(45, 20)
        Me.TextBox62.TabIndex = 22
        Me.TextBox62.Text = "2"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(398, 127)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(132, 13)
        Me.Label138.TabIndex = 23
        Me.Label138.Text = "in. from the front face"
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(12, 151)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox23.TabIndex = 24
        Me.CheckBox23.Text = "Transverse bars"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.Enabled = False
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Items.AddRange(New Object() {"#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11", "#14", "#18"})
        Me.ComboBox13.Location = New System.Drawing.Point(150, 150)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox13.TabIndex = 25
        Me.ComboBox13.Text = "#4"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(208, 153)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(9, 13)
        Me.Label106.TabIndex = 26
        Me.Label106.Text = "@"
        '
        'TextBox50
        '
        Me.TextBox50.Enabled = False
        Me.TextBox50.Location = New System.Drawing.Point(224, 150)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(45, 20)
        Me.TextBox50.TabIndex = 27
        Me.TextBox50.Text = "12"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(272, 153)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(20, 13)
        Me.Label146.TabIndex = 28
        Me.Label146.Text = "in."
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label130)
        Me.GroupBox18.Controls.Add(Me.Label131)
        Me.GroupBox18.Controls.Add(Me.Label132)
        Me.GroupBox18.Controls.Add(Me.Label5)
        Me.GroupBox18.Controls.Add(Me.ComboBox8)
        Me.GroupBox18.Controls.Add(Me.Label115)
        Me.GroupBox18.Controls.Add(Me.TextBox61)
        Me.GroupBox18.Controls.Add(Me.Label118)
        Me.GroupBox18.Controls.Add(Me.Label119)
        Me.GroupBox18.Controls.Add(Me.TextBox59)
        Me.GroupBox18.Controls.Add(Me.Label120)
        Me.GroupBox18.Controls.Add(Me.Label121)
        Me.GroupBox18.Controls.Add(Me.ComboBox11)
        Me.GroupBox18.Controls.Add(Me.Label122)
        Me.GroupBox18.Controls.Add(Me.TextBox55)
        Me.GroupBox18.Controls.Add(Me.Label123)
        Me.GroupBox18.Controls.Add(Me.Label124)
        Me.GroupBox18.Controls.Add(Me.TextBox57)
        Me.GroupBox18.Controls.Add(Me.Label125)
        Me.GroupBox18.Controls.Add(Me.CheckBox25)
        Me.GroupBox18.Controls.Add(Me.ComboBox12)
        Me.GroupBox18.Controls.Add(Me.Label126)
        Me.GroupBox18.Controls.Add(Me.TextBox58)
        Me.GroupBox18.Controls.Add(Me.Label129)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 194)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(576, 130)
        Me.GroupBox18.TabIndex = 1
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Footing reinforcement"
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(12, 23)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(32, 13)
        Me.Label130.TabIndex = 0
        Me.Label130.Text = "Layer"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(150, 23)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(48, 13)
        Me.Label131.TabIndex = 1
        Me.Label131.Text = "Bar size"
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(224, 23)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(43, 13)
        Me.Label132.TabIndex = 2
        Me.Label132.Text = "Spacing"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Top bars (heel)"
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11", "#14", "#18"})
        Me.ComboBox8.Location = New System.Drawing.Point(150, 46)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox8.TabIndex = 4
        Me.ComboBox8.Text = "#5"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(208, 49)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(9, 13)
        Me.Label115.TabIndex = 5
        Me.Label115.Text = "@"
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(224, 46)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(45, 20)
        Me.TextBox61.TabIndex = 6
        Me.TextBox61.Text = "12"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(272, 49)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(20, 13)
        Me.Label118.TabIndex = 7
        Me.Label118.Text = "in."
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(310, 49)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(32, 13)
        Me.Label119.TabIndex = 8
        Me.Label119.Text = "Cover"
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(350, 46)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(45, 20)
        Me.TextBox59.TabIndex = 9
        Me.TextBox59.Text = "2"
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(398, 49)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(121, 13)
        Me.Label120.TabIndex = 10
        Me.Label120.Text = "in. from the top face"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(12, 75)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(99, 13)
        Me.Label121.TabIndex = 11
        Me.Label121.Text = "Bottom bars (toe)"
        '
        'ComboBox11
        '
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Items.AddRange(New Object() {"#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11", "#14", "#18"})
        Me.ComboBox11.Location = New System.Drawing.Point(150, 72)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox11.TabIndex = 12
        Me.ComboBox11.Text = "#5"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(208, 75)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(9, 13)
        Me.Label122.TabIndex = 13
        Me.Label122.Text = "@"
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(224, 72)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(45, 20)
        Me.TextBox55.TabIndex = 14
        Me.TextBox55.Text = "12"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(272, 75)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(20, 13)
        Me.Label123.TabIndex = 15
        Me.Label123.Text = "in."
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(310, 75)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(32, 13)
        Me.Label124.TabIndex = 16
        Me.Label124.Text = "Cover"
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(350, 72)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(45, 20)
        Me.TextBox57.TabIndex = 17
        Me.TextBox57.Text = "3"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(398, 75)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(138, 13)
        Me.Label125.TabIndex = 18
        Me.Label125.Text = "in. from the bottom face"
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Location = New System.Drawing.Point(12, 99)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox25.TabIndex = 19
        Me.CheckBox25.Text = "Transverse bars"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Enabled = False
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Items.AddRange(New Object() {"#3", "#4", "#5", "#6", "#7", "#8", "#9", "#10", "#11", "#14", "#18"})
        Me.ComboBox12.Location = New System.Drawing.Point(150, 98)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(55, 21)
        Me.ComboBox12.TabIndex = 20
        Me.ComboBox12.Text = "#4"
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(208, 101)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(9, 13)
        Me.Label126.TabIndex = 21
        Me.Label126.Text = "@"
        '
        'TextBox58
        '
        Me.TextBox58.Enabled = False
        Me.TextBox58.Location = New System.Drawing.Point(224, 98)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(45, 20)
        Me.TextBox58.TabIndex = 22
        Me.TextBox58.Text = "12"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(272, 101)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(20, 13)
        Me.Label129.TabIndex = 23
        Me.Label129.Text = "in."
        '
        'QuickButton
        '
        Me.QuickButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuickButton.BackColor = System.Drawing.Color.LightGray
        Me.QuickButton.Enabled = False
        Me.QuickButton.Location = New System.Drawing.Point(1116, 28)
        Me.QuickButton.Name = "QuickButton"
        Me.QuickButton.Size = New System.Drawing.Size(140, 26)
        Me.QuickButton.TabIndex = 2
        Me.QuickButton.Text = "QUICK  <   RESULTS"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label147)
        Me.Panel2.Controls.Add(Me.Label148)
        Me.Panel2.Controls.Add(Me.Label149)
        Me.Panel2.Controls.Add(Me.SL_Label)
        Me.Panel2.Controls.Add(Me.Label150)
        Me.Panel2.Controls.Add(Me.OT_Label)
        Me.Panel2.Controls.Add(Me.Label152)
        Me.Panel2.Controls.Add(Me.BR_Label)
        Me.Panel2.Controls.Add(Me.Label153)
        Me.Panel2.Controls.Add(Me.Label154)
        Me.Panel2.Controls.Add(Me.Label157)
        Me.Panel2.Controls.Add(Me.Label161)
        Me.Panel2.Controls.Add(Me.Label162)
        Me.Panel2.Controls.Add(Me.S_M_Label)
        Me.Panel2.Controls.Add(Me.S_V_Label)
        Me.Panel2.Controls.Add(Me.S_O_Label)
        Me.Panel2.Controls.Add(Me.Label163)
        Me.Panel2.Controls.Add(Me.H_M_Label)
        Me.Panel2.Controls.Add(Me.H_V_Label)
        Me.Panel2.Controls.Add(Me.H_O_Label)
        Me.Panel2.Controls.Add(Me.Label164)
        Me.Panel2.Controls.Add(Me.T_M_Label)
        Me.Panel2.Controls.Add(Me.T_V_Label)
        Me.Panel2.Controls.Add(Me.T_O_Label)
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(1076, 58)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(180, 648)
        Me.Panel2.TabIndex = 3
        Me.Panel2.Visible = False
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label147.Location = New System.Drawing.Point(10, 11)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(85, 13)
        Me.Label147.TabIndex = 0
        Me.Label147.Text = "QUICK RESULTS"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label148.Location = New System.Drawing.Point(10, 37)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(104, 13)
        Me.Label148.TabIndex = 1
        Me.Label148.Text = "Stability (F.S.)"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(20, 59)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(43, 13)
        Me.Label149.TabIndex = 2
        Me.Label149.Text = "Sliding"
        '
        'SL_Label
        '
        Me.SL_Label.AutoSize = True
        Me.SL_Label.Location = New System.Drawing.Point(110, 59)
        Me.SL_Label.Name = "SL_Label"
        Me.SL_Label.Size = New System.Drawing.Size(9, 13)
        Me.SL_Label.TabIndex = 3
        Me.SL_Label.Text = "-"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(20, 81)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(65, 13)
        Me.Label150.TabIndex = 4
        Me.Label150.Text = "Overturning"
        '
        'OT_Label
        '
        Me.OT_Label.AutoSize = True
        Me.OT_Label.Location = New System.Drawing.Point(110, 81)
        Me.OT_Label.Name = "OT_Label"
        Me.OT_Label.Size = New System.Drawing.Size(9, 13)
        Me.OT_Label.TabIndex = 5
        Me.OT_Label.Text = "-"
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(20, 103)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(43, 13)
        Me.Label152.TabIndex = 6
        Me.Label152.Text = "Bearing"
        '
        'BR_Label
        '
        Me.BR_Label.AutoSize = True
        Me.BR_Label.Location = New System.Drawing.Point(110, 103)
        Me.BR_Label.Name = "BR_Label"
        Me.BR_Label.Size = New System.Drawing.Size(9, 13)
        Me.BR_Label.TabIndex = 7
        Me.BR_Label.Text = "-"
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label153.Location = New System.Drawing.Point(10, 133)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(111, 13)
        Me.Label153.TabIndex = 8
        Me.Label153.Text = "Strength (ratios)"
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(66, 155)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(9, 13)
        Me.Label154.TabIndex = 9
        Me.Label154.Text = "M"
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(100, 155)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(9, 13)
        Me.Label157.TabIndex = 10
        Me.Label157.Text = "V"
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(134, 155)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(32, 13)
        Me.Label161.TabIndex = 11
        Me.Label161.Text = "Other"
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(20, 177)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(26, 13)
        Me.Label162.TabIndex = 12
        Me.Label162.Text = "Stem"
        '
        'S_M_Label
        '
        Me.S_M_Label.AutoSize = True
        Me.S_M_Label.Location = New System.Drawing.Point(66, 177)
        Me.S_M_Label.Name = "S_M_Label"
        Me.S_M_Label.Size = New System.Drawing.Size(9, 13)
        Me.S_M_Label.TabIndex = 13
        Me.S_M_Label.Text = "-"
        '
        'S_V_Label
        '
        Me.S_V_Label.AutoSize = True
        Me.S_V_Label.Location = New System.Drawing.Point(100, 177)
        Me.S_V_Label.Name = "S_V_Label"
        Me.S_V_Label.Size = New System.Drawing.Size(9, 13)
        Me.S_V_Label.TabIndex = 14
        Me.S_V_Label.Text = "-"
        '
        'S_O_Label
        '
        Me.S_O_Label.AutoSize = True
        Me.S_O_Label.Location = New System.Drawing.Point(134, 177)
        Me.S_O_Label.Name = "S_O_Label"
        Me.S_O_Label.Size = New System.Drawing.Size(9, 13)
        Me.S_O_Label.TabIndex = 15
        Me.S_O_Label.Text = "-"
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(20, 199)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(26, 13)
        Me.Label163.TabIndex = 16
        Me.Label163.Text = "Heel"
        '
        'H_M_Label
        '
        Me.H_M_Label.AutoSize = True
        Me.H_M_Label.Location = New System.Drawing.Point(66, 199)
        Me.H_M_Label.Name = "H_M_Label"
        Me.H_M_Label.Size = New System.Drawing.Size(9, 13)
        Me.H_M_Label.TabIndex = 17
        Me.H_M_Label.Text = "-"
        '
        'H_V_Label
        '
        Me.H_V_Label.AutoSize = True
        Me.H_V_Label.Location = New System.Drawing.Point(100, 199)
        Me.H_V_Label.Name = "H_V_Label"
        Me.H_V_Label.Size = New System.Drawing.Size(9, 13)
        Me.H_V_Label.TabIndex = 18
        Me.H_V_Label.Text = "-"
        '
        'H_O_Label
        '
        Me.H_O_Label.AutoSize = True
        Me.H_O_Label.Location = New System.Drawing.Point(134, 199)
        Me.H_O_Label.Name = "H_O_Label"
        Me.H_O_Label.Size = New System.Drawing.Size(9, 13)
        Me.H_O_Label.TabIndex = 19
        Me.H_O_Label.Text = "-"
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(20, 221)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(20, 13)
        Me.Label164.TabIndex = 20
        Me.Label164.Text = "Toe"
        '
        'T_M_Label
        '
        Me.T_M_Label.AutoSize = True
        Me.T_M_Label.Location = New System.Drawing.Point(66, 221)
        Me.T_M_Label.Name = "T_M_Label"
        Me.T_M_Label.Size = New System.Drawing.Size(9, 13)
        Me.T_M_Label.TabIndex = 21
        Me.T_M_Label.Text = "-"
        '
        'T_V_Label
        '
        Me.T_V_Label.AutoSize = True
        Me.T_V_Label.Location = New System.Drawing.Point(100, 221)
        Me.T_V_Label.Name = "T_V_Label"
        Me.T_V_Label.Size = New System.Drawing.Size(9, 13)
        Me.T_V_Label.TabIndex = 22
        Me.T_V_Label.Text = "-"
        '
        'T_O_Label
        '
        Me.T_O_Label.AutoSize = True
        Me.T_O_Label.Location = New System.Drawing.Point(134, 221)
        Me.T_O_Label.Name = "T_O_Label"
        Me.T_O_Label.Size = New System.Drawing.Size(9, 13)
        Me.T_O_Label.TabIndex = 23
        Me.T_O_Label.Text = "-"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(616, 58)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 648)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Check_Button
        '
        Me.Check_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Check_Button.BackColor = System.Drawing.Color.DarkGray
        Me.Check_Button.Location = New System.Drawing.Point(616, 714)
        Me.Check_Button.Name = "Check_Button"
        Me.Check_Button.Size = New System.Drawing.Size(150, 36)
        Me.Check_Button.TabIndex = 5
        Me.Check_Button.Text = "Check"
        '
        'Report_Button
        '
        Me.Report_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Report_Button.BackColor = System.Drawing.Color.LightGray
        Me.Report_Button.Enabled = False
        Me.Report_Button.Location = New System.Drawing.Point(776, 714)
        Me.Report_Button.Name = "Report_Button"
        Me.Report_Button.Size = New System.Drawing.Size(150, 36)
        Me.Report_Button.TabIndex = 6
        Me.Report_Button.Text = "Report"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(944, 726)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(116, 13)
        Me.LinkLabel1.TabIndex = 7
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "RTWall download page"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MainForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1264, 761)
        Me.Controls.Add(Me.QuickButton)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Check_Button)
        Me.Controls.Add(Me.Report_Button)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RTWall"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        'Handlers without a Handles clause, wired once the initial values are set (so that, e.g.,
        'CheckBox6_CheckedChanged does not open the Restraints dialog while the form is built).
        AddHandler Me.Check_Button.Click, AddressOf Me.Check_Button_Click
        AddHandler Me.Report_Button.Click, AddressOf Me.Report_Button_Click
        AddHandler Me.QuickButton.Click, AddressOf Me.QuickButton_Click
        AddHandler Me.ComboBox1.SelectedIndexChanged, AddressOf Me.ComboBox1_SelectedIndexChanged
        AddHandler Me.ComboBox9.SelectedIndexChanged, AddressOf Me.ComboBox9_SelectedIndexChanged
        AddHandler Me.ComboBox16.SelectedIndexChanged, AddressOf Me.ComboBox16_SelectedIndexChanged
        AddHandler Me.ComboBox19.SelectedIndexChanged, AddressOf Me.ComboBox19_SelectedIndexChanged
        AddHandler Me.ComboBox20.SelectedIndexChanged, AddressOf Me.ComboBox20_SelectedIndexChanged
        AddHandler Me.CheckBox5.CheckedChanged, AddressOf Me.CheckBox5_CheckedChanged
        AddHandler Me.CheckBox6.CheckedChanged, AddressOf Me.CheckBox6_CheckedChanged
        AddHandler Me.CheckBox13.CheckedChanged, AddressOf Me.CheckBox13_CheckedChanged
        AddHandler Me.CheckBox15.CheckedChanged, AddressOf Me.CheckBox15_CheckedChanged
        AddHandler Me.TextBox53.Validating, AddressOf Me.TextBox53_validating
        AddHandler Me.TextBox54.Validating, AddressOf Me.TextBox54_validating
        AddHandler Me.LinkLabel1.LinkClicked, AddressOf Me.LinkLabel1_LinkClicked
        AddHandler Me.LinkLabel2.LinkClicked, AddressOf Me.LinkLabel2_LinkClicked
        AddHandler Me.LinkLabel3.LinkClicked, AddressOf Me.LinkLabel3_LinkClicked
        AddHandler Me.Button1.Click, AddressOf Me.Button1_Click
        AddHandler Me.Button2.Click, AddressOf Me.Button2_Click
        AddHandler Me.Button3.Click, AddressOf Me.Button3_Click
        AddHandler Me.Button4.Click, AddressOf Me.Button4_Click
        AddHandler Me.Button5.Click, AddressOf Me.Button5_Click
        AddHandler Me.Button6.Click, AddressOf Me.Button6_Click
        AddHandler Me.Button7.Click, AddressOf Me.Button7_Click
        AddHandler Me.Button8.Click, AddressOf Me.Button8_Click
        AddHandler Me.Button9.Click, AddressOf Me.Button9_Click_1
        AddHandler Me.Button10.Click, AddressOf Me.Button10_Click
        AddHandler Me.Button11.Click, AddressOf Me.Button11_Click
        AddHandler Me.Button12.Click, AddressOf Me.Button12_Click
        AddHandler Me.ActivateToolStripMenuItem.Click, AddressOf Me.ActivateToolStripMenuItem_Click
        AddHandler Me.ResetLicenseToolStripMenuItem.Click, AddressOf Me.ResetLicenseToolStripMenuItem_Click
        AddHandler Me.UnlockStudentLicenseToolStripMenuItem.Click, AddressOf Me.UnlockStudentLicenseToolStripMenuItem_Click
        AddHandler Me.RenewLicenseToolStripMenuItem.Click, AddressOf Me.ReToolStripMenuItem_Click

    End Sub

    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents BR_Label As System.Windows.Forms.Label
    Friend WithEvents H_M_Label As System.Windows.Forms.Label
    Friend WithEvents H_O_Label As System.Windows.Forms.Label
    Friend WithEvents H_V_Label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents OT_Label As System.Windows.Forms.Label
    Friend WithEvents SL_Label As System.Windows.Forms.Label
    Friend WithEvents S_M_Label As System.Windows.Forms.Label
    Friend WithEvents S_O_Label As System.Windows.Forms.Label
    Friend WithEvents S_V_Label As System.Windows.Forms.Label
    Friend WithEvents T_M_Label As System.Windows.Forms.Label
    Friend WithEvents T_O_Label As System.Windows.Forms.Label
    Friend WithEvents T_V_Label As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents Text5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
