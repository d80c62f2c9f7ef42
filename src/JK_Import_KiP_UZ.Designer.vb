<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JK_Import_KiP_UZ
    Inherits JK_Bibliotekax_4.Form_Pusta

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JK_Import_KiP_UZ))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button_Zapisz = New System.Windows.Forms.Button()
        Me.Label_Ostatnio = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox_Lista = New System.Windows.Forms.CheckBox()
        Me.Button_WczytajArkusz = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_Arkusz = New System.Windows.Forms.ComboBox()
        Me.Button_Plik = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RB_PESEL = New System.Windows.Forms.RadioButton()
        Me.RB_Imie = New System.Windows.Forms.RadioButton()
        Me.RB_Nazwisko = New System.Windows.Forms.RadioButton()
        Me.RB_Akronim = New System.Windows.Forms.RadioButton()
        Me.CheckBox_Wynagrodzenie = New System.Windows.Forms.CheckBox()
        Me.CheckBox_CzasPracy = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox_Bazy_Wielofirmowosc = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Miesiac = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Rok = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.Location = New System.Drawing.Point(22, 22)
        '
        'Button_Zapisz
        '
        Me.Button_Zapisz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Zapisz.BackgroundImage = CType(resources.GetObject("Button_Zapisz.BackgroundImage"), System.Drawing.Image)
        Me.Button_Zapisz.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Zapisz.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Zapisz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Zapisz.Image = CType(resources.GetObject("Button_Zapisz.Image"), System.Drawing.Image)
        Me.Button_Zapisz.Location = New System.Drawing.Point(697, 552)
        Me.Button_Zapisz.Name = "Button_Zapisz"
        Me.Button_Zapisz.Size = New System.Drawing.Size(131, 42)
        Me.Button_Zapisz.TabIndex = 83
        Me.Button_Zapisz.Text = "Rozpocznij import"
        Me.Button_Zapisz.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Zapisz.UseVisualStyleBackColor = True
        '
        'Label_Ostatnio
        '
        Me.Label_Ostatnio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Ostatnio.BackColor = System.Drawing.Color.Transparent
        Me.Label_Ostatnio.Location = New System.Drawing.Point(9, 555)
        Me.Label_Ostatnio.Name = "Label_Ostatnio"
        Me.Label_Ostatnio.Size = New System.Drawing.Size(674, 37)
        Me.Label_Ostatnio.TabIndex = 93
        Me.Label_Ostatnio.Text = "brak błędów"
        Me.Label_Ostatnio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Ostatnio.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AccessibleName = ""
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView1.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowTemplate.Height = 18
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(809, 226)
        Me.DataGridView1.TabIndex = 87
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 308)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(819, 238)
        Me.TableLayoutPanel1.TabIndex = 95
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(5, 7)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 6, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(809, 226)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(20, 276)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 13)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Wynik importu danych"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(9, 82)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(817, 207)
        Me.TableLayoutPanel2.TabIndex = 97
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ComboBox_Rok)
        Me.Panel2.Controls.Add(Me.ComboBox_Miesiac)
        Me.Panel2.Controls.Add(Me.CheckBox_Lista)
        Me.Panel2.Controls.Add(Me.Button_WczytajArkusz)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.ComboBox_Arkusz)
        Me.Panel2.Controls.Add(Me.Button_Plik)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.CheckBox_Wynagrodzenie)
        Me.Panel2.Controls.Add(Me.CheckBox_CzasPracy)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 7)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 6, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(807, 195)
        Me.Panel2.TabIndex = 0
        '
        'CheckBox_Lista
        '
        Me.CheckBox_Lista.AutoSize = True
        Me.CheckBox_Lista.Location = New System.Drawing.Point(544, 24)
        Me.CheckBox_Lista.Name = "CheckBox_Lista"
        Me.CheckBox_Lista.Size = New System.Drawing.Size(73, 17)
        Me.CheckBox_Lista.TabIndex = 114
        Me.CheckBox_Lista.Text = "Lista płac"
        Me.CheckBox_Lista.UseVisualStyleBackColor = True
        '
        'Button_WczytajArkusz
        '
        Me.Button_WczytajArkusz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_WczytajArkusz.BackgroundImage = CType(resources.GetObject("Button_WczytajArkusz.BackgroundImage"), System.Drawing.Image)
        Me.Button_WczytajArkusz.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_WczytajArkusz.Enabled = False
        Me.Button_WczytajArkusz.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_WczytajArkusz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_WczytajArkusz.Image = CType(resources.GetObject("Button_WczytajArkusz.Image"), System.Drawing.Image)
        Me.Button_WczytajArkusz.Location = New System.Drawing.Point(582, 151)
        Me.Button_WczytajArkusz.Name = "Button_WczytajArkusz"
        Me.Button_WczytajArkusz.Size = New System.Drawing.Size(146, 42)
        Me.Button_WczytajArkusz.TabIndex = 113
        Me.Button_WczytajArkusz.Text = "Wczytaj dane"
        Me.Button_WczytajArkusz.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_WczytajArkusz.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(62, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 112
        Me.Label6.Text = "Nazwa arkusza:"
        '
        'ComboBox_Arkusz
        '
        Me.ComboBox_Arkusz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_Arkusz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Arkusz.Enabled = False
        Me.ComboBox_Arkusz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Arkusz.FormattingEnabled = True
        Me.ComboBox_Arkusz.Location = New System.Drawing.Point(153, 160)
        Me.ComboBox_Arkusz.Name = "ComboBox_Arkusz"
        Me.ComboBox_Arkusz.Size = New System.Drawing.Size(410, 21)
        Me.ComboBox_Arkusz.TabIndex = 111
        '
        'Button_Plik
        '
        Me.Button_Plik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Plik.BackgroundImage = CType(resources.GetObject("Button_Plik.BackgroundImage"), System.Drawing.Image)
        Me.Button_Plik.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Plik.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_Plik.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Plik.Image = CType(resources.GetObject("Button_Plik.Image"), System.Drawing.Image)
        Me.Button_Plik.Location = New System.Drawing.Point(582, 108)
        Me.Button_Plik.Name = "Button_Plik"
        Me.Button_Plik.Size = New System.Drawing.Size(146, 42)
        Me.Button_Plik.TabIndex = 108
        Me.Button_Plik.Text = "Wskaż plik"
        Me.Button_Plik.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Plik.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(153, 117)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(410, 20)
        Me.TextBox1.TabIndex = 109
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Plik do importu : "
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.RB_PESEL)
        Me.GroupBox6.Controls.Add(Me.RB_Imie)
        Me.GroupBox6.Controls.Add(Me.RB_Nazwisko)
        Me.GroupBox6.Controls.Add(Me.RB_Akronim)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox6.Location = New System.Drawing.Point(9, 60)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(792, 42)
        Me.GroupBox6.TabIndex = 107
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Identyfikacja na podstawie:"
        '
        'RB_PESEL
        '
        Me.RB_PESEL.AutoSize = True
        Me.RB_PESEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB_PESEL.Location = New System.Drawing.Point(396, 19)
        Me.RB_PESEL.Name = "RB_PESEL"
        Me.RB_PESEL.Size = New System.Drawing.Size(58, 17)
        Me.RB_PESEL.TabIndex = 3
        Me.RB_PESEL.Text = "pesel-u"
        Me.RB_PESEL.UseVisualStyleBackColor = True
        '
        'RB_Imie
        '
        Me.RB_Imie.AutoSize = True
        Me.RB_Imie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB_Imie.Location = New System.Drawing.Point(222, 19)
        Me.RB_Imie.Name = "RB_Imie"
        Me.RB_Imie.Size = New System.Drawing.Size(108, 17)
        Me.RB_Imie.TabIndex = 2
        Me.RB_Imie.Text = "imienia i nazwiska"
        Me.RB_Imie.UseVisualStyleBackColor = True
        '
        'RB_Nazwisko
        '
        Me.RB_Nazwisko.AutoSize = True
        Me.RB_Nazwisko.Checked = True
        Me.RB_Nazwisko.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB_Nazwisko.Location = New System.Drawing.Point(56, 19)
        Me.RB_Nazwisko.Name = "RB_Nazwisko"
        Me.RB_Nazwisko.Size = New System.Drawing.Size(108, 17)
        Me.RB_Nazwisko.TabIndex = 0
        Me.RB_Nazwisko.TabStop = True
        Me.RB_Nazwisko.Text = "nazwiska i imienia"
        Me.RB_Nazwisko.UseVisualStyleBackColor = True
        '
        'RB_Akronim
        '
        Me.RB_Akronim.AutoSize = True
        Me.RB_Akronim.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RB_Akronim.Location = New System.Drawing.Point(509, 19)
        Me.RB_Akronim.Name = "RB_Akronim"
        Me.RB_Akronim.Size = New System.Drawing.Size(67, 17)
        Me.RB_Akronim.TabIndex = 1
        Me.RB_Akronim.Text = "akronimu"
        Me.RB_Akronim.UseVisualStyleBackColor = True
        '
        'CheckBox_Wynagrodzenie
        '
        Me.CheckBox_Wynagrodzenie.AutoSize = True
        Me.CheckBox_Wynagrodzenie.Location = New System.Drawing.Point(396, 24)
        Me.CheckBox_Wynagrodzenie.Name = "CheckBox_Wynagrodzenie"
        Me.CheckBox_Wynagrodzenie.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox_Wynagrodzenie.TabIndex = 106
        Me.CheckBox_Wynagrodzenie.Text = "Wynagrodzenie"
        Me.CheckBox_Wynagrodzenie.UseVisualStyleBackColor = True
        '
        'CheckBox_CzasPracy
        '
        Me.CheckBox_CzasPracy.AutoSize = True
        Me.CheckBox_CzasPracy.Location = New System.Drawing.Point(276, 24)
        Me.CheckBox_CzasPracy.Name = "CheckBox_CzasPracy"
        Me.CheckBox_CzasPracy.Size = New System.Drawing.Size(78, 17)
        Me.CheckBox_CzasPracy.TabIndex = 105
        Me.CheckBox_CzasPracy.Text = "Czas pracy"
        Me.CheckBox_CzasPracy.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Location = New System.Drawing.Point(20, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 13)
        Me.Label3.TabIndex = 98
        Me.Label3.Text = "Wskaż co będzie importowane"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.ComboBox_Bazy_Wielofirmowosc)
        Me.Panel3.Location = New System.Drawing.Point(9, 36)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(819, 34)
        Me.Panel3.TabIndex = 99
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(19, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 13)
        Me.Label5.TabIndex = 99
        Me.Label5.Text = "Importuj do firmy"
        '
        'ComboBox_Bazy_Wielofirmowosc
        '
        Me.ComboBox_Bazy_Wielofirmowosc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_Bazy_Wielofirmowosc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Bazy_Wielofirmowosc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Bazy_Wielofirmowosc.FormattingEnabled = True
        Me.ComboBox_Bazy_Wielofirmowosc.Location = New System.Drawing.Point(108, 7)
        Me.ComboBox_Bazy_Wielofirmowosc.MinimumSize = New System.Drawing.Size(299, 0)
        Me.ComboBox_Bazy_Wielofirmowosc.Name = "ComboBox_Bazy_Wielofirmowosc"
        Me.ComboBox_Bazy_Wielofirmowosc.Size = New System.Drawing.Size(698, 21)
        Me.ComboBox_Bazy_Wielofirmowosc.TabIndex = 100
        '
        'ComboBox_Miesiac
        '
        Me.ComboBox_Miesiac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Miesiac.FormattingEnabled = True
        Me.ComboBox_Miesiac.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.ComboBox_Miesiac.Location = New System.Drawing.Point(71, 20)
        Me.ComboBox_Miesiac.Name = "ComboBox_Miesiac"
        Me.ComboBox_Miesiac.Size = New System.Drawing.Size(53, 21)
        Me.ComboBox_Miesiac.TabIndex = 115
        '
        'ComboBox_Rok
        '
        Me.ComboBox_Rok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Rok.FormattingEnabled = True
        Me.ComboBox_Rok.Items.AddRange(New Object() {"2023", "2024", "2025", "2026", "2027", "2028", "2029", "2030"})
        Me.ComboBox_Rok.Location = New System.Drawing.Point(126, 20)
        Me.ComboBox_Rok.Name = "ComboBox_Rok"
        Me.ComboBox_Rok.Size = New System.Drawing.Size(78, 21)
        Me.ComboBox_Rok.TabIndex = 116
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(14, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 117
        Me.Label4.Text = "Za okres:"
        '
        'JK_Import_KiP_UZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(840, 635)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label_Ostatnio)
        Me.Controls.Add(Me.Button_Zapisz)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(854, 649)
        Me.Name = "JK_Import_KiP_UZ"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Import KiP UZ"
        Me.Controls.SetChildIndex(Me.Button_Zapisz, 0)
        Me.Controls.SetChildIndex(Me.Label_Ostatnio, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Panel3, 0)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Button_Zapisz As System.Windows.Forms.Button
    Friend WithEvents Label_Ostatnio As System.Windows.Forms.Label
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents ComboBox_Bazy_Wielofirmowosc As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_Wynagrodzenie As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_CzasPracy As System.Windows.Forms.CheckBox
    Friend WithEvents Button_WczytajArkusz As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Arkusz As System.Windows.Forms.ComboBox
    Friend WithEvents Button_Plik As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_PESEL As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Imie As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Nazwisko As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Akronim As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox_Lista As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_Rok As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox_Miesiac As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
