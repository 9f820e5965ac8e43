<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class front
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(front))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.filter_patientno = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.filter_surname = New System.Windows.Forms.TextBox
        Me.custlist = New System.Windows.Forms.DataGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.addr5 = New System.Windows.Forms.TextBox
        Me.addr4 = New System.Windows.Forms.TextBox
        Me.addr2 = New System.Windows.Forms.TextBox
        Me.postcode = New System.Windows.Forms.TextBox
        Me.addr3 = New System.Windows.Forms.TextBox
        Me.addr1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.title = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.patientno = New System.Windows.Forms.TextBox
        Me.firstname = New System.Windows.Forms.TextBox
        Me.surname = New System.Windows.Forms.TextBox
        Me.label66 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dob = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.sex = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.unit = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.readtime = New System.Windows.Forms.MaskedTextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.readdate = New System.Windows.Forms.DateTimePicker
        Me.reading = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.gasid = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.readings = New System.Windows.Forms.DataGridView
        Me.Button5 = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.testgraph2 = New Super2d3dGraphLibrary.Super2d3dGraph
        Me.testgraph = New Super2d3dGraphLibrary.Super2d3dGraph
        Me.filter_gas = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.comments = New System.Windows.Forms.TextBox
        Me.readtimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.custlist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.readings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(50, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 19)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Add / Edit Patient"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.filter_patientno)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.filter_surname)
        Me.GroupBox1.Controls.Add(Me.custlist)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(675, 198)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Find Existing Patient To Edit"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(303, 22)
        Me.Label15.MinimumSize = New System.Drawing.Size(70, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Patient ID:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'filter_patientno
        '
        Me.filter_patientno.Location = New System.Drawing.Point(379, 19)
        Me.filter_patientno.Name = "filter_patientno"
        Me.filter_patientno.Size = New System.Drawing.Size(85, 20)
        Me.filter_patientno.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(531, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(138, 21)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Apply Filter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 22)
        Me.Label2.MinimumSize = New System.Drawing.Size(126, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Surname Contains:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'filter_surname
        '
        Me.filter_surname.Location = New System.Drawing.Point(141, 19)
        Me.filter_surname.Name = "filter_surname"
        Me.filter_surname.Size = New System.Drawing.Size(156, 20)
        Me.filter_surname.TabIndex = 1
        '
        'custlist
        '
        Me.custlist.AllowUserToAddRows = False
        Me.custlist.AllowUserToDeleteRows = False
        Me.custlist.AllowUserToOrderColumns = True
        Me.custlist.AllowUserToResizeRows = False
        Me.custlist.BackgroundColor = System.Drawing.SystemColors.Control
        Me.custlist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.custlist.Location = New System.Drawing.Point(6, 44)
        Me.custlist.MultiSelect = False
        Me.custlist.Name = "custlist"
        Me.custlist.RowHeadersVisible = False
        Me.custlist.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.custlist.Size = New System.Drawing.Size(663, 146)
        Me.custlist.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.TabControl1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 249)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(675, 244)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Patient Details"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(94, 213)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(82, 21)
        Me.Button8.TabIndex = 47
        Me.Button8.TabStop = False
        Me.Button8.Text = "Excel Export"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(6, 213)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(82, 21)
        Me.Button6.TabIndex = 4
        Me.Button6.TabStop = False
        Me.Button6.Text = "Print Results"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.ForeColor = System.Drawing.Color.Red
        Me.Button4.Location = New System.Drawing.Point(293, 213)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 21)
        Me.Button4.TabIndex = 3
        Me.Button4.TabStop = False
        Me.Button4.Text = "Delete"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Location = New System.Drawing.Point(412, 213)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(82, 21)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "Clear"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(531, 213)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(138, 21)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Save Patient Details"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Location = New System.Drawing.Point(6, 15)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(663, 192)
        Me.TabControl1.TabIndex = 46
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.addr5)
        Me.TabPage1.Controls.Add(Me.addr4)
        Me.TabPage1.Controls.Add(Me.addr2)
        Me.TabPage1.Controls.Add(Me.postcode)
        Me.TabPage1.Controls.Add(Me.addr3)
        Me.TabPage1.Controls.Add(Me.addr1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.title)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.patientno)
        Me.TabPage1.Controls.Add(Me.firstname)
        Me.TabPage1.Controls.Add(Me.surname)
        Me.TabPage1.Controls.Add(Me.label66)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.dob)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.sex)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(655, 166)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Personal Details"
        '
        'addr5
        '
        Me.addr5.Location = New System.Drawing.Point(430, 111)
        Me.addr5.MaxLength = 255
        Me.addr5.Name = "addr5"
        Me.addr5.Size = New System.Drawing.Size(218, 20)
        Me.addr5.TabIndex = 56
        '
        'addr4
        '
        Me.addr4.Location = New System.Drawing.Point(430, 84)
        Me.addr4.MaxLength = 255
        Me.addr4.Name = "addr4"
        Me.addr4.Size = New System.Drawing.Size(218, 20)
        Me.addr4.TabIndex = 55
        '
        'addr2
        '
        Me.addr2.Location = New System.Drawing.Point(430, 32)
        Me.addr2.MaxLength = 255
        Me.addr2.Name = "addr2"
        Me.addr2.Size = New System.Drawing.Size(218, 20)
        Me.addr2.TabIndex = 53
        '
        'postcode
        '
        Me.postcode.Location = New System.Drawing.Point(430, 137)
        Me.postcode.MaxLength = 20
        Me.postcode.Name = "postcode"
        Me.postcode.Size = New System.Drawing.Size(104, 20)
        Me.postcode.TabIndex = 57
        '
        'addr3
        '
        Me.addr3.Location = New System.Drawing.Point(430, 58)
        Me.addr3.MaxLength = 255
        Me.addr3.Name = "addr3"
        Me.addr3.Size = New System.Drawing.Size(218, 20)
        Me.addr3.TabIndex = 54
        '
        'addr1
        '
        Me.addr1.Location = New System.Drawing.Point(430, 6)
        Me.addr1.MaxLength = 255
        Me.addr1.Name = "addr1"
        Me.addr1.Size = New System.Drawing.Size(218, 20)
        Me.addr1.TabIndex = 52
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(344, 140)
        Me.Label7.MinimumSize = New System.Drawing.Size(80, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "Postcode:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(344, 9)
        Me.Label6.MinimumSize = New System.Drawing.Size(80, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Address:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'title
        '
        Me.title.Location = New System.Drawing.Point(131, 6)
        Me.title.MaxLength = 50
        Me.title.Name = "title"
        Me.title.Size = New System.Drawing.Size(62, 20)
        Me.title.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(45, 9)
        Me.Label3.MinimumSize = New System.Drawing.Size(80, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Title:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'patientno
        '
        Me.patientno.Location = New System.Drawing.Point(131, 111)
        Me.patientno.MaxLength = 10
        Me.patientno.Name = "patientno"
        Me.patientno.Size = New System.Drawing.Size(71, 20)
        Me.patientno.TabIndex = 50
        '
        'firstname
        '
        Me.firstname.Location = New System.Drawing.Point(131, 32)
        Me.firstname.MaxLength = 200
        Me.firstname.Name = "firstname"
        Me.firstname.Size = New System.Drawing.Size(218, 20)
        Me.firstname.TabIndex = 47
        '
        'surname
        '
        Me.surname.Location = New System.Drawing.Point(131, 58)
        Me.surname.MaxLength = 200
        Me.surname.Name = "surname"
        Me.surname.Size = New System.Drawing.Size(218, 20)
        Me.surname.TabIndex = 48
        '
        'label66
        '
        Me.label66.BackColor = System.Drawing.Color.Transparent
        Me.label66.Location = New System.Drawing.Point(15, 114)
        Me.label66.MinimumSize = New System.Drawing.Size(80, 13)
        Me.label66.Name = "label66"
        Me.label66.Size = New System.Drawing.Size(110, 13)
        Me.label66.TabIndex = 62
        Me.label66.Text = "Patient ID:"
        Me.label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(5, 140)
        Me.Label12.MinimumSize = New System.Drawing.Size(120, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 13)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Date of Birth:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dob
        '
        Me.dob.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dob.Location = New System.Drawing.Point(131, 137)
        Me.dob.Name = "dob"
        Me.dob.Size = New System.Drawing.Size(109, 20)
        Me.dob.TabIndex = 51
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(45, 87)
        Me.Label8.MinimumSize = New System.Drawing.Size(80, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 60
        Me.Label8.Text = "Sex:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sex
        '
        Me.sex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sex.FormattingEnabled = True
        Me.sex.Items.AddRange(New Object() {"Male", "Female"})
        Me.sex.Location = New System.Drawing.Point(131, 84)
        Me.sex.Name = "sex"
        Me.sex.Size = New System.Drawing.Size(121, 21)
        Me.sex.TabIndex = 49
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(45, 35)
        Me.Label5.MinimumSize = New System.Drawing.Size(80, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "First Name:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(45, 61)
        Me.Label4.MinimumSize = New System.Drawing.Size(80, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Surname:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(655, 166)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Other Details"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Controls.Add(Me.unit)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.readtime)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.readdate)
        Me.GroupBox4.Controls.Add(Me.reading)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.gasid)
        Me.GroupBox4.Location = New System.Drawing.Point(382, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(265, 152)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Add New Reading"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button7.Location = New System.Drawing.Point(163, 122)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(91, 21)
        Me.Button7.TabIndex = 18
        Me.Button7.Text = "Save"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'unit
        '
        Me.unit.FormattingEnabled = True
        Me.unit.Location = New System.Drawing.Point(163, 47)
        Me.unit.MaxLength = 30
        Me.unit.Name = "unit"
        Me.unit.Size = New System.Drawing.Size(91, 21)
        Me.unit.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 23)
        Me.Label9.MinimumSize = New System.Drawing.Size(47, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Gas:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'readtime
        '
        Me.readtime.Location = New System.Drawing.Point(79, 97)
        Me.readtime.Mask = "00:00"
        Me.readtime.Name = "readtime"
        Me.readtime.Size = New System.Drawing.Size(52, 20)
        Me.readtime.TabIndex = 13
        Me.readtime.ValidatingType = GetType(Date)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(26, 100)
        Me.Label18.MinimumSize = New System.Drawing.Size(47, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Time:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 76)
        Me.Label17.MinimumSize = New System.Drawing.Size(67, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Date:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'readdate
        '
        Me.readdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.readdate.Location = New System.Drawing.Point(79, 73)
        Me.readdate.Name = "readdate"
        Me.readdate.Size = New System.Drawing.Size(78, 20)
        Me.readdate.TabIndex = 12
        '
        'reading
        '
        Me.reading.Location = New System.Drawing.Point(79, 47)
        Me.reading.MaxLength = 8
        Me.reading.Name = "reading"
        Me.reading.Size = New System.Drawing.Size(78, 20)
        Me.reading.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(23, 50)
        Me.Label13.MinimumSize = New System.Drawing.Size(47, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Reading:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gasid
        '
        Me.gasid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.gasid.FormattingEnabled = True
        Me.gasid.Location = New System.Drawing.Point(79, 20)
        Me.gasid.Name = "gasid"
        Me.gasid.Size = New System.Drawing.Size(175, 21)
        Me.gasid.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.filter_gas)
        Me.GroupBox3.Controls.Add(Me.readings)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(370, 152)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Existing Readings (click to delete)"
        '
        'readings
        '
        Me.readings.AllowUserToAddRows = False
        Me.readings.AllowUserToDeleteRows = False
        Me.readings.AllowUserToOrderColumns = True
        Me.readings.AllowUserToResizeRows = False
        Me.readings.BackgroundColor = System.Drawing.SystemColors.Control
        Me.readings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.readings.Location = New System.Drawing.Point(6, 45)
        Me.readings.MultiSelect = False
        Me.readings.Name = "readings"
        Me.readings.RowHeadersVisible = False
        Me.readings.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.readings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.readings.Size = New System.Drawing.Size(357, 100)
        Me.readings.TabIndex = 6
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Location = New System.Drawing.Point(312, 500)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "Close"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'testgraph2
        '
        Me.testgraph2.AutoRefresh = False
        Me.testgraph2.BackStyle = Super2d3dGraphLibrary.STYLEBACKGROUND.NONE
        Me.testgraph2.BorderColor = System.Drawing.Color.White
        Me.testgraph2.BubbleMaxRadius = 100
        Me.testgraph2.BuiltinDialogAllowed = True
        Me.testgraph2.BuiltinDialogLanguage = Super2d3dGraphLibrary.LANGUAGE.hu
        Me.testgraph2.Calculation = Super2d3dGraphLibrary.CALCULATION.Average
        Me.testgraph2.CastShadows = True
        Me.testgraph2.ChartInnerRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.testgraph2.CompositeMode = False
        Me.testgraph2.DataSource = Nothing
        Me.testgraph2.DataSourceMode = Super2d3dGraphLibrary.DATASOURCE_SCHEME.VERTICAL_HEADERS_LEFT_ALIGNED
        Me.testgraph2.DataTableAdditionalRowTitle = Nothing
        Me.testgraph2.DataTableAdditionalRowValues = Nothing
        Me.testgraph2.DataTableBackColor = System.Drawing.Color.White
        Me.testgraph2.DataTableColor = System.Drawing.Color.Black
        Me.testgraph2.DataTableFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph2.DataTableLastIndex = CType(0, Long)
        Me.testgraph2.DataTableStartIndex = CType(0, Long)
        Me.testgraph2.DataTableText = "Data Table"
        Me.testgraph2.Depth = 30
        Me.testgraph2.FrontLayerColor = System.Drawing.Color.White
        Me.testgraph2.GanttSetToday = New Date(2008, 9, 18, 11, 48, 58, 324)
        Me.testgraph2.GanttSetTodayLabel = "Today"
        Me.testgraph2.GaugeBackStyle = Nothing
        Me.testgraph2.GaugeBigTickStyle = Nothing
        Me.testgraph2.GaugeBorderStyle = Nothing
        Me.testgraph2.GaugeCentralCircleBackStyle = Nothing
        Me.testgraph2.GaugeCentralCircleBorderStyle = Nothing
        Me.testgraph2.GaugeCentralCircleRadius = Nothing
        Me.testgraph2.GaugeMarginFactor = 0.1!
        Me.testgraph2.GaugeNeedleStyle = Nothing
        Me.testgraph2.GaugeRangeColors = Nothing
        Me.testgraph2.GaugesDividersCount = Nothing
        Me.testgraph2.GaugeSmallTickStyle = Nothing
        Me.testgraph2.GaugesNumericFormat = Nothing
        Me.testgraph2.GaugesScaleMaximum = Nothing
        Me.testgraph2.GaugesScaleMinimum = Nothing
        Me.testgraph2.GaugesScaleMode = Nothing
        Me.testgraph2.GaugeTitles = Nothing
        Me.testgraph2.GaugeTitlesFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.testgraph2.GridBackgroundImage = Nothing
        Me.testgraph2.GridBackgroundImageTransparency = 0
        Me.testgraph2.HoleSize = 40
        Me.testgraph2.HotSpotBackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.testgraph2.HotSpotColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.testgraph2.HotSpotDateTimeFormat = "d"
        Me.testgraph2.HotSpotNumericFormat = "N"
        Me.testgraph2.HotSpotOutlineEnabled = True
        Me.testgraph2.HotSpotsEnabled = False
        Me.testgraph2.HotSpotsHitTestPrecision = 10
        Me.testgraph2.HotSpotShowCross = False
        Me.testgraph2.HotSpotTooltips = Nothing
        Me.testgraph2.Image = CType(resources.GetObject("testgraph2.Image"), System.Drawing.Bitmap)
        Me.testgraph2.ItemColors = Nothing
        Me.testgraph2.ItemsHighlight = Nothing
        Me.testgraph2.ItemsLegend = Nothing
        Me.testgraph2.LegendAlignment = Super2d3dGraphLibrary.STYLEALIGNMENT.east
        Me.testgraph2.LegendBackColor = System.Drawing.Color.White
        Me.testgraph2.LegendColor = System.Drawing.Color.Black
        Me.testgraph2.LegendFont = New System.Drawing.Font("Arial", 12.0!)
        Me.testgraph2.LegendText = "Legend"
        Me.testgraph2.LicenseeIdentifier = "YOUR_LICENSEE_ID"
        Me.testgraph2.Location = New System.Drawing.Point(452, 4)
        Me.testgraph2.MarginBottom = 20
        Me.testgraph2.MarginLeft = 20
        Me.testgraph2.MarginRight = 20
        Me.testgraph2.MarginTop = 20
        Me.testgraph2.MarkHighest = False
        Me.testgraph2.MarkLowest = False
        Me.testgraph2.Name = "testgraph2"
        Me.testgraph2.PointSize = 4
        Me.testgraph2.PointStyle = Super2d3dGraphLibrary.STYLEPOINT.ptCube
        Me.testgraph2.Quality = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.testgraph2.Resolution = 72
        Me.testgraph2.Series = Nothing
        Me.testgraph2.SeriesBorderStyle = Nothing
        Me.testgraph2.SeriesColor = Nothing
        Me.testgraph2.SeriesFillStyle = Nothing
        Me.testgraph2.SeriesGap = 0.25!
        Me.testgraph2.SeriesLegend = Nothing
        Me.testgraph2.SeriesLineStyle = Nothing
        Me.testgraph2.SeriesPictures = Nothing
        Me.testgraph2.SeriesPointSize = Nothing
        Me.testgraph2.SeriesPointStyle = Nothing
        Me.testgraph2.ShadowColored = False
        Me.testgraph2.ShadowOffset = 5
        Me.testgraph2.ShadowSmooth = True
        Me.testgraph2.ShowDataTable = False
        Me.testgraph2.ShowDividersX = False
        Me.testgraph2.ShowDividersZ = False
        Me.testgraph2.ShowFrontLayer = False
        Me.testgraph2.ShowItemsLegend = False
        Me.testgraph2.ShowLegend = False
        Me.testgraph2.ShowLegendInDataTable = False
        Me.testgraph2.ShowPoints = False
        Me.testgraph2.ShowSolidColors = False
        Me.testgraph2.ShowSurface = True
        Me.testgraph2.ShowValues = False
        Me.testgraph2.ShowValuesMax = 1.7976931348623157E+308
        Me.testgraph2.ShowValuesMin = -1.7976931348623157E+308
        Me.testgraph2.ShowXAxis = False
        Me.testgraph2.ShowYAxis = False
        Me.testgraph2.ShowZAxis = True
        Me.testgraph2.Size = New System.Drawing.Size(37, 36)
        Me.testgraph2.SlantX = 30.0!
        Me.testgraph2.SlantY = 30.0!
        Me.testgraph2.Style = Super2d3dGraphLibrary.STYLE2D3D.GAUGE_QUARTER_INVERTED_WITH_NEEDLE
        Me.testgraph2.SurfaceBrushMaxBrightness = 100
        Me.testgraph2.SurfaceBrushMinBrightness = 0
        Me.testgraph2.SurfaceGradientHueEnd = Nothing
        Me.testgraph2.SurfaceGradientHueStart = Nothing
        Me.testgraph2.SurfaceGradientType = Super2d3dGraphLibrary.SURFACE_GRADIENT_TYPE.NONE
        Me.testgraph2.SurfaceWireOnly = False
        Me.testgraph2.TabIndex = 17
        Me.testgraph2.Thickness = 5.0!
        Me.testgraph2.Title = ""
        Me.testgraph2.TitleColor = System.Drawing.Color.Black
        Me.testgraph2.TitleFont = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph2.ValuesAlignment = System.Drawing.StringAlignment.[Far]
        Me.testgraph2.ValuesBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph2.ValuesCaptions = New String() {""}
        Me.testgraph2.ValuesColor = System.Drawing.Color.Black
        Me.testgraph2.ValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph2.ValuesFormat = "N"
        Me.testgraph2.ValuesLocationStyle = Super2d3dGraphLibrary.STYLECAPTIONLOCATION.CENTER_WITH_LINE
        Me.testgraph2.ValuesStyle = Super2d3dGraphLibrary.STYLECAPTION.VALUES
        Me.testgraph2.Visible = False
        Me.testgraph2.WallsBackColorPrincipal = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph2.WallsBackColorSecondary = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph2.WallsBackStyle = Super2d3dGraphLibrary.STYLEWALLBACKGROUND.NONE
        Me.testgraph2.WallStyle = Super2d3dGraphLibrary.STYLEWALLS.WITH_BORDERS
        Me.testgraph2.XAxisAngle = 0.3141593!
        Me.testgraph2.XAxisColor = System.Drawing.Color.Black
        Me.testgraph2.XAxisDividersCount = CType(0, Long)
        Me.testgraph2.XAxisHeight = 1000
        Me.testgraph2.XAxisLabelsRotated = False
        Me.testgraph2.XAxisLabelsRotated90 = False
        Me.testgraph2.XAxisNumericFormat = "N"
        Me.testgraph2.XAxisScaleMaximum = 0!
        Me.testgraph2.XAxisScaleMaximumDateTime = New Date(CType(0, Long))
        Me.testgraph2.XAxisScaleMinimum = 0!
        Me.testgraph2.XAxisScaleMinimumDateTime = New Date(CType(0, Long))
        Me.testgraph2.XAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.MANUAL
        Me.testgraph2.XAxisTickLength = 5
        Me.testgraph2.XAxisTitle = ""
        Me.testgraph2.XAxisTitleFont = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph2.XAxisValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph2.YAxisAngle = 0.6283185!
        Me.testgraph2.YAxisColor = System.Drawing.Color.Black
        Me.testgraph2.YAxisDividersCount = CType(10, Long)
        Me.testgraph2.YAxisIndicators = Nothing
        Me.testgraph2.YAxisLabelsRotated = False
        Me.testgraph2.YAxisLeftWidth = 0
        Me.testgraph2.YAxisLocation = Super2d3dGraphLibrary.STYLEYAXISLOCATION.AXIS_PASSING_THROUGH_ZERO
        Me.testgraph2.YAxisNumericFormat = "N"
        Me.testgraph2.YAxisRightWidth = 0
        Me.testgraph2.YAxisScaleMaximum = 0!
        Me.testgraph2.YAxisScaleMinimum = 0!
        Me.testgraph2.YAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.MANUAL
        Me.testgraph2.YAxisShowDividers = False
        Me.testgraph2.YAxisTickLength = 5
        Me.testgraph2.YAxisTitle = ""
        Me.testgraph2.YAxisTitleFont = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph2.YAxisValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph2.ZAxisAngle = 0.0!
        Me.testgraph2.ZAxisColor = System.Drawing.Color.Black
        Me.testgraph2.ZAxisDividersCount = CType(0, Long)
        Me.testgraph2.ZAxisLabelsRotated = False
        Me.testgraph2.ZAxisNumericFormat = "N"
        Me.testgraph2.ZAxisScaleMaximum = 0!
        Me.testgraph2.ZAxisScaleMinimum = 0!
        Me.testgraph2.ZAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.MANUAL
        Me.testgraph2.ZAxisShowDividers = False
        Me.testgraph2.ZAxisTickLength = 5
        Me.testgraph2.ZAxisTitle = ""
        Me.testgraph2.ZAxisTitleFont = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph2.ZAxisValuesFont = New System.Drawing.Font("Arial", 11.0!)
        Me.testgraph2.ZoomEnabled = False
        Me.testgraph2.ZoomFactor = 1.0!
        Me.testgraph2.ZoomInterval = 0.1!
        Me.testgraph2.ZoomMode = Super2d3dGraphLibrary.ZOOM_MODE.ICONS
        Me.testgraph2.ZoomOffsetX = 0!
        Me.testgraph2.ZoomOffsetY = 0!
        '
        'testgraph
        '
        Me.testgraph.AutoRefresh = False
        Me.testgraph.BackStyle = Super2d3dGraphLibrary.STYLEBACKGROUND.NONE
        Me.testgraph.BorderColor = System.Drawing.Color.White
        Me.testgraph.BubbleMaxRadius = 100
        Me.testgraph.BuiltinDialogAllowed = False
        Me.testgraph.BuiltinDialogLanguage = Super2d3dGraphLibrary.LANGUAGE.hu
        Me.testgraph.Calculation = Super2d3dGraphLibrary.CALCULATION.Average
        Me.testgraph.CastShadows = True
        Me.testgraph.ChartInnerRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.testgraph.CompositeMode = False
        Me.testgraph.DataSource = Nothing
        Me.testgraph.DataSourceMode = Super2d3dGraphLibrary.DATASOURCE_SCHEME.VERTICAL_HEADERS_LEFT_ALIGNED
        Me.testgraph.DataTableAdditionalRowTitle = Nothing
        Me.testgraph.DataTableAdditionalRowValues = Nothing
        Me.testgraph.DataTableBackColor = System.Drawing.Color.White
        Me.testgraph.DataTableColor = System.Drawing.Color.Black
        Me.testgraph.DataTableFont = New System.Drawing.Font("Verdana", 11.0!)
        Me.testgraph.DataTableLastIndex = CType(0, Long)
        Me.testgraph.DataTableStartIndex = CType(0, Long)
        Me.testgraph.DataTableText = "Data Table"
        Me.testgraph.Depth = 30
        Me.testgraph.FrontLayerColor = System.Drawing.Color.White
        Me.testgraph.GanttSetToday = New Date(2010, 12, 13, 15, 24, 25, 398)
        Me.testgraph.GanttSetTodayLabel = "Today"
        Me.testgraph.GaugeBackStyle = Nothing
        Me.testgraph.GaugeBigTickStyle = Nothing
        Me.testgraph.GaugeBorderStyle = Nothing
        Me.testgraph.GaugeCentralCircleBackStyle = Nothing
        Me.testgraph.GaugeCentralCircleBorderStyle = Nothing
        Me.testgraph.GaugeCentralCircleRadius = Nothing
        Me.testgraph.GaugeMarginFactor = 0.1!
        Me.testgraph.GaugeNeedleStyle = Nothing
        Me.testgraph.GaugeRangeColors = Nothing
        Me.testgraph.GaugesDividersCount = Nothing
        Me.testgraph.GaugeSmallTickStyle = Nothing
        Me.testgraph.GaugesNumericFormat = Nothing
        Me.testgraph.GaugesScaleMaximum = Nothing
        Me.testgraph.GaugesScaleMinimum = Nothing
        Me.testgraph.GaugesScaleMode = Nothing
        Me.testgraph.GaugeTitles = Nothing
        Me.testgraph.GaugeTitlesFont = New System.Drawing.Font("Verdana", 10.0!)
        Me.testgraph.GridBackgroundImage = Nothing
        Me.testgraph.GridBackgroundImageTransparency = 0
        Me.testgraph.HoleSize = 40
        Me.testgraph.HotSpotBackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.testgraph.HotSpotColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.testgraph.HotSpotDateTimeFormat = "d"
        Me.testgraph.HotSpotNumericFormat = "N"
        Me.testgraph.HotSpotOutlineEnabled = True
        Me.testgraph.HotSpotsEnabled = True
        Me.testgraph.HotSpotsHitTestPrecision = 10
        Me.testgraph.HotSpotShowCross = False
        Me.testgraph.HotSpotTooltips = Nothing
        Me.testgraph.Image = CType(resources.GetObject("testgraph.Image"), System.Drawing.Bitmap)
        Me.testgraph.ItemColors = Nothing
        Me.testgraph.ItemsHighlight = Nothing
        Me.testgraph.ItemsLegend = Nothing
        Me.testgraph.LegendAlignment = Super2d3dGraphLibrary.STYLEALIGNMENT.east
        Me.testgraph.LegendBackColor = System.Drawing.Color.White
        Me.testgraph.LegendColor = System.Drawing.Color.Black
        Me.testgraph.LegendFont = New System.Drawing.Font("Verdana", 12.0!)
        Me.testgraph.LegendText = "Legend"
        Me.testgraph.LicenseeIdentifier = ""
        Me.testgraph.Location = New System.Drawing.Point(534, 12)
        Me.testgraph.MarginBottom = 20
        Me.testgraph.MarginLeft = 5
        Me.testgraph.MarginRight = 5
        Me.testgraph.MarginTop = 0
        Me.testgraph.MarkHighest = False
        Me.testgraph.MarkLowest = False
        Me.testgraph.Name = "testgraph"
        Me.testgraph.PointSize = 4
        Me.testgraph.PointStyle = Super2d3dGraphLibrary.STYLEPOINT.ptCube
        Me.testgraph.Quality = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        Me.testgraph.Resolution = 72
        Me.testgraph.Series = Nothing
        Me.testgraph.SeriesBorderStyle = Nothing
        Me.testgraph.SeriesColor = Nothing
        Me.testgraph.SeriesFillStyle = Nothing
        Me.testgraph.SeriesGap = 0.25!
        Me.testgraph.SeriesLegend = Nothing
        Me.testgraph.SeriesLineStyle = Nothing
        Me.testgraph.SeriesPictures = Nothing
        Me.testgraph.SeriesPointSize = Nothing
        Me.testgraph.SeriesPointStyle = Nothing
        Me.testgraph.ShadowColored = False
        Me.testgraph.ShadowOffset = 5
        Me.testgraph.ShadowSmooth = True
        Me.testgraph.ShowDataTable = False
        Me.testgraph.ShowDividersX = False
        Me.testgraph.ShowDividersZ = True
        Me.testgraph.ShowFrontLayer = False
        Me.testgraph.ShowItemsLegend = False
        Me.testgraph.ShowLegend = False
        Me.testgraph.ShowLegendInDataTable = False
        Me.testgraph.ShowPoints = False
        Me.testgraph.ShowSolidColors = False
        Me.testgraph.ShowSurface = False
        Me.testgraph.ShowValues = False
        Me.testgraph.ShowValuesMax = 1.7976931348623157E+308
        Me.testgraph.ShowValuesMin = -1.7976931348623157E+308
        Me.testgraph.ShowXAxis = True
        Me.testgraph.ShowYAxis = True
        Me.testgraph.ShowZAxis = True
        Me.testgraph.Size = New System.Drawing.Size(90, 40)
        Me.testgraph.SlantX = 30.0!
        Me.testgraph.SlantY = 30.0!
        Me.testgraph.Style = Super2d3dGraphLibrary.STYLE2D3D.GRAPH
        Me.testgraph.SurfaceBrushMaxBrightness = 100
        Me.testgraph.SurfaceBrushMinBrightness = 0
        Me.testgraph.SurfaceGradientHueEnd = Nothing
        Me.testgraph.SurfaceGradientHueStart = Nothing
        Me.testgraph.SurfaceGradientType = Super2d3dGraphLibrary.SURFACE_GRADIENT_TYPE.NONE
        Me.testgraph.SurfaceWireOnly = False
        Me.testgraph.TabIndex = 19
        Me.testgraph.Thickness = 0.85!
        Me.testgraph.Title = "Title"
        Me.testgraph.TitleColor = System.Drawing.Color.Black
        Me.testgraph.TitleFont = New System.Drawing.Font("Verdana", 14.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.ValuesAlignment = System.Drawing.StringAlignment.[Far]
        Me.testgraph.ValuesBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.testgraph.ValuesCaptions = New String() {""}
        Me.testgraph.ValuesColor = System.Drawing.Color.Black
        Me.testgraph.ValuesFont = New System.Drawing.Font("Verdana", 11.0!)
        Me.testgraph.ValuesFormat = "N"
        Me.testgraph.ValuesLocationStyle = Super2d3dGraphLibrary.STYLECAPTIONLOCATION.CENTER_WITH_LINE
        Me.testgraph.ValuesStyle = Super2d3dGraphLibrary.STYLECAPTION.VALUES
        Me.testgraph.Visible = False
        Me.testgraph.WallsBackColorPrincipal = System.Drawing.Color.White
        Me.testgraph.WallsBackColorSecondary = System.Drawing.Color.White
        Me.testgraph.WallsBackStyle = Super2d3dGraphLibrary.STYLEWALLBACKGROUND.VERTICAL_GRADIENT
        Me.testgraph.WallStyle = Super2d3dGraphLibrary.STYLEWALLS.WITH_BORDERS
        Me.testgraph.XAxisAngle = 0.3141593!
        Me.testgraph.XAxisColor = System.Drawing.Color.Black
        Me.testgraph.XAxisDividersCount = CType(0, Long)
        Me.testgraph.XAxisHeight = 1000
        Me.testgraph.XAxisLabelsRotated = False
        Me.testgraph.XAxisLabelsRotated90 = False
        Me.testgraph.XAxisNumericFormat = "N"
        Me.testgraph.XAxisScaleMaximum = 0!
        Me.testgraph.XAxisScaleMaximumDateTime = New Date(CType(0, Long))
        Me.testgraph.XAxisScaleMinimum = 0!
        Me.testgraph.XAxisScaleMinimumDateTime = New Date(CType(0, Long))
        Me.testgraph.XAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.АUTO
        Me.testgraph.XAxisTickLength = 5
        Me.testgraph.XAxisTitle = ""
        Me.testgraph.XAxisTitleFont = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.XAxisValuesFont = New System.Drawing.Font("Verdana", 11.0!)
        Me.testgraph.YAxisAngle = 0.6283185!
        Me.testgraph.YAxisColor = System.Drawing.Color.Black
        Me.testgraph.YAxisDividersCount = CType(10, Long)
        Me.testgraph.YAxisIndicators = Nothing
        Me.testgraph.YAxisLabelsRotated = False
        Me.testgraph.YAxisLeftWidth = 0
        Me.testgraph.YAxisLocation = Super2d3dGraphLibrary.STYLEYAXISLOCATION.AXIS_PASSING_THROUGH_ZERO
        Me.testgraph.YAxisNumericFormat = "N"
        Me.testgraph.YAxisRightWidth = 0
        Me.testgraph.YAxisScaleMaximum = 0!
        Me.testgraph.YAxisScaleMinimum = 0!
        Me.testgraph.YAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.АUTO
        Me.testgraph.YAxisShowDividers = True
        Me.testgraph.YAxisTickLength = 5
        Me.testgraph.YAxisTitle = ""
        Me.testgraph.YAxisTitleFont = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.YAxisValuesFont = New System.Drawing.Font("Verdana", 11.0!)
        Me.testgraph.ZAxisAngle = 0.0!
        Me.testgraph.ZAxisColor = System.Drawing.Color.Black
        Me.testgraph.ZAxisDividersCount = CType(0, Long)
        Me.testgraph.ZAxisLabelsRotated = False
        Me.testgraph.ZAxisNumericFormat = "N"
        Me.testgraph.ZAxisScaleMaximum = 0!
        Me.testgraph.ZAxisScaleMinimum = 0!
        Me.testgraph.ZAxisScaleMode = Super2d3dGraphLibrary.SCALEMODE.АUTO
        Me.testgraph.ZAxisShowDividers = True
        Me.testgraph.ZAxisTickLength = 5
        Me.testgraph.ZAxisTitle = ""
        Me.testgraph.ZAxisTitleFont = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold)
        Me.testgraph.ZAxisValuesFont = New System.Drawing.Font("Verdana", 11.0!)
        Me.testgraph.ZoomEnabled = False
        Me.testgraph.ZoomFactor = 1.0!
        Me.testgraph.ZoomInterval = 0.1!
        Me.testgraph.ZoomMode = Super2d3dGraphLibrary.ZOOM_MODE.ICONS
        Me.testgraph.ZoomOffsetX = 0!
        Me.testgraph.ZoomOffsetY = 0!
        '
        'filter_gas
        '
        Me.filter_gas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filter_gas.FormattingEnabled = True
        Me.filter_gas.Location = New System.Drawing.Point(64, 19)
        Me.filter_gas.Name = "filter_gas"
        Me.filter_gas.Size = New System.Drawing.Size(175, 21)
        Me.filter_gas.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 22)
        Me.Label10.MinimumSize = New System.Drawing.Size(47, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Gas:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Controls.Add(Me.comments)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(655, 166)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Comments"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'comments
        '
        Me.comments.Location = New System.Drawing.Point(6, 6)
        Me.comments.Multiline = True
        Me.comments.Name = "comments"
        Me.comments.Size = New System.Drawing.Size(641, 152)
        Me.comments.TabIndex = 0
        '
        'readtimer
        '
        Me.readtimer.Enabled = True
        Me.readtimer.Interval = 1000
        '
        'front
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(699, 526)
        Me.ControlBox = False
        Me.Controls.Add(Me.testgraph)
        Me.Controls.Add(Me.testgraph2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Location = New System.Drawing.Point(79, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "front"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "front"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.custlist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.readings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents custlist As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents filter_surname As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents filter_patientno As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents testgraph2 As Super2d3dGraphLibrary.Super2d3dGraph
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents addr5 As System.Windows.Forms.TextBox
    Friend WithEvents addr4 As System.Windows.Forms.TextBox
    Friend WithEvents addr2 As System.Windows.Forms.TextBox
    Friend WithEvents postcode As System.Windows.Forms.TextBox
    Friend WithEvents addr3 As System.Windows.Forms.TextBox
    Friend WithEvents addr1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents title As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents patientno As System.Windows.Forms.TextBox
    Friend WithEvents firstname As System.Windows.Forms.TextBox
    Friend WithEvents surname As System.Windows.Forms.TextBox
    Friend WithEvents label66 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dob As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents sex As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents readings As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents unit As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents readtime As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents readdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents reading As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents gasid As System.Windows.Forms.ComboBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents testgraph As Super2d3dGraphLibrary.Super2d3dGraph
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents filter_gas As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents comments As System.Windows.Forms.TextBox
    Friend WithEvents readtimer As System.Windows.Forms.Timer
End Class
