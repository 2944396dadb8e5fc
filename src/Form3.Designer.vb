<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox124 As System.Windows.Forms.TextBox
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox111 As System.Windows.Forms.TextBox
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents TextBox121 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox120 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox119 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox118 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox117 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox116 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox115 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox114 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox113 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox112 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox107 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox106 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox105 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox104 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox103 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox102 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox101 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox100 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox99 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox98 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox97 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox96 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1A As System.Windows.Forms.ListBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label230 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label231 As System.Windows.Forms.Label
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Label232 As System.Windows.Forms.Label
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label234 As System.Windows.Forms.Label
    Friend WithEvents Label235 As System.Windows.Forms.Label
    Friend WithEvents Label233 As System.Windows.Forms.Label
    Friend WithEvents Label236 As System.Windows.Forms.Label
    Friend WithEvents Label237 As System.Windows.Forms.Label
    Friend WithEvents Label238 As System.Windows.Forms.Label
    Friend WithEvents Label239 As System.Windows.Forms.Label
    Friend WithEvents Label240 As System.Windows.Forms.Label
    Friend WithEvents Label241 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button86 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox51 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox74 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox75 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox76 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox77 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox122 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox123 As System.Windows.Forms.TextBox
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox25 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox29 As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox7 As System.Windows.Forms.ListBox
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label242 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label243 As System.Windows.Forms.Label
    Friend WithEvents Label244 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label245 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label246 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label247 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label248 As System.Windows.Forms.Label
    Friend WithEvents Label249 As System.Windows.Forms.Label
    Friend WithEvents Label250 As System.Windows.Forms.Label
    Friend WithEvents Label251 As System.Windows.Forms.Label
    Friend WithEvents Label252 As System.Windows.Forms.Label
    Friend WithEvents Label253 As System.Windows.Forms.Label
    Friend WithEvents Label254 As System.Windows.Forms.Label
    Friend WithEvents Label255 As System.Windows.Forms.Label
    Friend WithEvents Label256 As System.Windows.Forms.Label
    Friend WithEvents Label257 As System.Windows.Forms.Label
    Friend WithEvents Label258 As System.Windows.Forms.Label
    Friend WithEvents Label259 As System.Windows.Forms.Label
    Friend WithEvents Label260 As System.Windows.Forms.Label
    Friend WithEvents Label261 As System.Windows.Forms.Label
    Friend WithEvents Label262 As System.Windows.Forms.Label
    Friend WithEvents Label263 As System.Windows.Forms.Label
    Friend WithEvents Label264 As System.Windows.Forms.Label
    Friend WithEvents Label265 As System.Windows.Forms.Label
    Friend WithEvents Label266 As System.Windows.Forms.Label
    Friend WithEvents Label267 As System.Windows.Forms.Label
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label268 As System.Windows.Forms.Label
    Friend WithEvents Label269 As System.Windows.Forms.Label
    Friend WithEvents Label270 As System.Windows.Forms.Label
    Friend WithEvents Label271 As System.Windows.Forms.Label
    Friend WithEvents Button78 As System.Windows.Forms.Button
    Friend WithEvents Button77 As System.Windows.Forms.Button
    Friend WithEvents Label272 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Label273 As System.Windows.Forms.Label
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label274 As System.Windows.Forms.Label
    Friend WithEvents Label275 As System.Windows.Forms.Label
    Friend WithEvents Label276 As System.Windows.Forms.Label
    Friend WithEvents Label277 As System.Windows.Forms.Label
    Friend WithEvents Label278 As System.Windows.Forms.Label
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage22 As System.Windows.Forms.TabPage
    Friend WithEvents Label279 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents Label280 As System.Windows.Forms.Label
    Friend WithEvents Label281 As System.Windows.Forms.Label
    Friend WithEvents Label282 As System.Windows.Forms.Label
    Friend WithEvents Label283 As System.Windows.Forms.Label
    Friend WithEvents TextBox82 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox78 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox79 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox83 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox84 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox85 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox86 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox87 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox88 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox89 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox90 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox91 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox92 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox93 As System.Windows.Forms.TextBox
    Friend WithEvents Label284 As System.Windows.Forms.Label
    Friend WithEvents TextBox80 As System.Windows.Forms.TextBox
    Friend WithEvents Label285 As System.Windows.Forms.Label
    Friend WithEvents TextBox81 As System.Windows.Forms.TextBox
    Friend WithEvents Label286 As System.Windows.Forms.Label
    Friend WithEvents Label287 As System.Windows.Forms.Label
    Friend WithEvents Label288 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents Timer8 As System.Windows.Forms.Timer
    Friend WithEvents Timer9 As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.ListBox1A = New System.Windows.Forms.ListBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label230 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label231 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button122 = New System.Windows.Forms.Button()
        Me.Button123 = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label232 = New System.Windows.Forms.Label()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label234 = New System.Windows.Forms.Label()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Label235 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label233 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button108 = New System.Windows.Forms.Button()
        Me.Label236 = New System.Windows.Forms.Label()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label237 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label238 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label239 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label240 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label241 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button86 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        Me.TextBox77 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox122 = New System.Windows.Forms.TextBox()
        Me.TextBox123 = New System.Windows.Forms.TextBox()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox25 = New System.Windows.Forms.ComboBox()
        Me.ComboBox29 = New System.Windows.Forms.ComboBox()
        Me.ListBox7 = New System.Windows.Forms.ListBox()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label242 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label243 = New System.Windows.Forms.Label()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Label244 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label245 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label246 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label247 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label248 = New System.Windows.Forms.Label()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.Label249 = New System.Windows.Forms.Label()
        Me.ComboBox30 = New System.Windows.Forms.ComboBox()
        Me.Label250 = New System.Windows.Forms.Label()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Label251 = New System.Windows.Forms.Label()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.Label252 = New System.Windows.Forms.Label()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.Label255 = New System.Windows.Forms.Label()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.Label256 = New System.Windows.Forms.Label()
        Me.ComboBox31 = New System.Windows.Forms.ComboBox()
        Me.Label257 = New System.Windows.Forms.Label()
        Me.ComboBox32 = New System.Windows.Forms.ComboBox()
        Me.Label258 = New System.Windows.Forms.Label()
        Me.ComboBox33 = New System.Windows.Forms.ComboBox()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.ComboBox34 = New System.Windows.Forms.ComboBox()
        Me.Label260 = New System.Windows.Forms.Label()
        Me.ComboBox35 = New System.Windows.Forms.ComboBox()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.ComboBox36 = New System.Windows.Forms.ComboBox()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.ComboBox37 = New System.Windows.Forms.ComboBox()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.ComboBox38 = New System.Windows.Forms.ComboBox()
        Me.Label229 = New System.Windows.Forms.Label()
        Me.ComboBox40 = New System.Windows.Forms.ComboBox()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Label265 = New System.Windows.Forms.Label()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.Label267 = New System.Windows.Forms.Label()
        Me.ListBox5 = New System.Windows.Forms.ListBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.Button87 = New System.Windows.Forms.Button()
        Me.Button109 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Editor1 = New LiveSwitch.TextControl.Editor()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label268 = New System.Windows.Forms.Label()
        Me.ComboBox26 = New System.Windows.Forms.ComboBox()
        Me.Label269 = New System.Windows.Forms.Label()
        Me.ComboBox27 = New System.Windows.Forms.ComboBox()
        Me.Label270 = New System.Windows.Forms.Label()
        Me.ComboBox28 = New System.Windows.Forms.ComboBox()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.ComboBox39 = New System.Windows.Forms.ComboBox()
        Me.Button104 = New System.Windows.Forms.Button()
        Me.Button105 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button78 = New System.Windows.Forms.Button()
        Me.Button79 = New System.Windows.Forms.Button()
        Me.Button82 = New System.Windows.Forms.Button()
        Me.Button81 = New System.Windows.Forms.Button()
        Me.Button80 = New System.Windows.Forms.Button()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.Button114 = New System.Windows.Forms.Button()
        Me.Button110 = New System.Windows.Forms.Button()
        Me.Button115 = New System.Windows.Forms.Button()
        Me.Button83 = New System.Windows.Forms.Button()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label221 = New System.Windows.Forms.Label()
        Me.Label222 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Label272 = New System.Windows.Forms.Label()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.Button111 = New System.Windows.Forms.Button()
        Me.Button112 = New System.Windows.Forms.Button()
        Me.Button113 = New System.Windows.Forms.Button()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GanttChart1 = New GanttChart.GanttChart()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Column22 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.Label273 = New System.Windows.Forms.Label()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.ListBox6 = New System.Windows.Forms.ListBox()
        Me.Label274 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label275 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label276 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox128 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Label277 = New System.Windows.Forms.Label()
        Me.TextBox108 = New System.Windows.Forms.TextBox()
        Me.Label278 = New System.Windows.Forms.Label()
        Me.TextBox109 = New System.Windows.Forms.TextBox()
        Me.TextBox110 = New System.Windows.Forms.TextBox()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage22 = New System.Windows.Forms.TabPage()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label279 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TabPage23 = New System.Windows.Forms.TabPage()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.TextBox129 = New System.Windows.Forms.TextBox()
        Me.Button116 = New System.Windows.Forms.Button()
        Me.Button117 = New System.Windows.Forms.Button()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button88 = New System.Windows.Forms.Button()
        Me.Button95 = New System.Windows.Forms.Button()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button89 = New System.Windows.Forms.Button()
        Me.Button96 = New System.Windows.Forms.Button()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Button90 = New System.Windows.Forms.Button()
        Me.Button97 = New System.Windows.Forms.Button()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Button91 = New System.Windows.Forms.Button()
        Me.Button98 = New System.Windows.Forms.Button()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Button92 = New System.Windows.Forms.Button()
        Me.Button99 = New System.Windows.Forms.Button()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Button93 = New System.Windows.Forms.Button()
        Me.Button100 = New System.Windows.Forms.Button()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.TextBox111 = New System.Windows.Forms.TextBox()
        Me.Button94 = New System.Windows.Forms.Button()
        Me.Button101 = New System.Windows.Forms.Button()
        Me.TabPage21 = New System.Windows.Forms.TabPage()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.TextBox124 = New System.Windows.Forms.TextBox()
        Me.Button106 = New System.Windows.Forms.Button()
        Me.Button107 = New System.Windows.Forms.Button()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.Label280 = New System.Windows.Forms.Label()
        Me.Label281 = New System.Windows.Forms.Label()
        Me.Label282 = New System.Windows.Forms.Label()
        Me.Label283 = New System.Windows.Forms.Label()
        Me.TextBox82 = New System.Windows.Forms.TextBox()
        Me.TextBox113 = New System.Windows.Forms.TextBox()
        Me.TextBox78 = New System.Windows.Forms.TextBox()
        Me.TextBox79 = New System.Windows.Forms.TextBox()
        Me.TextBox83 = New System.Windows.Forms.TextBox()
        Me.TextBox114 = New System.Windows.Forms.TextBox()
        Me.TextBox84 = New System.Windows.Forms.TextBox()
        Me.TextBox85 = New System.Windows.Forms.TextBox()
        Me.TextBox86 = New System.Windows.Forms.TextBox()
        Me.TextBox115 = New System.Windows.Forms.TextBox()
        Me.TextBox87 = New System.Windows.Forms.TextBox()
        Me.TextBox88 = New System.Windows.Forms.TextBox()
        Me.TextBox89 = New System.Windows.Forms.TextBox()
        Me.TextBox116 = New System.Windows.Forms.TextBox()
        Me.TextBox90 = New System.Windows.Forms.TextBox()
        Me.TextBox91 = New System.Windows.Forms.TextBox()
        Me.TextBox92 = New System.Windows.Forms.TextBox()
        Me.TextBox117 = New System.Windows.Forms.TextBox()
        Me.TextBox93 = New System.Windows.Forms.TextBox()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.TextBox95 = New System.Windows.Forms.TextBox()
        Me.TextBox118 = New System.Windows.Forms.TextBox()
        Me.TextBox96 = New System.Windows.Forms.TextBox()
        Me.TextBox97 = New System.Windows.Forms.TextBox()
        Me.TextBox98 = New System.Windows.Forms.TextBox()
        Me.TextBox119 = New System.Windows.Forms.TextBox()
        Me.TextBox99 = New System.Windows.Forms.TextBox()
        Me.TextBox100 = New System.Windows.Forms.TextBox()
        Me.TextBox101 = New System.Windows.Forms.TextBox()
        Me.TextBox120 = New System.Windows.Forms.TextBox()
        Me.TextBox102 = New System.Windows.Forms.TextBox()
        Me.TextBox103 = New System.Windows.Forms.TextBox()
        Me.TextBox104 = New System.Windows.Forms.TextBox()
        Me.TextBox121 = New System.Windows.Forms.TextBox()
        Me.TextBox105 = New System.Windows.Forms.TextBox()
        Me.TextBox106 = New System.Windows.Forms.TextBox()
        Me.Label284 = New System.Windows.Forms.Label()
        Me.TextBox80 = New System.Windows.Forms.TextBox()
        Me.Label285 = New System.Windows.Forms.Label()
        Me.TextBox81 = New System.Windows.Forms.TextBox()
        Me.Label286 = New System.Windows.Forms.Label()
        Me.TextBox107 = New System.Windows.Forms.TextBox()
        Me.Label287 = New System.Windows.Forms.Label()
        Me.TextBox112 = New System.Windows.Forms.TextBox()
        Me.Button102 = New System.Windows.Forms.Button()
        Me.Button103 = New System.Windows.Forms.Button()
        Me.TabPage24 = New System.Windows.Forms.TabPage()
        Me.Label227 = New System.Windows.Forms.Label()
        Me.TextBox130 = New System.Windows.Forms.TextBox()
        Me.Button118 = New System.Windows.Forms.Button()
        Me.Button119 = New System.Windows.Forms.Button()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me.Label228 = New System.Windows.Forms.Label()
        Me.TextBox131 = New System.Windows.Forms.TextBox()
        Me.Button120 = New System.Windows.Forms.Button()
        Me.Button121 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label288 = New System.Windows.Forms.Label()
        Me.TextBox125 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteSelectionAtCurrentLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer8 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer9 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer11 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer12 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer13 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer14 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer15 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer16 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer17 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.TabPage22.SuspendLayout()
        Me.TabPage23.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.TabPage24.SuspendLayout()
        Me.TabPage25.SuspendLayout()
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 56)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label218)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ListBox1A)
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(908, 624)
        Me.SplitContainer2.SplitterDistance = 200
        Me.SplitContainer2.TabIndex = 0
        '
        'Label218
        '
        Me.Label218.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold)
        Me.Label218.ForeColor = System.Drawing.Color.Transparent
        Me.Label218.Location = New System.Drawing.Point(8, 150)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(184, 110)
        Me.Label218.TabIndex = 0
        Me.Label218.Text = "Save or Cancel"
        '
        'ListBox1A
        '
        Me.ListBox1A.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1A.Name = "ListBox1A"
        Me.ListBox1A.Size = New System.Drawing.Size(200, 95)
        Me.ListBox1A.TabIndex = 1
        Me.ListBox1A.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column35, Me.Column36, Me.Column37, Me.Column38})
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(200, 624)
        Me.DataGridView1.TabIndex = 2
        '
        'Column35
        '
        Me.Column35.HeaderText = "#"
        Me.Column35.Name = "Column35"
        Me.Column35.Width = 42
        '
        'Column36
        '
        Me.Column36.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column36.HeaderText = "Title"
        Me.Column36.Name = "Column36"
        Me.Column36.Width = 94
        '
        'Column37
        '
        Me.Column37.HeaderText = "Tier"
        Me.Column37.Name = "Column37"
        Me.Column37.Width = 30
        '
        'Column38
        '
        Me.Column38.HeaderText = "Flag"
        Me.Column38.Name = "Column38"
        Me.Column38.Width = 32
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer1.Size = New System.Drawing.Size(704, 624)
        Me.SplitContainer1.SplitterDistance = 340
        Me.SplitContainer1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(704, 340)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label230)
        Me.TabPage4.Controls.Add(Me.CheckedListBox1)
        Me.TabPage4.Controls.Add(Me.Label231)
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Controls.Add(Me.Button34)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.Button3)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Me.Label24)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Controls.Add(Me.Button10)
        Me.TabPage4.Controls.Add(Me.Button40)
        Me.TabPage4.Controls.Add(Me.Button122)
        Me.TabPage4.Controls.Add(Me.Button123)
        Me.TabPage4.Controls.Add(Me.Button64)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(696, 314)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Approval"
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(6, 6)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(222, 13)
        Me.Label230.TabIndex = 0
        Me.Label230.Text = "Team (checked members receive notes):"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.Location = New System.Drawing.Point(6, 22)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(240, 274)
        Me.CheckedListBox1.TabIndex = 1
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(254, 6)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(369, 13)
        Me.Label231.TabIndex = 2
        Me.Label231.Text = "Notes (required to approve, reject, hold, resume or complete):"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(254, 22)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(436, 96)
        Me.TextBox1.TabIndex = 3
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(254, 122)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(130, 23)
        Me.Button34.TabIndex = 4
        Me.Button34.Text = "Send Note to Team"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(254, 154)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(299, 13)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "This project has not yet been approved to proceed."
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(254, 170)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(170, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Approve Project to Proceed"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(428, 170)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(170, 23)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = "Reject Project"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(254, 202)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(4, 13)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = ""
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(254, 218)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(170, 23)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "Place Project On Hold"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(428, 218)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(170, 23)
        Me.Button8.TabIndex = 10
        Me.Button8.Text = "Resume Project"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(254, 250)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(163, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "Complete and close project:"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(254, 266)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(170, 23)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "Complete Project"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(428, 266)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(170, 23)
        Me.Button10.TabIndex = 13
        Me.Button10.Text = "Close Incomplete"
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(602, 170)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(88, 23)
        Me.Button40.TabIndex = 14
        Me.Button40.Text = "Export Project"
        Me.Button40.Visible = False
        '
        'Button122
        '
        Me.Button122.Location = New System.Drawing.Point(602, 218)
        Me.Button122.Name = "Button122"
        Me.Button122.Size = New System.Drawing.Size(88, 23)
        Me.Button122.TabIndex = 15
        Me.Button122.Text = "To Pending"
        '
        'Button123
        '
        Me.Button123.Location = New System.Drawing.Point(602, 266)
        Me.Button123.Name = "Button123"
        Me.Button123.Size = New System.Drawing.Size(88, 23)
        Me.Button123.TabIndex = 16
        Me.Button123.Text = "Reactivate"
        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(602, 122)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(88, 23)
        Me.Button64.TabIndex = 17
        Me.Button64.Text = "Test"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Button58)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.Button59)
        Me.TabPage2.Controls.Add(Me.Button14)
        Me.TabPage2.Controls.Add(Me.Button15)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Button60)
        Me.TabPage2.Controls.Add(Me.Button24)
        Me.TabPage2.Controls.Add(Me.Button25)
        Me.TabPage2.Controls.Add(Me.Button57)
        Me.TabPage2.Controls.Add(Me.Label155)
        Me.TabPage2.Controls.Add(Me.Label232)
        Me.TabPage2.Controls.Add(Me.Button53)
        Me.TabPage2.Controls.Add(Me.RichTextBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(696, 314)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Requests"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(186, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "No samples have been requested."
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(6, 26)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(160, 23)
        Me.Button58.TabIndex = 1
        Me.Button58.Text = "Send Sample Request"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(170, 26)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(170, 23)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "Final Approval All Samples"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(344, 26)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 23)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "Reject Samples"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 60)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(192, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "No prototype has been requested."
        '
        'Button59
        '
        Me.Button59.Location = New System.Drawing.Point(6, 78)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(160, 23)
        Me.Button59.TabIndex = 5
        Me.Button59.Text = "Send Prototype Request"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(170, 78)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(170, 23)
        Me.Button14.TabIndex = 6
        Me.Button14.Text = "Final Approval of Prototypes"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(344, 78)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(120, 23)
        Me.Button15.TabIndex = 7
        Me.Button15.Text = "Reject Prototypes"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 112)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(186, 13)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "No feedback has been requested."
        '
        'Button60
        '
        Me.Button60.Location = New System.Drawing.Point(6, 130)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(160, 23)
        Me.Button60.TabIndex = 9
        Me.Button60.Text = "Send Feedback Request"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(170, 130)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(170, 23)
        Me.Button24.TabIndex = 10
        Me.Button24.Text = "Final Approval All Feedback"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(344, 130)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(120, 23)
        Me.Button25.TabIndex = 11
        Me.Button25.Text = "Reject Feedback"
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(6, 166)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(160, 23)
        Me.Button57.TabIndex = 12
        Me.Button57.Text = "External Scope of Work"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(170, 171)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(57, 13)
        Me.Label155.TabIndex = 13
        Me.Label155.Text = "Found:  0"
        Me.Label155.Visible = False
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(6, 204)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(139, 13)
        Me.Label232.TabIndex = 14
        Me.Label232.Text = "Prototype order status:"
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(344, 199)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(120, 23)
        Me.Button53.TabIndex = 15
        Me.Button53.Text = "Order Details"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox2.Location = New System.Drawing.Point(6, 226)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(684, 82)
        Me.RichTextBox2.TabIndex = 16
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label234)
        Me.TabPage5.Controls.Add(Me.ListBox3)
        Me.TabPage5.Controls.Add(Me.Button21)
        Me.TabPage5.Controls.Add(Me.Button33)
        Me.TabPage5.Controls.Add(Me.Label235)
        Me.TabPage5.Controls.Add(Me.TextBox10)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Controls.Add(Me.Label236)
        Me.TabPage5.Controls.Add(Me.ListBox4)
        Me.TabPage5.Controls.Add(Me.TextBox9)
        Me.TabPage5.Controls.Add(Me.Label237)
        Me.TabPage5.Controls.Add(Me.DateTimePicker1)
        Me.TabPage5.Controls.Add(Me.Label238)
        Me.TabPage5.Controls.Add(Me.DateTimePicker3)
        Me.TabPage5.Controls.Add(Me.Label239)
        Me.TabPage5.Controls.Add(Me.DateTimePicker2)
        Me.TabPage5.Controls.Add(Me.Label240)
        Me.TabPage5.Controls.Add(Me.ComboBox7)
        Me.TabPage5.Controls.Add(Me.Label241)
        Me.TabPage5.Controls.Add(Me.TextBox11)
        Me.TabPage5.Controls.Add(Me.CheckBox4)
        Me.TabPage5.Controls.Add(Me.Button61)
        Me.TabPage5.Controls.Add(Me.Button22)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(696, 314)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Meetings"
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(6, 6)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(86, 13)
        Me.Label234.TabIndex = 0
        Me.Label234.Text = "Meetings held:"
        '
        'ListBox3
        '
        Me.ListBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBox3.Location = New System.Drawing.Point(6, 22)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(152, 225)
        Me.ListBox3.TabIndex = 1
        '
        'Button21
        '
        Me.Button21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button21.Location = New System.Drawing.Point(6, 254)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(152, 23)
        Me.Button21.TabIndex = 2
        Me.Button21.Text = "Start Meeting Now"
        '
        'Button33
        '
        Me.Button33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button33.Location = New System.Drawing.Point(6, 282)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(152, 23)
        Me.Button33.TabIndex = 3
        Me.Button33.Text = "Start/Edit Meeting Notes"
        Me.Button33.Visible = False
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(164, 8)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(51, 13)
        Me.Label235.TabIndex = 4
        Me.Label235.Text = "Subject:"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(214, 5)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(216, 20)
        Me.TextBox10.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label233)
        Me.GroupBox2.Controls.Add(Me.TextBox13)
        Me.GroupBox2.Controls.Add(Me.TextBox12)
        Me.GroupBox2.Controls.Add(Me.Button23)
        Me.GroupBox2.Controls.Add(Me.Button108)
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(164, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 278)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.Text = "Meeting Notes"
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(6, 20)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(63, 13)
        Me.Label233.TabIndex = 0
        Me.Label233.Text = "Attendees:"
        '
        'TextBox13
        '
        Me.TextBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox13.Location = New System.Drawing.Point(70, 17)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(190, 20)
        Me.TextBox13.TabIndex = 1
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox12.Location = New System.Drawing.Point(6, 42)
        Me.TextBox12.Multiline = True
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox12.Size = New System.Drawing.Size(254, 176)
        Me.TextBox12.TabIndex = 2
        '
        'Button23
        '
        Me.Button23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button23.Location = New System.Drawing.Point(6, 248)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(140, 23)
        Me.Button23.TabIndex = 3
        Me.Button23.Text = "End Meeting and Save"
        '
        'Button108
        '
        Me.Button108.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button108.Location = New System.Drawing.Point(150, 248)
        Me.Button108.Name = "Button108"
        Me.Button108.Size = New System.Drawing.Size(110, 23)
        Me.Button108.TabIndex = 4
        Me.Button108.Text = "Cancel Meeting"
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(436, 6)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(145, 13)
        Me.Label236.TabIndex = 7
        Me.Label236.Text = "Invitees (click to add):"
        '
        'ListBox4
        '
        Me.ListBox4.Location = New System.Drawing.Point(436, 22)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(254, 69)
        Me.ListBox4.TabIndex = 8
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(436, 94)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(254, 20)
        Me.TextBox9.TabIndex = 9
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(436, 121)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(33, 13)
        Me.Label237.TabIndex = 10
        Me.Label237.Text = "Date:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(484, 118)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(206, 20)
        Me.DateTimePicker1.TabIndex = 11
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(436, 145)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(33, 13)
        Me.Label238.TabIndex = 12
        Me.Label238.Text = "From:"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.CustomFormat = "h:mm tt"
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(600, 142)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.ShowUpDown = True
        Me.DateTimePicker3.Size = New System.Drawing.Size(90, 20)
        Me.DateTimePicker3.TabIndex = 15
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(578, 145)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(21, 13)
        Me.Label239.TabIndex = 14
        Me.Label239.Text = "To:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "h:mm tt"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(484, 142)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.ShowUpDown = True
        Me.DateTimePicker2.Size = New System.Drawing.Size(90, 20)
        Me.DateTimePicker2.TabIndex = 13
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(436, 169)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(33, 13)
        Me.Label240.TabIndex = 16
        Me.Label240.Text = "Room:"
        '
        'ComboBox7
        '
        Me.ComboBox7.Location = New System.Drawing.Point(484, 166)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(206, 21)
        Me.ComboBox7.TabIndex = 17
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(436, 192)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(51, 13)
        Me.Label241.TabIndex = 18
        Me.Label241.Text = "Message:"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(436, 208)
        Me.TextBox11.Multiline = True
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox11.Size = New System.Drawing.Size(254, 30)
        Me.TextBox11.TabIndex = 19
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(436, 241)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(254, 17)
        Me.CheckBox4.TabIndex = 20
        Me.CheckBox4.Text = "Include project summary"
        '
        'Button61
        '
        Me.Button61.Location = New System.Drawing.Point(436, 262)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(128, 23)
        Me.Button61.TabIndex = 21
        Me.Button61.Text = "Check Availability"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(568, 262)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(122, 23)
        Me.Button22.TabIndex = 22
        Me.Button22.Text = "Send Invitation"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TreeView1)
        Me.TabPage6.Controls.Add(Me.Button62)
        Me.TabPage6.Controls.Add(Me.Button17)
        Me.TabPage6.Controls.Add(Me.Button86)
        Me.TabPage6.Controls.Add(Me.Button41)
        Me.TabPage6.Controls.Add(Me.Button44)
        Me.TabPage6.Controls.Add(Me.Button18)
        Me.TabPage6.Controls.Add(Me.Button47)
        Me.TabPage6.Controls.Add(Me.Button45)
        Me.TabPage6.Controls.Add(Me.Button46)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(696, 314)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Attachments"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.Location = New System.Drawing.Point(6, 6)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(520, 130)
        Me.TreeView1.TabIndex = 0
        '
        'Button62
        '
        Me.Button62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button62.Location = New System.Drawing.Point(530, 6)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(24, 23)
        Me.Button62.TabIndex = 1
        Me.Button62.Text = "+"
        '
        'Button17
        '
        Me.Button17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button17.Location = New System.Drawing.Point(562, 6)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(128, 23)
        Me.Button17.TabIndex = 2
        Me.Button17.Text = "Add File"
        '
        'Button86
        '
        Me.Button86.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button86.Location = New System.Drawing.Point(562, 34)
        Me.Button86.Name = "Button86"
        Me.Button86.Size = New System.Drawing.Size(128, 23)
        Me.Button86.TabIndex = 3
        Me.Button86.Text = "Add Folder"
        '
        'Button41
        '
        Me.Button41.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button41.Location = New System.Drawing.Point(562, 62)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(128, 23)
        Me.Button41.TabIndex = 4
        Me.Button41.Text = "Edit"
        '
        'Button44
        '
        Me.Button44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button44.Location = New System.Drawing.Point(562, 90)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(128, 23)
        Me.Button44.TabIndex = 5
        Me.Button44.Text = "Open Copy"
        '
        'Button18
        '
        Me.Button18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button18.Location = New System.Drawing.Point(562, 118)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(128, 23)
        Me.Button18.TabIndex = 6
        Me.Button18.Text = "Delete"
        '
        'Button47
        '
        Me.Button47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button47.Location = New System.Drawing.Point(562, 146)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(128, 23)
        Me.Button47.TabIndex = 7
        Me.Button47.Text = "Rebuild List"
        '
        'Button45
        '
        Me.Button45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button45.Location = New System.Drawing.Point(562, 174)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(128, 23)
        Me.Button45.TabIndex = 8
        Me.Button45.Text = "Expand All"
        '
        'Button46
        '
        Me.Button46.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button46.Location = New System.Drawing.Point(562, 202)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(128, 23)
        Me.Button46.TabIndex = 9
        Me.Button46.Text = "Collapse All"
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.GroupBox3)
        Me.TabPage16.Controls.Add(Me.GroupBox4)
        Me.TabPage16.Controls.Add(Me.GroupBox5)
        Me.TabPage16.Controls.Add(Me.TextBox75)
        Me.TabPage16.Controls.Add(Me.TextBox76)
        Me.TabPage16.Controls.Add(Me.TextBox77)
        Me.TabPage16.Controls.Add(Me.TextBox8)
        Me.TabPage16.Controls.Add(Me.TextBox122)
        Me.TabPage16.Controls.Add(Me.TextBox123)
        Me.TabPage16.Controls.Add(Me.Button36)
        Me.TabPage16.Controls.Add(Me.Button37)
        Me.TabPage16.Controls.Add(Me.Button38)
        Me.TabPage16.Controls.Add(Me.ComboBox15)
        Me.TabPage16.Controls.Add(Me.ComboBox25)
        Me.TabPage16.Controls.Add(Me.ComboBox29)
        Me.TabPage16.Controls.Add(Me.ListBox7)
        Me.TabPage16.Controls.Add(Me.DataGridView3)
        Me.TabPage16.Controls.Add(Me.DataGridView4)
        Me.TabPage16.Controls.Add(Me.DataGridView5)
        Me.TabPage16.AutoScroll = True
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(696, 314)
        Me.TabPage16.TabIndex = 4
        Me.TabPage16.Text = "Costing"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox19)
        Me.GroupBox3.Controls.Add(Me.TextBox20)
        Me.GroupBox3.Controls.Add(Me.TextBox21)
        Me.GroupBox3.Controls.Add(Me.TextBox22)
        Me.GroupBox3.Controls.Add(Me.TextBox23)
        Me.GroupBox3.Controls.Add(Me.TextBox24)
        Me.GroupBox3.Controls.Add(Me.TextBox25)
        Me.GroupBox3.Controls.Add(Me.TextBox26)
        Me.GroupBox3.Controls.Add(Me.TextBox27)
        Me.GroupBox3.Controls.Add(Me.TextBox28)
        Me.GroupBox3.Controls.Add(Me.TextBox29)
        Me.GroupBox3.Controls.Add(Me.TextBox30)
        Me.GroupBox3.Controls.Add(Me.TextBox31)
        Me.GroupBox3.Controls.Add(Me.TextBox32)
        Me.GroupBox3.Controls.Add(Me.TextBox33)
        Me.GroupBox3.Controls.Add(Me.TextBox34)
        Me.GroupBox3.Controls.Add(Me.TextBox35)
        Me.GroupBox3.Controls.Add(Me.TextBox36)
        Me.GroupBox3.Controls.Add(Me.TextBox37)
        Me.GroupBox3.Controls.Add(Me.TextBox38)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(224, 244)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.Text = "Estimates"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(6, 18)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(100, 20)
        Me.TextBox19.TabIndex = 0
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(6, 40)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(100, 20)
        Me.TextBox20.TabIndex = 1
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(6, 62)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(100, 20)
        Me.TextBox21.TabIndex = 2
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(6, 84)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(100, 20)
        Me.TextBox22.TabIndex = 3
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(6, 106)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(100, 20)
        Me.TextBox23.TabIndex = 4
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(6, 128)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(100, 20)
        Me.TextBox24.TabIndex = 5
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(6, 150)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(100, 20)
        Me.TextBox25.TabIndex = 6
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(6, 172)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(100, 20)
        Me.TextBox26.TabIndex = 7
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(6, 194)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(100, 20)
        Me.TextBox27.TabIndex = 8
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(6, 216)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(100, 20)
        Me.TextBox28.TabIndex = 9
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(114, 18)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(100, 20)
        Me.TextBox29.TabIndex = 10
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(114, 40)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(100, 20)
        Me.TextBox30.TabIndex = 11
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(114, 62)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(100, 20)
        Me.TextBox31.TabIndex = 12
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(114, 84)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(100, 20)
        Me.TextBox32.TabIndex = 13
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(114, 106)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(100, 20)
        Me.TextBox33.TabIndex = 14
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(114, 128)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(100, 20)
        Me.TextBox34.TabIndex = 15
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(114, 150)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(100, 20)
        Me.TextBox35.TabIndex = 16
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(114, 172)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(100, 20)
        Me.TextBox36.TabIndex = 17
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(114, 194)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(100, 20)
        Me.TextBox37.TabIndex = 18
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(114, 216)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(100, 20)
        Me.TextBox38.TabIndex = 19
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox39)
        Me.GroupBox4.Controls.Add(Me.TextBox40)
        Me.GroupBox4.Controls.Add(Me.TextBox41)
        Me.GroupBox4.Controls.Add(Me.TextBox42)
        Me.GroupBox4.Controls.Add(Me.TextBox43)
        Me.GroupBox4.Controls.Add(Me.TextBox44)
        Me.GroupBox4.Controls.Add(Me.TextBox45)
        Me.GroupBox4.Controls.Add(Me.TextBox46)
        Me.GroupBox4.Controls.Add(Me.TextBox47)
        Me.GroupBox4.Controls.Add(Me.TextBox48)
        Me.GroupBox4.Controls.Add(Me.TextBox49)
        Me.GroupBox4.Controls.Add(Me.TextBox50)
        Me.GroupBox4.Controls.Add(Me.TextBox51)
        Me.GroupBox4.Controls.Add(Me.TextBox52)
        Me.GroupBox4.Controls.Add(Me.TextBox53)
        Me.GroupBox4.Controls.Add(Me.TextBox54)
        Me.GroupBox4.Controls.Add(Me.TextBox55)
        Me.GroupBox4.Controls.Add(Me.TextBox56)
        Me.GroupBox4.Controls.Add(Me.TextBox57)
        Me.GroupBox4.Controls.Add(Me.TextBox58)
        Me.GroupBox4.Location = New System.Drawing.Point(236, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(224, 244)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.Text = "Budget"
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(6, 18)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(100, 20)
        Me.TextBox39.TabIndex = 0
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(6, 40)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(100, 20)
        Me.TextBox40.TabIndex = 1
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(6, 62)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(100, 20)
        Me.TextBox41.TabIndex = 2
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(6, 84)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(100, 20)
        Me.TextBox42.TabIndex = 3
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(6, 106)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(100, 20)
        Me.TextBox43.TabIndex = 4
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(6, 128)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(100, 20)
        Me.TextBox44.TabIndex = 5
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(6, 150)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(100, 20)
        Me.TextBox45.TabIndex = 6
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(6, 172)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(100, 20)
        Me.TextBox46.TabIndex = 7
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(6, 194)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(100, 20)
        Me.TextBox47.TabIndex = 8
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(6, 216)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(100, 20)
        Me.TextBox48.TabIndex = 9
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(114, 18)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(100, 20)
        Me.TextBox49.TabIndex = 10
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(114, 40)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(100, 20)
        Me.TextBox50.TabIndex = 11
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(114, 62)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(100, 20)
        Me.TextBox51.TabIndex = 12
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(114, 84)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(100, 20)
        Me.TextBox52.TabIndex = 13
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(114, 106)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(100, 20)
        Me.TextBox53.TabIndex = 14
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(114, 128)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(100, 20)
        Me.TextBox54.TabIndex = 15
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(114, 150)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(100, 20)
        Me.TextBox55.TabIndex = 16
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(114, 172)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(100, 20)
        Me.TextBox56.TabIndex = 17
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(114, 194)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(100, 20)
        Me.TextBox57.TabIndex = 18
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(114, 216)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(100, 20)
        Me.TextBox58.TabIndex = 19
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBox59)
        Me.GroupBox5.Controls.Add(Me.TextBox60)
        Me.GroupBox5.Controls.Add(Me.TextBox61)
        Me.GroupBox5.Controls.Add(Me.TextBox62)
        Me.GroupBox5.Controls.Add(Me.TextBox63)
        Me.GroupBox5.Controls.Add(Me.TextBox64)
        Me.GroupBox5.Controls.Add(Me.TextBox65)
        Me.GroupBox5.Controls.Add(Me.TextBox66)
        Me.GroupBox5.Controls.Add(Me.TextBox67)
        Me.GroupBox5.Controls.Add(Me.TextBox68)
        Me.GroupBox5.Controls.Add(Me.TextBox69)
        Me.GroupBox5.Controls.Add(Me.TextBox70)
        Me.GroupBox5.Controls.Add(Me.TextBox71)
        Me.GroupBox5.Controls.Add(Me.TextBox72)
        Me.GroupBox5.Controls.Add(Me.TextBox73)
        Me.GroupBox5.Controls.Add(Me.TextBox74)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker6)
        Me.GroupBox5.Location = New System.Drawing.Point(466, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(224, 244)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.Text = "Actuals"
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(6, 18)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(100, 20)
        Me.TextBox59.TabIndex = 0
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(6, 40)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(100, 20)
        Me.TextBox60.TabIndex = 1
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(6, 62)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(100, 20)
        Me.TextBox61.TabIndex = 2
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(6, 84)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(100, 20)
        Me.TextBox62.TabIndex = 3
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(6, 106)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(100, 20)
        Me.TextBox63.TabIndex = 4
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(6, 128)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(100, 20)
        Me.TextBox64.TabIndex = 5
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(6, 150)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(100, 20)
        Me.TextBox65.TabIndex = 6
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(6, 172)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(100, 20)
        Me.TextBox66.TabIndex = 7
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(114, 18)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(100, 20)
        Me.TextBox67.TabIndex = 8
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(114, 40)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(100, 20)
        Me.TextBox68.TabIndex = 9
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(114, 62)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(100, 20)
        Me.TextBox69.TabIndex = 10
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(114, 84)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(100, 20)
        Me.TextBox70.TabIndex = 11
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(114, 106)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(100, 20)
        Me.TextBox71.TabIndex = 12
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(114, 128)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(100, 20)
        Me.TextBox72.TabIndex = 13
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(114, 150)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(100, 20)
        Me.TextBox73.TabIndex = 14
        '
        'TextBox74
        '
        Me.TextBox74.Location = New System.Drawing.Point(114, 172)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(100, 20)
        Me.TextBox74.TabIndex = 15
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(6, 194)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker4.TabIndex = 16
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(114, 194)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker5.TabIndex = 17
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Location = New System.Drawing.Point(6, 216)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker6.TabIndex = 18
        '
        'TextBox75
        '
        Me.TextBox75.Location = New System.Drawing.Point(6, 256)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(100, 20)
        Me.TextBox75.TabIndex = 3
        '
        'TextBox76
        '
        Me.TextBox76.Location = New System.Drawing.Point(112, 256)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(100, 20)
        Me.TextBox76.TabIndex = 4
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(218, 256)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(100, 20)
        Me.TextBox77.TabIndex = 5
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(324, 256)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(100, 20)
        Me.TextBox8.TabIndex = 6
        '
        'TextBox122
        '
        Me.TextBox122.Location = New System.Drawing.Point(430, 256)
        Me.TextBox122.Name = "TextBox122"
        Me.TextBox122.Size = New System.Drawing.Size(100, 20)
        Me.TextBox122.TabIndex = 7
        '
        'TextBox123
        '
        Me.TextBox123.Location = New System.Drawing.Point(536, 256)
        Me.TextBox123.Name = "TextBox123"
        Me.TextBox123.Size = New System.Drawing.Size(100, 20)
        Me.TextBox123.TabIndex = 8
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(6, 282)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(75, 23)
        Me.Button36.TabIndex = 9
        Me.Button36.Text = "Edit"
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(87, 282)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(75, 23)
        Me.Button37.TabIndex = 10
        Me.Button37.Text = "Save"
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(168, 282)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(75, 23)
        Me.Button38.TabIndex = 11
        Me.Button38.Text = "Cancel"
        '
        'ComboBox15
        '
        Me.ComboBox15.Location = New System.Drawing.Point(250, 283)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox15.TabIndex = 12
        '
        'ComboBox25
        '
        Me.ComboBox25.Location = New System.Drawing.Point(356, 283)
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox25.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox25.TabIndex = 13
        '
        'ComboBox29
        '
        Me.ComboBox29.Location = New System.Drawing.Point(462, 283)
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox29.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox29.TabIndex = 14
        '
        'ListBox7
        '
        Me.ListBox7.Location = New System.Drawing.Point(6, 312)
        Me.ListBox7.Name = "ListBox7"
        Me.ListBox7.Size = New System.Drawing.Size(150, 95)
        Me.ListBox7.TabIndex = 15
        '
        'DataGridView3
        '
        Me.DataGridView3.Location = New System.Drawing.Point(162, 312)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(170, 95)
        Me.DataGridView3.TabIndex = 16
        '
        'DataGridView4
        '
        Me.DataGridView4.Location = New System.Drawing.Point(338, 312)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(170, 95)
        Me.DataGridView4.TabIndex = 17
        '
        'DataGridView5
        '
        Me.DataGridView5.Location = New System.Drawing.Point(514, 312)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Size = New System.Drawing.Size(170, 95)
        Me.DataGridView5.TabIndex = 18
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label242)
        Me.TabPage7.Controls.Add(Me.ComboBox1)
        Me.TabPage7.Controls.Add(Me.Label11)
        Me.TabPage7.Controls.Add(Me.Label243)
        Me.TabPage7.Controls.Add(Me.ComboBox10)
        Me.TabPage7.Controls.Add(Me.Label244)
        Me.TabPage7.Controls.Add(Me.ComboBox2)
        Me.TabPage7.Controls.Add(Me.Label12)
        Me.TabPage7.Controls.Add(Me.Label245)
        Me.TabPage7.Controls.Add(Me.ComboBox3)
        Me.TabPage7.Controls.Add(Me.Label13)
        Me.TabPage7.Controls.Add(Me.Label246)
        Me.TabPage7.Controls.Add(Me.ComboBox4)
        Me.TabPage7.Controls.Add(Me.Label14)
        Me.TabPage7.Controls.Add(Me.Label247)
        Me.TabPage7.Controls.Add(Me.ComboBox5)
        Me.TabPage7.Controls.Add(Me.Label15)
        Me.TabPage7.Controls.Add(Me.Label248)
        Me.TabPage7.Controls.Add(Me.ComboBox19)
        Me.TabPage7.Controls.Add(Me.Label249)
        Me.TabPage7.Controls.Add(Me.ComboBox30)
        Me.TabPage7.Controls.Add(Me.Label250)
        Me.TabPage7.Controls.Add(Me.ComboBox16)
        Me.TabPage7.Controls.Add(Me.Label251)
        Me.TabPage7.Controls.Add(Me.ComboBox17)
        Me.TabPage7.Controls.Add(Me.Label252)
        Me.TabPage7.Controls.Add(Me.ComboBox18)
        Me.TabPage7.Controls.Add(Me.Label253)
        Me.TabPage7.Controls.Add(Me.ComboBox20)
        Me.TabPage7.Controls.Add(Me.Label254)
        Me.TabPage7.Controls.Add(Me.ComboBox21)
        Me.TabPage7.Controls.Add(Me.Label255)
        Me.TabPage7.Controls.Add(Me.ComboBox22)
        Me.TabPage7.Controls.Add(Me.Label256)
        Me.TabPage7.Controls.Add(Me.ComboBox31)
        Me.TabPage7.Controls.Add(Me.Label257)
        Me.TabPage7.Controls.Add(Me.ComboBox32)
        Me.TabPage7.Controls.Add(Me.Label258)
        Me.TabPage7.Controls.Add(Me.ComboBox33)
        Me.TabPage7.Controls.Add(Me.Label259)
        Me.TabPage7.Controls.Add(Me.ComboBox34)
        Me.TabPage7.Controls.Add(Me.Label260)
        Me.TabPage7.Controls.Add(Me.ComboBox35)
        Me.TabPage7.Controls.Add(Me.Label261)
        Me.TabPage7.Controls.Add(Me.ComboBox36)
        Me.TabPage7.Controls.Add(Me.Label262)
        Me.TabPage7.Controls.Add(Me.ComboBox37)
        Me.TabPage7.Controls.Add(Me.Label220)
        Me.TabPage7.Controls.Add(Me.ComboBox38)
        Me.TabPage7.Controls.Add(Me.Label229)
        Me.TabPage7.Controls.Add(Me.ComboBox40)
        Me.TabPage7.Controls.Add(Me.Label263)
        Me.TabPage7.Controls.Add(Me.ComboBox6)
        Me.TabPage7.Controls.Add(Me.Label264)
        Me.TabPage7.Controls.Add(Me.ComboBox9)
        Me.TabPage7.Controls.Add(Me.Label265)
        Me.TabPage7.Controls.Add(Me.ComboBox12)
        Me.TabPage7.Controls.Add(Me.Label266)
        Me.TabPage7.Controls.Add(Me.ComboBox13)
        Me.TabPage7.Controls.Add(Me.Button12)
        Me.TabPage7.Controls.Add(Me.Button13)
        Me.TabPage7.Controls.Add(Me.Label101)
        Me.TabPage7.Controls.Add(Me.ComboBox8)
        Me.TabPage7.Controls.Add(Me.Label179)
        Me.TabPage7.Controls.Add(Me.ComboBox14)
        Me.TabPage7.Controls.Add(Me.Label267)
        Me.TabPage7.Controls.Add(Me.ListBox5)
        Me.TabPage7.Controls.Add(Me.DataGridView2)
        Me.TabPage7.AutoScroll = True
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(696, 314)
        Me.TabPage7.TabIndex = 5
        Me.TabPage7.Text = "Resources"
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(6, 9)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(98, 13)
        Me.Label242.TabIndex = 0
        Me.Label242.Text = "Engineer (lead):"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(118, 6)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(234, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Optional"
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(6, 33)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(110, 13)
        Me.Label243.TabIndex = 3
        Me.Label243.Text = "Engineer (second):"
        '
        'ComboBox10
        '
        Me.ComboBox10.Location = New System.Drawing.Point(118, 30)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox10.TabIndex = 4
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(6, 57)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(63, 13)
        Me.Label244.TabIndex = 5
        Me.Label244.Text = "Marketeer:"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(118, 54)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox2.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(234, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Optional"
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(6, 81)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(39, 13)
        Me.Label245.TabIndex = 8
        Me.Label245.Text = "Buyer:"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(118, 78)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox3.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(234, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Optional"
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(6, 105)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(68, 13)
        Me.Label246.TabIndex = 11
        Me.Label246.Text = "Production:"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(118, 102)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox4.TabIndex = 12
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(234, 105)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 13)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "Optional"
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(6, 129)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(98, 13)
        Me.Label247.TabIndex = 14
        Me.Label247.Text = "Sales (primary):"
        '
        'ComboBox5
        '
        Me.ComboBox5.Location = New System.Drawing.Point(118, 126)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox5.TabIndex = 15
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(234, 129)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 13)
        Me.Label15.TabIndex = 16
        Me.Label15.Text = "Optional"
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(6, 153)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(92, 13)
        Me.Label248.TabIndex = 17
        Me.Label248.Text = "Sales (second):"
        '
        'ComboBox19
        '
        Me.ComboBox19.Location = New System.Drawing.Point(118, 150)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox19.TabIndex = 18
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(6, 177)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(74, 13)
        Me.Label249.TabIndex = 19
        Me.Label249.Text = "Sales admin:"
        '
        'ComboBox30
        '
        Me.ComboBox30.Location = New System.Drawing.Point(118, 174)
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox30.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox30.TabIndex = 20
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(6, 201)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(98, 13)
        Me.Label250.TabIndex = 21
        Me.Label250.Text = "Program manager:"
        '
        'ComboBox16
        '
        Me.ComboBox16.Location = New System.Drawing.Point(118, 198)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox16.TabIndex = 22
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(6, 225)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(98, 13)
        Me.Label251.TabIndex = 23
        Me.Label251.Text = "Project manager:"
        '
        'ComboBox17
        '
        Me.ComboBox17.Location = New System.Drawing.Point(118, 222)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox17.TabIndex = 24
        '
        'Label252
        '
        Me.Label252.AutoSize = True
        Me.Label252.Location = New System.Drawing.Point(6, 249)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(86, 13)
        Me.Label252.TabIndex = 25
        Me.Label252.Text = "Mfg. engineer:"
        '
        'ComboBox18
        '
        Me.ComboBox18.Location = New System.Drawing.Point(118, 246)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox18.TabIndex = 26
        '
        'Label253
        '
        Me.Label253.AutoSize = True
        Me.Label253.Location = New System.Drawing.Point(6, 273)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(51, 13)
        Me.Label253.TabIndex = 27
        Me.Label253.Text = "Quality:"
        '
        'ComboBox20
        '
        Me.ComboBox20.Location = New System.Drawing.Point(118, 270)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox20.TabIndex = 28
        '
        'Label254
        '
        Me.Label254.AutoSize = True
        Me.Label254.Location = New System.Drawing.Point(6, 297)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(86, 13)
        Me.Label254.TabIndex = 29
        Me.Label254.Text = "Training/Docs:"
        '
        'ComboBox21
        '
        Me.ComboBox21.Location = New System.Drawing.Point(118, 294)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox21.TabIndex = 30
        '
        'Label255
        '
        Me.Label255.AutoSize = True
        Me.Label255.Location = New System.Drawing.Point(356, 9)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(104, 13)
        Me.Label255.TabIndex = 31
        Me.Label255.Text = "Customer service:"
        '
        'ComboBox22
        '
        Me.ComboBox22.Location = New System.Drawing.Point(476, 6)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox22.TabIndex = 32
        '
        'Label256
        '
        Me.Label256.AutoSize = True
        Me.Label256.Location = New System.Drawing.Point(356, 33)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(86, 13)
        Me.Label256.TabIndex = 33
        Me.Label256.Text = "Business dev.:"
        '
        'ComboBox31
        '
        Me.ComboBox31.Location = New System.Drawing.Point(476, 30)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox31.TabIndex = 34
        '
        'Label257
        '
        Me.Label257.AutoSize = True
        Me.Label257.Location = New System.Drawing.Point(356, 57)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(86, 13)
        Me.Label257.TabIndex = 35
        Me.Label257.Text = "Business tech:"
        '
        'ComboBox32
        '
        Me.ComboBox32.Location = New System.Drawing.Point(476, 54)
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox32.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox32.TabIndex = 36
        '
        'Label258
        '
        Me.Label258.AutoSize = True
        Me.Label258.Location = New System.Drawing.Point(356, 81)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(86, 13)
        Me.Label258.TabIndex = 37
        Me.Label258.Text = "Channel mgmt.:"
        '
        'ComboBox33
        '
        Me.ComboBox33.Location = New System.Drawing.Point(476, 78)
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox33.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox33.TabIndex = 38
        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Location = New System.Drawing.Point(356, 105)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(51, 13)
        Me.Label259.TabIndex = 39
        Me.Label259.Text = "Finance:"
        '
        'ComboBox34
        '
        Me.ComboBox34.Location = New System.Drawing.Point(476, 102)
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox34.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox34.TabIndex = 40
        '
        'Label260
        '
        Me.Label260.AutoSize = True
        Me.Label260.Location = New System.Drawing.Point(356, 129)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(51, 13)
        Me.Label260.TabIndex = 41
        Me.Label260.Text = "Molding:"
        '
        'ComboBox35
        '
        Me.ComboBox35.Location = New System.Drawing.Point(476, 126)
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox35.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox35.TabIndex = 42
        '
        'Label261
        '
        Me.Label261.AutoSize = True
        Me.Label261.Location = New System.Drawing.Point(356, 153)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(45, 13)
        Me.Label261.TabIndex = 43
        Me.Label261.Text = "Europe:"
        '
        'ComboBox36
        '
        Me.ComboBox36.Location = New System.Drawing.Point(476, 150)
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox36.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox36.TabIndex = 44
        '
        'Label262
        '
        Me.Label262.AutoSize = True
        Me.Label262.Location = New System.Drawing.Point(356, 177)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(68, 13)
        Me.Label262.TabIndex = 45
        Me.Label262.Text = "Validation:"
        '
        'ComboBox37
        '
        Me.ComboBox37.Location = New System.Drawing.Point(476, 174)
        Me.ComboBox37.Name = "ComboBox37"
        Me.ComboBox37.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox37.TabIndex = 46
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(356, 201)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(27, 13)
        Me.Label220.TabIndex = 47
        Me.Label220.Text = "RMA:"
        '
        'ComboBox38
        '
        Me.ComboBox38.Location = New System.Drawing.Point(476, 198)
        Me.ComboBox38.Name = "ComboBox38"
        Me.ComboBox38.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox38.TabIndex = 48
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(356, 225)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(110, 13)
        Me.Label229.TabIndex = 49
        Me.Label229.Text = "Event coordinator:"
        '
        'ComboBox40
        '
        Me.ComboBox40.Location = New System.Drawing.Point(476, 222)
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox40.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox40.TabIndex = 50
        '
        'Label263
        '
        Me.Label263.AutoSize = True
        Me.Label263.Location = New System.Drawing.Point(356, 249)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(51, 13)
        Me.Label263.TabIndex = 51
        Me.Label263.Text = "Other 1:"
        '
        'ComboBox6
        '
        Me.ComboBox6.Location = New System.Drawing.Point(476, 246)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox6.TabIndex = 52
        '
        'Label264
        '
        Me.Label264.AutoSize = True
        Me.Label264.Location = New System.Drawing.Point(356, 273)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(51, 13)
        Me.Label264.TabIndex = 53
        Me.Label264.Text = "Other 2:"
        '
        'ComboBox9
        '
        Me.ComboBox9.Location = New System.Drawing.Point(476, 270)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox9.TabIndex = 54
        '
        'Label265
        '
        Me.Label265.AutoSize = True
        Me.Label265.Location = New System.Drawing.Point(356, 297)
        Me.Label265.Name = "Label265"
        Me.Label265.Size = New System.Drawing.Size(51, 13)
        Me.Label265.TabIndex = 55
        Me.Label265.Text = "Other 3:"
        '
        'ComboBox12
        '
        Me.ComboBox12.Location = New System.Drawing.Point(476, 294)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox12.TabIndex = 56
        '
        'Label266
        '
        Me.Label266.AutoSize = True
        Me.Label266.Location = New System.Drawing.Point(356, 321)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(51, 13)
        Me.Label266.TabIndex = 57
        Me.Label266.Text = "Other 4:"
        '
        'ComboBox13
        '
        Me.ComboBox13.Location = New System.Drawing.Point(476, 318)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(106, 21)
        Me.ComboBox13.TabIndex = 58
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(588, 6)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(90, 23)
        Me.Button12.TabIndex = 59
        Me.Button12.Text = "Save"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(588, 34)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(90, 23)
        Me.Button13.TabIndex = 60
        Me.Button13.Text = "Revert"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(588, 66)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(86, 13)
        Me.Label101.TabIndex = 61
        Me.Label101.Text = "Dev. location:"
        '
        'ComboBox8
        '
        Me.ComboBox8.Location = New System.Drawing.Point(588, 82)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(90, 21)
        Me.ComboBox8.TabIndex = 62
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(588, 110)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(86, 13)
        Me.Label179.TabIndex = 63
        Me.Label179.Text = "Outside group:"
        '
        'ComboBox14
        '
        Me.ComboBox14.Location = New System.Drawing.Point(588, 126)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(90, 21)
        Me.ComboBox14.TabIndex = 64
        '
        'Label267
        '
        Me.Label267.AutoSize = True
        Me.Label267.Location = New System.Drawing.Point(588, 154)
        Me.Label267.Name = "Label267"
        Me.Label267.Size = New System.Drawing.Size(57, 13)
        Me.Label267.TabIndex = 65
        Me.Label267.Text = "Workload:"
        '
        'ListBox5
        '
        Me.ListBox5.Location = New System.Drawing.Point(588, 170)
        Me.ListBox5.Name = "ListBox5"
        Me.ListBox5.Size = New System.Drawing.Size(90, 134)
        Me.ListBox5.TabIndex = 66
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.Location = New System.Drawing.Point(6, 344)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(566, 120)
        Me.DataGridView2.TabIndex = 67
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label219)
        Me.TabPage8.Controls.Add(Me.Button87)
        Me.TabPage8.Controls.Add(Me.Button109)
        Me.TabPage8.Controls.Add(Me.Button16)
        Me.TabPage8.Controls.Add(Me.Panel2)
        Me.TabPage8.Controls.Add(Me.GroupBox7)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(696, 314)
        Me.TabPage8.TabIndex = 6
        Me.TabPage8.Text = "Description"
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(6, 8)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(122, 13)
        Me.Label219.TabIndex = 0
        Me.Label219.Text = "Project description:"
        '
        'Button87
        '
        Me.Button87.Enabled = False
        Me.Button87.Location = New System.Drawing.Point(250, 4)
        Me.Button87.Name = "Button87"
        Me.Button87.Size = New System.Drawing.Size(110, 23)
        Me.Button87.TabIndex = 1
        Me.Button87.Text = "Save Description"
        '
        'Button109
        '
        Me.Button109.Enabled = False
        Me.Button109.Location = New System.Drawing.Point(364, 4)
        Me.Button109.Name = "Button109"
        Me.Button109.Size = New System.Drawing.Size(110, 23)
        Me.Button109.TabIndex = 2
        Me.Button109.Text = "Cancel Changes"
        '
        'Button16
        '
        Me.Button16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button16.Location = New System.Drawing.Point(492, 4)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(198, 23)
        Me.Button16.TabIndex = 3
        Me.Button16.Text = "View/Edit Project Definition"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Editor1)
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Location = New System.Drawing.Point(6, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(480, 276)
        Me.Panel2.TabIndex = 4
        '
        'Editor1
        '
        Me.Editor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Editor1.Location = New System.Drawing.Point(0, 0)
        Me.Editor1.Name = "Editor1"
        Me.Editor1.Size = New System.Drawing.Size(478, 274)
        Me.Editor1.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label268)
        Me.GroupBox7.Controls.Add(Me.ComboBox26)
        Me.GroupBox7.Controls.Add(Me.Label269)
        Me.GroupBox7.Controls.Add(Me.ComboBox27)
        Me.GroupBox7.Controls.Add(Me.Label270)
        Me.GroupBox7.Controls.Add(Me.ComboBox28)
        Me.GroupBox7.Controls.Add(Me.Label271)
        Me.GroupBox7.Controls.Add(Me.ComboBox39)
        Me.GroupBox7.Controls.Add(Me.Button104)
        Me.GroupBox7.Controls.Add(Me.Button105)
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Location = New System.Drawing.Point(492, 32)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(198, 216)
        Me.GroupBox7.TabIndex = 5
        Me.GroupBox7.Text = "Project Details"
        '
        'Label268
        '
        Me.Label268.AutoSize = True
        Me.Label268.Location = New System.Drawing.Point(6, 18)
        Me.Label268.Name = "Label268"
        Me.Label268.Size = New System.Drawing.Size(80, 13)
        Me.Label268.TabIndex = 0
        Me.Label268.Text = "Project type:"
        '
        'ComboBox26
        '
        Me.ComboBox26.Location = New System.Drawing.Point(6, 34)
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox26.Size = New System.Drawing.Size(186, 21)
        Me.ComboBox26.TabIndex = 1
        '
        'Label269
        '
        Me.Label269.AutoSize = True
        Me.Label269.Location = New System.Drawing.Point(6, 60)
        Me.Label269.Name = "Label269"
        Me.Label269.Size = New System.Drawing.Size(80, 13)
        Me.Label269.TabIndex = 2
        Me.Label269.Text = "Program type:"
        '
        'ComboBox27
        '
        Me.ComboBox27.Location = New System.Drawing.Point(6, 76)
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox27.Size = New System.Drawing.Size(186, 21)
        Me.ComboBox27.TabIndex = 3
        '
        'Label270
        '
        Me.Label270.AutoSize = True
        Me.Label270.Location = New System.Drawing.Point(6, 102)
        Me.Label270.Name = "Label270"
        Me.Label270.Size = New System.Drawing.Size(68, 13)
        Me.Label270.TabIndex = 4
        Me.Label270.Text = "Initiative:"
        '
        'ComboBox28
        '
        Me.ComboBox28.Location = New System.Drawing.Point(6, 118)
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBox28.Size = New System.Drawing.Size(186, 21)
        Me.ComboBox28.TabIndex = 5
        '
        'Label271
        '
        Me.Label271.AutoSize = True
        Me.Label271.Location = New System.Drawing.Point(6, 144)
        Me.Label271.Name = "Label271"
        Me.Label271.Size = New System.Drawing.Size(57, 13)
        Me.Label271.TabIndex = 6
        Me.Label271.Text = "Priority:"
        '
        'ComboBox39
        '
        Me.ComboBox39.Location = New System.Drawing.Point(6, 160)
        Me.ComboBox39.Name = "ComboBox39"
        Me.ComboBox39.Size = New System.Drawing.Size(186, 21)
        Me.ComboBox39.TabIndex = 7
        '
        'Button104
        '
        Me.Button104.Location = New System.Drawing.Point(6, 187)
        Me.Button104.Name = "Button104"
        Me.Button104.Size = New System.Drawing.Size(88, 23)
        Me.Button104.TabIndex = 8
        Me.Button104.Text = "Save"
        '
        'Button105
        '
        Me.Button105.Location = New System.Drawing.Point(98, 187)
        Me.Button105.Name = "Button105"
        Me.Button105.Size = New System.Drawing.Size(88, 23)
        Me.Button105.TabIndex = 9
        Me.Button105.Text = "Cancel"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button78)
        Me.TabPage1.Controls.Add(Me.Button79)
        Me.TabPage1.Controls.Add(Me.Button82)
        Me.TabPage1.Controls.Add(Me.Button81)
        Me.TabPage1.Controls.Add(Me.Button80)
        Me.TabPage1.Controls.Add(Me.Button77)
        Me.TabPage1.Controls.Add(Me.Button114)
        Me.TabPage1.Controls.Add(Me.Button110)
        Me.TabPage1.Controls.Add(Me.Button115)
        Me.TabPage1.Controls.Add(Me.Button83)
        Me.TabPage1.Controls.Add(Me.Label195)
        Me.TabPage1.Controls.Add(Me.CheckBox13)
        Me.TabPage1.Controls.Add(Me.CheckBox11)
        Me.TabPage1.Controls.Add(Me.Label221)
        Me.TabPage1.Controls.Add(Me.Label222)
        Me.TabPage1.Controls.Add(Me.CheckBox12)
        Me.TabPage1.Controls.Add(Me.Label272)
        Me.TabPage1.Controls.Add(Me.ComboBox23)
        Me.TabPage1.Controls.Add(Me.Button111)
        Me.TabPage1.Controls.Add(Me.Button112)
        Me.TabPage1.Controls.Add(Me.Button113)
        Me.TabPage1.Controls.Add(Me.Label224)
        Me.TabPage1.Controls.Add(Me.Button32)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(696, 314)
        Me.TabPage1.TabIndex = 7
        Me.TabPage1.Text = "Plan"
        '
        'Button78
        '
        Me.Button78.Location = New System.Drawing.Point(6, 4)
        Me.Button78.Name = "Button78"
        Me.Button78.Size = New System.Drawing.Size(72, 23)
        Me.Button78.TabIndex = 0
        Me.Button78.Text = "Add"
        '
        'Button79
        '
        Me.Button79.Location = New System.Drawing.Point(82, 4)
        Me.Button79.Name = "Button79"
        Me.Button79.Size = New System.Drawing.Size(72, 23)
        Me.Button79.TabIndex = 1
        Me.Button79.Text = "Edit"
        '
        'Button82
        '
        Me.Button82.Location = New System.Drawing.Point(158, 4)
        Me.Button82.Name = "Button82"
        Me.Button82.Size = New System.Drawing.Size(72, 23)
        Me.Button82.TabIndex = 2
        Me.Button82.Text = "Move Down"
        '
        'Button81
        '
        Me.Button81.Location = New System.Drawing.Point(234, 4)
        Me.Button81.Name = "Button81"
        Me.Button81.Size = New System.Drawing.Size(72, 23)
        Me.Button81.TabIndex = 3
        Me.Button81.Text = "Move Up"
        '
        'Button80
        '
        Me.Button80.Location = New System.Drawing.Point(310, 4)
        Me.Button80.Name = "Button80"
        Me.Button80.Size = New System.Drawing.Size(72, 23)
        Me.Button80.TabIndex = 4
        Me.Button80.Text = "Delete"
        '
        'Button77
        '
        Me.Button77.Location = New System.Drawing.Point(386, 4)
        Me.Button77.Name = "Button77"
        Me.Button77.Size = New System.Drawing.Size(72, 23)
        Me.Button77.TabIndex = 5
        Me.Button77.Text = "Cancel"
        '
        'Button114
        '
        Me.Button114.Location = New System.Drawing.Point(462, 4)
        Me.Button114.Name = "Button114"
        Me.Button114.Size = New System.Drawing.Size(72, 23)
        Me.Button114.TabIndex = 6
        Me.Button114.Text = "To Excel"
        '
        'Button110
        '
        Me.Button110.Location = New System.Drawing.Point(538, 4)
        Me.Button110.Name = "Button110"
        Me.Button110.Size = New System.Drawing.Size(72, 23)
        Me.Button110.TabIndex = 7
        Me.Button110.Text = "Templates   "
        '
        'Button115
        '
        Me.Button115.Location = New System.Drawing.Point(614, 4)
        Me.Button115.Name = "Button115"
        Me.Button115.Size = New System.Drawing.Size(76, 23)
        Me.Button115.TabIndex = 8
        Me.Button115.Text = "Show Gantt"
        '
        'Button83
        '
        Me.Button83.Location = New System.Drawing.Point(6, 31)
        Me.Button83.Name = "Button83"
        Me.Button83.Size = New System.Drawing.Size(92, 23)
        Me.Button83.TabIndex = 9
        Me.Button83.Text = "Legend Color"
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(102, 36)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(33, 13)
        Me.Label195.TabIndex = 10
        Me.Label195.Text = "Black"
        '
        'CheckBox13
        '
        Me.CheckBox13.Location = New System.Drawing.Point(150, 34)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox13.TabIndex = 11
        Me.CheckBox13.Text = "Show Tasks"
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(150, 34)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox11.TabIndex = 12
        Me.CheckBox11.Text = "Show Tasks"
        Me.CheckBox11.Visible = False
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(256, 36)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(127, 13)
        Me.Label221.TabIndex = 13
        Me.Label221.Text = "Requested completion:"
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(392, 36)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(21, 13)
        Me.Label222.TabIndex = 14
        Me.Label222.Text = "N/A"
        '
        'CheckBox12
        '
        Me.CheckBox12.Location = New System.Drawing.Point(530, 34)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(160, 17)
        Me.CheckBox12.TabIndex = 15
        Me.CheckBox12.Text = "Hide Completed Items"
        '
        'Label272
        '
        Me.Label272.AutoSize = True
        Me.Label272.Location = New System.Drawing.Point(6, 61)
        Me.Label272.Name = "Label272"
        Me.Label272.Size = New System.Drawing.Size(57, 13)
        Me.Label272.TabIndex = 16
        Me.Label272.Text = "Template:"
        '
        'ComboBox23
        '
        Me.ComboBox23.Location = New System.Drawing.Point(66, 57)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox23.TabIndex = 17
        '
        'Button111
        '
        Me.Button111.Location = New System.Drawing.Point(220, 56)
        Me.Button111.Name = "Button111"
        Me.Button111.Size = New System.Drawing.Size(50, 23)
        Me.Button111.TabIndex = 18
        Me.Button111.Text = "Edit"
        '
        'Button112
        '
        Me.Button112.Location = New System.Drawing.Point(274, 56)
        Me.Button112.Name = "Button112"
        Me.Button112.Size = New System.Drawing.Size(56, 23)
        Me.Button112.TabIndex = 19
        Me.Button112.Text = "Delete"
        '
        'Button113
        '
        Me.Button113.Location = New System.Drawing.Point(334, 56)
        Me.Button113.Name = "Button113"
        Me.Button113.Size = New System.Drawing.Size(70, 23)
        Me.Button113.TabIndex = 20
        Me.Button113.Text = "Calendar"
        '
        'Label224
        '
        Me.Label224.Location = New System.Drawing.Point(410, 61)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(200, 13)
        Me.Label224.TabIndex = 21
        Me.Label224.Text = "HOURS:"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(614, 56)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(76, 23)
        Me.Button32.TabIndex = 22
        Me.Button32.Text = "Cancel"
        Me.Button32.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.DataGridView6)
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Location = New System.Drawing.Point(6, 82)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(684, 226)
        Me.Panel3.TabIndex = 23
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GanttChart1)
        Me.Panel4.Controls.Add(Me.HScrollBar1)
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(684, 226)
        Me.Panel4.TabIndex = 0
        '
        'GanttChart1
        '
        Me.GanttChart1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GanttChart1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.GanttChart1.Location = New System.Drawing.Point(0, 0)
        Me.GanttChart1.Name = "GanttChart1"
        Me.GanttChart1.Size = New System.Drawing.Size(684, 209)
        Me.GanttChart1.TabIndex = 0
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 209)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(684, 17)
        Me.HScrollBar1.TabIndex = 1
        '
        'DataGridView6
        '
        Me.DataGridView6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column22, Me.Column23, Me.Column30, Me.Column24, Me.Column25, Me.Column26, Me.Column27, Me.Column28, Me.Column29, Me.Column31, Me.Column32, Me.Column33, Me.Column34})
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.ContextMenuStrip = Me.ContextMenuStrip2
        Me.DataGridView6.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.RowHeadersVisible = False
        Me.DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView6.Size = New System.Drawing.Size(684, 226)
        Me.DataGridView6.TabIndex = 1
        '
        'Column22
        '
        Me.Column22.HeaderText = "Legend"
        Me.Column22.Name = "Column22"
        Me.Column22.Width = 60
        '
        'Column23
        '
        Me.Column23.HeaderText = "Phase"
        Me.Column23.Name = "Column23"
        Me.Column23.Width = 180
        '
        'Column30
        '
        Me.Column30.HeaderText = "Item"
        Me.Column30.Name = "Column30"
        Me.Column30.Width = 80
        '
        'Column24
        '
        Me.Column24.HeaderText = "Type"
        Me.Column24.Name = "Column24"
        Me.Column24.Width = 60
        '
        'Column25
        '
        Me.Column25.HeaderText = "Start Date"
        Me.Column25.Name = "Column25"
        Me.Column25.Width = 70
        '
        'Column26
        '
        Me.Column26.HeaderText = "Finish Date"
        Me.Column26.Name = "Column26"
        Me.Column26.Width = 70
        '
        'Column27
        '
        Me.Column27.HeaderText = "Hours"
        Me.Column27.Name = "Column27"
        Me.Column27.Width = 45
        '
        'Column28
        '
        Me.Column28.HeaderText = "Resource"
        Me.Column28.Name = "Column28"
        Me.Column28.Width = 70
        '
        'Column29
        '
        Me.Column29.HeaderText = "Task"
        Me.Column29.Name = "Column29"
        Me.Column29.Width = 45
        '
        'Column31
        '
        Me.Column31.HeaderText = "Dependencies"
        Me.Column31.Name = "Column31"
        Me.Column31.Width = 100
        '
        'Column32
        '
        Me.Column32.HeaderText = "Row ID"
        Me.Column32.Name = "Column32"
        Me.Column32.Width = 50
        '
        'Column33
        '
        Me.Column33.HeaderText = "Duration"
        Me.Column33.Name = "Column33"
        Me.Column33.Width = 45
        '
        'Column34
        '
        Me.Column34.HeaderText = "Status"
        Me.Column34.Name = "Column34"
        Me.Column34.Width = 100
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.CheckBox9)
        Me.TabPage9.Controls.Add(Me.CheckBox10)
        Me.TabPage9.Controls.Add(Me.Label273)
        Me.TabPage9.Controls.Add(Me.ComboBox24)
        Me.TabPage9.Controls.Add(Me.Button30)
        Me.TabPage9.Controls.Add(Me.Button31)
        Me.TabPage9.Controls.Add(Me.Label56)
        Me.TabPage9.Controls.Add(Me.ListBox6)
        Me.TabPage9.Controls.Add(Me.Label274)
        Me.TabPage9.Controls.Add(Me.ListBox2)
        Me.TabPage9.Controls.Add(Me.Label275)
        Me.TabPage9.Controls.Add(Me.TextBox2)
        Me.TabPage9.Controls.Add(Me.Label276)
        Me.TabPage9.Controls.Add(Me.TextBox3)
        Me.TabPage9.Controls.Add(Me.Label26)
        Me.TabPage9.Controls.Add(Me.TextBox128)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(696, 314)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Tasks"
        '
        'CheckBox9
        '
        Me.CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox9.Checked = True
        Me.CheckBox9.Location = New System.Drawing.Point(6, 6)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox9.TabIndex = 0
        Me.CheckBox9.Text = "Show open tasks"
        '
        'CheckBox10
        '
        Me.CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10.Checked = True
        Me.CheckBox10.Location = New System.Drawing.Point(130, 6)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(210, 17)
        Me.CheckBox10.TabIndex = 1
        Me.CheckBox10.Text = "Show completed and cancelled tasks"
        '
        'Label273
        '
        Me.Label273.AutoSize = True
        Me.Label273.Location = New System.Drawing.Point(352, 8)
        Me.Label273.Name = "Label273"
        Me.Label273.Size = New System.Drawing.Size(33, 13)
        Me.Label273.TabIndex = 2
        Me.Label273.Text = "User:"
        '
        'ComboBox24
        '
        Me.ComboBox24.Location = New System.Drawing.Point(386, 4)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox24.TabIndex = 3
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(510, 3)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(88, 23)
        Me.Button30.TabIndex = 4
        Me.Button30.Text = "Assign Task"
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(602, 3)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(88, 23)
        Me.Button31.TabIndex = 5
        Me.Button31.Text = "Update Task"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 30)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(92, 13)
        Me.Label56.TabIndex = 6
        Me.Label56.Text = "No Tasks Found."
        '
        'ListBox6
        '
        Me.ListBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox6.Location = New System.Drawing.Point(6, 46)
        Me.ListBox6.Name = "ListBox6"
        Me.ListBox6.Size = New System.Drawing.Size(684, 121)
        Me.ListBox6.TabIndex = 7
        '
        'Label274
        '
        Me.Label274.AutoSize = True
        Me.Label274.Location = New System.Drawing.Point(6, 172)
        Me.Label274.Name = "Label274"
        Me.Label274.Size = New System.Drawing.Size(86, 13)
        Me.Label274.TabIndex = 8
        Me.Label274.Text = "Overdue tasks:"
        '
        'ListBox2
        '
        Me.ListBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBox2.Location = New System.Drawing.Point(6, 188)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(200, 108)
        Me.ListBox2.TabIndex = 9
        '
        'Label275
        '
        Me.Label275.AutoSize = True
        Me.Label275.Location = New System.Drawing.Point(212, 172)
        Me.Label275.Name = "Label275"
        Me.Label275.Size = New System.Drawing.Size(74, 13)
        Me.Label275.TabIndex = 10
        Me.Label275.Text = "Description:"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(212, 188)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox2.Size = New System.Drawing.Size(260, 108)
        Me.TextBox2.TabIndex = 11
        '
        'Label276
        '
        Me.Label276.AutoSize = True
        Me.Label276.Location = New System.Drawing.Point(478, 172)
        Me.Label276.Name = "Label276"
        Me.Label276.Size = New System.Drawing.Size(39, 13)
        Me.Label276.TabIndex = 12
        Me.Label276.Text = "Notes:"
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Location = New System.Drawing.Point(478, 188)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox3.Size = New System.Drawing.Size(212, 80)
        Me.TextBox3.TabIndex = 13
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(478, 277)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(39, 13)
        Me.Label26.TabIndex = 14
        Me.Label26.Text = "Hours:"
        '
        'TextBox128
        '
        Me.TextBox128.Location = New System.Drawing.Point(520, 274)
        Me.TextBox128.Name = "TextBox128"
        Me.TextBox128.Size = New System.Drawing.Size(60, 20)
        Me.TextBox128.TabIndex = 15
        Me.TextBox128.Text = "0"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label159)
        Me.TabPage3.Controls.Add(Me.ComboBox11)
        Me.TabPage3.Controls.Add(Me.Label277)
        Me.TabPage3.Controls.Add(Me.TextBox108)
        Me.TabPage3.Controls.Add(Me.Label278)
        Me.TabPage3.Controls.Add(Me.TextBox109)
        Me.TabPage3.Controls.Add(Me.TextBox110)
        Me.TabPage3.Controls.Add(Me.Button51)
        Me.TabPage3.Controls.Add(Me.Button52)
        Me.TabPage3.Controls.Add(Me.Button50)
        Me.TabPage3.Controls.Add(Me.Button48)
        Me.TabPage3.Controls.Add(Me.Button49)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(696, 314)
        Me.TabPage3.TabIndex = 9
        Me.TabPage3.Text = "Validation"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(6, 8)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(110, 13)
        Me.Label159.TabIndex = 0
        Me.Label159.Text = "Validation method:"
        Me.Label159.Visible = False
        '
        'ComboBox11
        '
        Me.ComboBox11.Location = New System.Drawing.Point(110, 4)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox11.TabIndex = 1
        Me.ComboBox11.Visible = False
        '
        'Label277
        '
        Me.Label277.AutoSize = True
        Me.Label277.Location = New System.Drawing.Point(6, 32)
        Me.Label277.Name = "Label277"
        Me.Label277.Size = New System.Drawing.Size(98, 13)
        Me.Label277.TabIndex = 2
        Me.Label277.Text = "Validation plan:"
        '
        'TextBox108
        '
        Me.TextBox108.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox108.Location = New System.Drawing.Point(6, 48)
        Me.TextBox108.Multiline = True
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.ReadOnly = True
        Me.TextBox108.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox108.Size = New System.Drawing.Size(340, 176)
        Me.TextBox108.TabIndex = 3
        '
        'Label278
        '
        Me.Label278.AutoSize = True
        Me.Label278.Location = New System.Drawing.Point(352, 32)
        Me.Label278.Name = "Label278"
        Me.Label278.Size = New System.Drawing.Size(116, 13)
        Me.Label278.TabIndex = 4
        Me.Label278.Text = "Validation results:"
        '
        'TextBox109
        '
        Me.TextBox109.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox109.Location = New System.Drawing.Point(352, 48)
        Me.TextBox109.Multiline = True
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.ReadOnly = True
        Me.TextBox109.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox109.Size = New System.Drawing.Size(338, 176)
        Me.TextBox109.TabIndex = 5
        '
        'TextBox110
        '
        Me.TextBox110.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox110.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBox110.Location = New System.Drawing.Point(6, 228)
        Me.TextBox110.Multiline = True
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.ReadOnly = True
        Me.TextBox110.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox110.Size = New System.Drawing.Size(684, 48)
        Me.TextBox110.TabIndex = 6
        '
        'Button51
        '
        Me.Button51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button51.Location = New System.Drawing.Point(6, 282)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(130, 23)
        Me.Button51.TabIndex = 7
        Me.Button51.Text = "Edit Validation Plan"
        '
        'Button52
        '
        Me.Button52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button52.Location = New System.Drawing.Point(140, 282)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(80, 23)
        Me.Button52.TabIndex = 8
        Me.Button52.Text = "Save Plan"
        Me.Button52.Visible = False
        '
        'Button50
        '
        Me.Button50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button50.Location = New System.Drawing.Point(224, 282)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(140, 23)
        Me.Button50.TabIndex = 9
        Me.Button50.Text = "Edit Validation Results"
        '
        'Button48
        '
        Me.Button48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button48.Location = New System.Drawing.Point(368, 282)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(100, 23)
        Me.Button48.TabIndex = 10
        Me.Button48.Text = "Save Results"
        '
        'Button49
        '
        Me.Button49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button49.Location = New System.Drawing.Point(472, 282)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(100, 23)
        Me.Button49.TabIndex = 11
        Me.Button49.Text = "Mark Complete"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage20)
        Me.TabControl2.Controls.Add(Me.TabPage22)
        Me.TabControl2.Controls.Add(Me.TabPage23)
        Me.TabControl2.Controls.Add(Me.TabPage10)
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Controls.Add(Me.TabPage13)
        Me.TabControl2.Controls.Add(Me.TabPage14)
        Me.TabControl2.Controls.Add(Me.TabPage15)
        Me.TabControl2.Controls.Add(Me.TabPage19)
        Me.TabControl2.Controls.Add(Me.TabPage21)
        Me.TabControl2.Controls.Add(Me.TabPage17)
        Me.TabControl2.Controls.Add(Me.TabPage24)
        Me.TabControl2.Controls.Add(Me.TabPage25)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(704, 276)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage20
        '
        Me.TabPage20.Controls.Add(Me.CheckBox14)
        Me.TabPage20.Controls.Add(Me.RichTextBox1)
        Me.TabPage20.Location = New System.Drawing.Point(4, 40)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Size = New System.Drawing.Size(696, 228)
        Me.TabPage20.TabIndex = 0
        Me.TabPage20.Text = "Summary"
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(6, 4)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(320, 17)
        Me.CheckBox14.TabIndex = 0
        Me.CheckBox14.Text = "Include meetings, tasks and journals in the summary"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Location = New System.Drawing.Point(6, 24)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(684, 198)
        Me.RichTextBox1.TabIndex = 1
        '
        'TabPage22
        '
        Me.TabPage22.Controls.Add(Me.TextBox6)
        Me.TabPage22.Controls.Add(Me.Label279)
        Me.TabPage22.Controls.Add(Me.TextBox5)
        Me.TabPage22.Controls.Add(Me.Button11)
        Me.TabPage22.Location = New System.Drawing.Point(4, 40)
        Me.TabPage22.Name = "TabPage22"
        Me.TabPage22.Size = New System.Drawing.Size(696, 228)
        Me.TabPage22.TabIndex = 1
        Me.TabPage22.Text = "Log"
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.Location = New System.Drawing.Point(6, 6)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox6.Size = New System.Drawing.Size(684, 188)
        Me.TextBox6.TabIndex = 0
        '
        'Label279
        '
        Me.Label279.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label279.AutoSize = True
        Me.Label279.Location = New System.Drawing.Point(6, 204)
        Me.Label279.Name = "Label279"
        Me.Label279.Size = New System.Drawing.Size(86, 13)
        Me.Label279.TabIndex = 1
        Me.Label279.Text = "New log entry:"
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Location = New System.Drawing.Point(90, 201)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(500, 20)
        Me.TextBox5.TabIndex = 2
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.Location = New System.Drawing.Point(596, 199)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(94, 23)
        Me.Button11.TabIndex = 3
        Me.Button11.Text = "Add to Log"
        '
        'TabPage23
        '
        Me.TabPage23.Controls.Add(Me.Label225)
        Me.TabPage23.Controls.Add(Me.TextBox129)
        Me.TabPage23.Controls.Add(Me.Button116)
        Me.TabPage23.Controls.Add(Me.Button117)
        Me.TabPage23.Location = New System.Drawing.Point(4, 40)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Size = New System.Drawing.Size(696, 228)
        Me.TabPage23.TabIndex = 2
        Me.TabPage23.Text = "Product"
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(6, 6)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(98, 13)
        Me.Label225.TabIndex = 0
        Me.Label225.Text = "Product journal:"
        '
        'TextBox129
        '
        Me.TextBox129.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox129.Location = New System.Drawing.Point(6, 22)
        Me.TextBox129.Multiline = True
        Me.TextBox129.Name = "TextBox129"
        Me.TextBox129.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox129.Size = New System.Drawing.Size(684, 172)
        Me.TextBox129.TabIndex = 1
        '
        'Button116
        '
        Me.Button116.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button116.Enabled = False
        Me.Button116.Location = New System.Drawing.Point(6, 198)
        Me.Button116.Name = "Button116"
        Me.Button116.Size = New System.Drawing.Size(90, 23)
        Me.Button116.TabIndex = 2
        Me.Button116.Text = "Save"
        '
        'Button117
        '
        Me.Button117.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button117.Enabled = False
        Me.Button117.Location = New System.Drawing.Point(100, 198)
        Me.Button117.Name = "Button117"
        Me.Button117.Size = New System.Drawing.Size(90, 23)
        Me.Button117.TabIndex = 3
        Me.Button117.Text = "Cancel"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label50)
        Me.TabPage10.Controls.Add(Me.TextBox7)
        Me.TabPage10.Controls.Add(Me.Button88)
        Me.TabPage10.Controls.Add(Me.Button95)
        Me.TabPage10.Location = New System.Drawing.Point(4, 40)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(696, 228)
        Me.TabPage10.TabIndex = 3
        Me.TabPage10.Text = "Engineering"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 6)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(122, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Engineering journal:"
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Location = New System.Drawing.Point(6, 22)
        Me.TextBox7.Multiline = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox7.Size = New System.Drawing.Size(684, 172)
        Me.TextBox7.TabIndex = 1
        '
        'Button88
        '
        Me.Button88.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button88.Enabled = False
        Me.Button88.Location = New System.Drawing.Point(6, 198)
        Me.Button88.Name = "Button88"
        Me.Button88.Size = New System.Drawing.Size(90, 23)
        Me.Button88.TabIndex = 2
        Me.Button88.Text = "Save"
        '
        'Button95
        '
        Me.Button95.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button95.Enabled = False
        Me.Button95.Location = New System.Drawing.Point(100, 198)
        Me.Button95.Name = "Button95"
        Me.Button95.Size = New System.Drawing.Size(90, 23)
        Me.Button95.TabIndex = 3
        Me.Button95.Text = "Cancel"
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label51)
        Me.TabPage11.Controls.Add(Me.TextBox14)
        Me.TabPage11.Controls.Add(Me.Button89)
        Me.TabPage11.Controls.Add(Me.Button96)
        Me.TabPage11.Location = New System.Drawing.Point(4, 40)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(696, 228)
        Me.TabPage11.TabIndex = 4
        Me.TabPage11.Text = "Purchasing"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(116, 13)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Purchasing journal:"
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox14.Location = New System.Drawing.Point(6, 22)
        Me.TextBox14.Multiline = True
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox14.Size = New System.Drawing.Size(684, 172)
        Me.TextBox14.TabIndex = 1
        '
        'Button89
        '
        Me.Button89.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button89.Enabled = False
        Me.Button89.Location = New System.Drawing.Point(6, 198)
        Me.Button89.Name = "Button89"
        Me.Button89.Size = New System.Drawing.Size(90, 23)
        Me.Button89.TabIndex = 2
        Me.Button89.Text = "Save"
        '
        'Button96
        '
        Me.Button96.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button96.Enabled = False
        Me.Button96.Location = New System.Drawing.Point(100, 198)
        Me.Button96.Name = "Button96"
        Me.Button96.Size = New System.Drawing.Size(90, 23)
        Me.Button96.TabIndex = 3
        Me.Button96.Text = "Cancel"
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label52)
        Me.TabPage12.Controls.Add(Me.TextBox15)
        Me.TabPage12.Controls.Add(Me.Button90)
        Me.TabPage12.Controls.Add(Me.Button97)
        Me.TabPage12.Location = New System.Drawing.Point(4, 40)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(696, 228)
        Me.TabPage12.TabIndex = 5
        Me.TabPage12.Text = "Production"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 6)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(116, 13)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "Production journal:"
        '
        'TextBox15
        '
        Me.TextBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox15.Location = New System.Drawing.Point(6, 22)
        Me.TextBox15.Multiline = True
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox15.Size = New System.Drawing.Size(684, 172)
        Me.TextBox15.TabIndex = 1
        '
        'Button90
        '
        Me.Button90.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button90.Enabled = False
        Me.Button90.Location = New System.Drawing.Point(6, 198)
        Me.Button90.Name = "Button90"
        Me.Button90.Size = New System.Drawing.Size(90, 23)
        Me.Button90.TabIndex = 2
        Me.Button90.Text = "Save"
        '
        'Button97
        '
        Me.Button97.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button97.Enabled = False
        Me.Button97.Location = New System.Drawing.Point(100, 198)
        Me.Button97.Name = "Button97"
        Me.Button97.Size = New System.Drawing.Size(90, 23)
        Me.Button97.TabIndex = 3
        Me.Button97.Text = "Cancel"
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.Label53)
        Me.TabPage13.Controls.Add(Me.TextBox16)
        Me.TabPage13.Controls.Add(Me.Button91)
        Me.TabPage13.Controls.Add(Me.Button98)
        Me.TabPage13.Location = New System.Drawing.Point(4, 40)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(696, 228)
        Me.TabPage13.TabIndex = 6
        Me.TabPage13.Text = "Marketing"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(6, 6)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(110, 13)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "Marketing journal:"
        '
        'TextBox16
        '
        Me.TextBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox16.Location = New System.Drawing.Point(6, 22)
        Me.TextBox16.Multiline = True
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox16.Size = New System.Drawing.Size(684, 172)
        Me.TextBox16.TabIndex = 1
        '
        'Button91
        '
        Me.Button91.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button91.Enabled = False
        Me.Button91.Location = New System.Drawing.Point(6, 198)
        Me.Button91.Name = "Button91"
        Me.Button91.Size = New System.Drawing.Size(90, 23)
        Me.Button91.TabIndex = 2
        Me.Button91.Text = "Save"
        '
        'Button98
        '
        Me.Button98.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button98.Enabled = False
        Me.Button98.Location = New System.Drawing.Point(100, 198)
        Me.Button98.Name = "Button98"
        Me.Button98.Size = New System.Drawing.Size(90, 23)
        Me.Button98.TabIndex = 3
        Me.Button98.Text = "Cancel"
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Label54)
        Me.TabPage14.Controls.Add(Me.TextBox17)
        Me.TabPage14.Controls.Add(Me.Button92)
        Me.TabPage14.Controls.Add(Me.Button99)
        Me.TabPage14.Location = New System.Drawing.Point(4, 40)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(696, 228)
        Me.TabPage14.TabIndex = 7
        Me.TabPage14.Text = "Sales"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 6)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(86, 13)
        Me.Label54.TabIndex = 0
        Me.Label54.Text = "Sales journal:"
        '
        'TextBox17
        '
        Me.TextBox17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox17.Location = New System.Drawing.Point(6, 22)
        Me.TextBox17.Multiline = True
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox17.Size = New System.Drawing.Size(684, 172)
        Me.TextBox17.TabIndex = 1
        '
        'Button92
        '
        Me.Button92.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button92.Enabled = False
        Me.Button92.Location = New System.Drawing.Point(6, 198)
        Me.Button92.Name = "Button92"
        Me.Button92.Size = New System.Drawing.Size(90, 23)
        Me.Button92.TabIndex = 2
        Me.Button92.Text = "Save"
        '
        'Button99
        '
        Me.Button99.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button99.Enabled = False
        Me.Button99.Location = New System.Drawing.Point(100, 198)
        Me.Button99.Name = "Button99"
        Me.Button99.Size = New System.Drawing.Size(90, 23)
        Me.Button99.TabIndex = 3
        Me.Button99.Text = "Cancel"
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.Label55)
        Me.TabPage15.Controls.Add(Me.TextBox18)
        Me.TabPage15.Controls.Add(Me.Button93)
        Me.TabPage15.Controls.Add(Me.Button100)
        Me.TabPage15.Location = New System.Drawing.Point(4, 40)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(696, 228)
        Me.TabPage15.TabIndex = 8
        Me.TabPage15.Text = "Admin."
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(6, 6)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(139, 13)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "Administrative journal:"
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox18.Location = New System.Drawing.Point(6, 22)
        Me.TextBox18.Multiline = True
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox18.Size = New System.Drawing.Size(684, 172)
        Me.TextBox18.TabIndex = 1
        '
        'Button93
        '
        Me.Button93.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button93.Enabled = False
        Me.Button93.Location = New System.Drawing.Point(6, 198)
        Me.Button93.Name = "Button93"
        Me.Button93.Size = New System.Drawing.Size(90, 23)
        Me.Button93.TabIndex = 2
        Me.Button93.Text = "Save"
        '
        'Button100
        '
        Me.Button100.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button100.Enabled = False
        Me.Button100.Location = New System.Drawing.Point(100, 198)
        Me.Button100.Name = "Button100"
        Me.Button100.Size = New System.Drawing.Size(90, 23)
        Me.Button100.TabIndex = 3
        Me.Button100.Text = "Cancel"
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.Label160)
        Me.TabPage19.Controls.Add(Me.TextBox111)
        Me.TabPage19.Controls.Add(Me.Button94)
        Me.TabPage19.Controls.Add(Me.Button101)
        Me.TabPage19.Location = New System.Drawing.Point(4, 40)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Size = New System.Drawing.Size(696, 228)
        Me.TabPage19.TabIndex = 9
        Me.TabPage19.Text = "Quality"
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(6, 6)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(98, 13)
        Me.Label160.TabIndex = 0
        Me.Label160.Text = "Quality journal:"
        '
        'TextBox111
        '
        Me.TextBox111.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox111.Location = New System.Drawing.Point(6, 22)
        Me.TextBox111.Multiline = True
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox111.Size = New System.Drawing.Size(684, 172)
        Me.TextBox111.TabIndex = 1
        '
        'Button94
        '
        Me.Button94.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button94.Enabled = False
        Me.Button94.Location = New System.Drawing.Point(6, 198)
        Me.Button94.Name = "Button94"
        Me.Button94.Size = New System.Drawing.Size(90, 23)
        Me.Button94.TabIndex = 2
        Me.Button94.Text = "Save"
        '
        'Button101
        '
        Me.Button101.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button101.Enabled = False
        Me.Button101.Location = New System.Drawing.Point(100, 198)
        Me.Button101.Name = "Button101"
        Me.Button101.Size = New System.Drawing.Size(90, 23)
        Me.Button101.TabIndex = 3
        Me.Button101.Text = "Cancel"
        '
        'TabPage21
        '
        Me.TabPage21.Controls.Add(Me.Label49)
        Me.TabPage21.Controls.Add(Me.TextBox4)
        Me.TabPage21.Controls.Add(Me.Label186)
        Me.TabPage21.Controls.Add(Me.TextBox124)
        Me.TabPage21.Controls.Add(Me.Button106)
        Me.TabPage21.Controls.Add(Me.Button107)
        Me.TabPage21.Location = New System.Drawing.Point(4, 40)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Size = New System.Drawing.Size(696, 228)
        Me.TabPage21.TabIndex = 10
        Me.TabPage21.Text = "Affected"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 6)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(92, 13)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Affected parts:"
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Location = New System.Drawing.Point(6, 22)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox4.Size = New System.Drawing.Size(340, 172)
        Me.TextBox4.TabIndex = 1
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(352, 6)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(145, 13)
        Me.Label186.TabIndex = 2
        Me.Label186.Text = "Forecast affected parts:"
        '
        'TextBox124
        '
        Me.TextBox124.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox124.Location = New System.Drawing.Point(352, 22)
        Me.TextBox124.Multiline = True
        Me.TextBox124.Name = "TextBox124"
        Me.TextBox124.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox124.Size = New System.Drawing.Size(338, 172)
        Me.TextBox124.TabIndex = 3
        '
        'Button106
        '
        Me.Button106.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button106.Enabled = False
        Me.Button106.Location = New System.Drawing.Point(6, 198)
        Me.Button106.Name = "Button106"
        Me.Button106.Size = New System.Drawing.Size(90, 23)
        Me.Button106.TabIndex = 4
        Me.Button106.Text = "Save"
        '
        'Button107
        '
        Me.Button107.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button107.Enabled = False
        Me.Button107.Location = New System.Drawing.Point(100, 198)
        Me.Button107.Name = "Button107"
        Me.Button107.Size = New System.Drawing.Size(90, 23)
        Me.Button107.TabIndex = 5
        Me.Button107.Text = "Cancel"
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.Label280)
        Me.TabPage17.Controls.Add(Me.Label281)
        Me.TabPage17.Controls.Add(Me.Label282)
        Me.TabPage17.Controls.Add(Me.Label283)
        Me.TabPage17.Controls.Add(Me.TextBox82)
        Me.TabPage17.Controls.Add(Me.TextBox113)
        Me.TabPage17.Controls.Add(Me.TextBox78)
        Me.TabPage17.Controls.Add(Me.TextBox79)
        Me.TabPage17.Controls.Add(Me.TextBox83)
        Me.TabPage17.Controls.Add(Me.TextBox114)
        Me.TabPage17.Controls.Add(Me.TextBox84)
        Me.TabPage17.Controls.Add(Me.TextBox85)
        Me.TabPage17.Controls.Add(Me.TextBox86)
        Me.TabPage17.Controls.Add(Me.TextBox115)
        Me.TabPage17.Controls.Add(Me.TextBox87)
        Me.TabPage17.Controls.Add(Me.TextBox88)
        Me.TabPage17.Controls.Add(Me.TextBox89)
        Me.TabPage17.Controls.Add(Me.TextBox116)
        Me.TabPage17.Controls.Add(Me.TextBox90)
        Me.TabPage17.Controls.Add(Me.TextBox91)
        Me.TabPage17.Controls.Add(Me.TextBox92)
        Me.TabPage17.Controls.Add(Me.TextBox117)
        Me.TabPage17.Controls.Add(Me.TextBox93)
        Me.TabPage17.Controls.Add(Me.TextBox94)
        Me.TabPage17.Controls.Add(Me.TextBox95)
        Me.TabPage17.Controls.Add(Me.TextBox118)
        Me.TabPage17.Controls.Add(Me.TextBox96)
        Me.TabPage17.Controls.Add(Me.TextBox97)
        Me.TabPage17.Controls.Add(Me.TextBox98)
        Me.TabPage17.Controls.Add(Me.TextBox119)
        Me.TabPage17.Controls.Add(Me.TextBox99)
        Me.TabPage17.Controls.Add(Me.TextBox100)
        Me.TabPage17.Controls.Add(Me.TextBox101)
        Me.TabPage17.Controls.Add(Me.TextBox120)
        Me.TabPage17.Controls.Add(Me.TextBox102)
        Me.TabPage17.Controls.Add(Me.TextBox103)
        Me.TabPage17.Controls.Add(Me.TextBox104)
        Me.TabPage17.Controls.Add(Me.TextBox121)
        Me.TabPage17.Controls.Add(Me.TextBox105)
        Me.TabPage17.Controls.Add(Me.TextBox106)
        Me.TabPage17.Controls.Add(Me.Label284)
        Me.TabPage17.Controls.Add(Me.TextBox80)
        Me.TabPage17.Controls.Add(Me.Label285)
        Me.TabPage17.Controls.Add(Me.TextBox81)
        Me.TabPage17.Controls.Add(Me.Label286)
        Me.TabPage17.Controls.Add(Me.TextBox107)
        Me.TabPage17.Controls.Add(Me.Label287)
        Me.TabPage17.Controls.Add(Me.TextBox112)
        Me.TabPage17.Controls.Add(Me.Button102)
        Me.TabPage17.Controls.Add(Me.Button103)
        Me.TabPage17.AutoScroll = True
        Me.TabPage17.Location = New System.Drawing.Point(4, 40)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(696, 228)
        Me.TabPage17.TabIndex = 11
        Me.TabPage17.Text = "Pricing"
        '
        'Label280
        '
        Me.Label280.AutoSize = True
        Me.Label280.Location = New System.Drawing.Point(6, 4)
        Me.Label280.Name = "Label280"
        Me.Label280.Size = New System.Drawing.Size(63, 13)
        Me.Label280.TabIndex = 0
        Me.Label280.Text = "Product ID"
        '
        'Label281
        '
        Me.Label281.AutoSize = True
        Me.Label281.Location = New System.Drawing.Point(136, 4)
        Me.Label281.Name = "Label281"
        Me.Label281.Size = New System.Drawing.Size(86, 13)
        Me.Label281.TabIndex = 1
        Me.Label281.Text = "Product family"
        '
        'Label282
        '
        Me.Label282.AutoSize = True
        Me.Label282.Location = New System.Drawing.Point(266, 4)
        Me.Label282.Name = "Label282"
        Me.Label282.Size = New System.Drawing.Size(27, 13)
        Me.Label282.TabIndex = 2
        Me.Label282.Text = "Cost"
        '
        'Label283
        '
        Me.Label283.AutoSize = True
        Me.Label283.Location = New System.Drawing.Point(336, 4)
        Me.Label283.Name = "Label283"
        Me.Label283.Size = New System.Drawing.Size(27, 13)
        Me.Label283.TabIndex = 3
        Me.Label283.Text = "MSRP"
        '
        'TextBox82
        '
        Me.TextBox82.Location = New System.Drawing.Point(6, 20)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(126, 20)
        Me.TextBox82.TabIndex = 4
        '
        'TextBox113
        '
        Me.TextBox113.Location = New System.Drawing.Point(136, 20)
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox113.Size = New System.Drawing.Size(126, 20)
        Me.TextBox113.TabIndex = 5
        '
        'TextBox78
        '
        Me.TextBox78.Location = New System.Drawing.Point(266, 20)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(66, 20)
        Me.TextBox78.TabIndex = 6
        '
        'TextBox79
        '
        Me.TextBox79.Location = New System.Drawing.Point(336, 20)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(66, 20)
        Me.TextBox79.TabIndex = 7
        '
        'TextBox83
        '
        Me.TextBox83.Location = New System.Drawing.Point(6, 42)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(126, 20)
        Me.TextBox83.TabIndex = 8
        '
        'TextBox114
        '
        Me.TextBox114.Location = New System.Drawing.Point(136, 42)
        Me.TextBox114.Name = "TextBox114"
        Me.TextBox114.Size = New System.Drawing.Size(126, 20)
        Me.TextBox114.TabIndex = 9
        '
        'TextBox84
        '
        Me.TextBox84.Location = New System.Drawing.Point(266, 42)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(66, 20)
        Me.TextBox84.TabIndex = 10
        '
        'TextBox85
        '
        Me.TextBox85.Location = New System.Drawing.Point(336, 42)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(66, 20)
        Me.TextBox85.TabIndex = 11
        '
        'TextBox86
        '
        Me.TextBox86.Location = New System.Drawing.Point(6, 64)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(126, 20)
        Me.TextBox86.TabIndex = 12
        '
        'TextBox115
        '
        Me.TextBox115.Location = New System.Drawing.Point(136, 64)
        Me.TextBox115.Name = "TextBox115"
        Me.TextBox115.Size = New System.Drawing.Size(126, 20)
        Me.TextBox115.TabIndex = 13
        '
        'TextBox87
        '
        Me.TextBox87.Location = New System.Drawing.Point(266, 64)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(66, 20)
        Me.TextBox87.TabIndex = 14
        '
        'TextBox88
        '
        Me.TextBox88.Location = New System.Drawing.Point(336, 64)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(66, 20)
        Me.TextBox88.TabIndex = 15
        '
        'TextBox89
        '
        Me.TextBox89.Location = New System.Drawing.Point(6, 86)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(126, 20)
        Me.TextBox89.TabIndex = 16
        '
        'TextBox116
        '
        Me.TextBox116.Location = New System.Drawing.Point(136, 86)
        Me.TextBox116.Name = "TextBox116"
        Me.TextBox116.Size = New System.Drawing.Size(126, 20)
        Me.TextBox116.TabIndex = 17
        '
        'TextBox90
        '
        Me.TextBox90.Location = New System.Drawing.Point(266, 86)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(66, 20)
        Me.TextBox90.TabIndex = 18
        '
        'TextBox91
        '
        Me.TextBox91.Location = New System.Drawing.Point(336, 86)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(66, 20)
        Me.TextBox91.TabIndex = 19
        '
        'TextBox92
        '
        Me.TextBox92.Location = New System.Drawing.Point(6, 108)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(126, 20)
        Me.TextBox92.TabIndex = 20
        '
        'TextBox117
        '
        Me.TextBox117.Location = New System.Drawing.Point(136, 108)
        Me.TextBox117.Name = "TextBox117"
        Me.TextBox117.Size = New System.Drawing.Size(126, 20)
        Me.TextBox117.TabIndex = 21
        '
        'TextBox93
        '
        Me.TextBox93.Location = New System.Drawing.Point(266, 108)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(66, 20)
        Me.TextBox93.TabIndex = 22
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(336, 108)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(66, 20)
        Me.TextBox94.TabIndex = 23
        '
        'TextBox95
        '
        Me.TextBox95.Location = New System.Drawing.Point(6, 130)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(126, 20)
        Me.TextBox95.TabIndex = 24
        '
        'TextBox118
        '
        Me.TextBox118.Location = New System.Drawing.Point(136, 130)
        Me.TextBox118.Name = "TextBox118"
        Me.TextBox118.Size = New System.Drawing.Size(126, 20)
        Me.TextBox118.TabIndex = 25
        '
        'TextBox96
        '
        Me.TextBox96.Location = New System.Drawing.Point(266, 130)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(66, 20)
        Me.TextBox96.TabIndex = 26
        '
        'TextBox97
        '
        Me.TextBox97.Location = New System.Drawing.Point(336, 130)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(66, 20)
        Me.TextBox97.TabIndex = 27
        '
        'TextBox98
        '
        Me.TextBox98.Location = New System.Drawing.Point(6, 152)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(126, 20)
        Me.TextBox98.TabIndex = 28
        '
        'TextBox119
        '
        Me.TextBox119.Location = New System.Drawing.Point(136, 152)
        Me.TextBox119.Name = "TextBox119"
        Me.TextBox119.Size = New System.Drawing.Size(126, 20)
        Me.TextBox119.TabIndex = 29
        '
        'TextBox99
        '
        Me.TextBox99.Location = New System.Drawing.Point(266, 152)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.Size = New System.Drawing.Size(66, 20)
        Me.TextBox99.TabIndex = 30
        '
        'TextBox100
        '
        Me.TextBox100.Location = New System.Drawing.Point(336, 152)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(66, 20)
        Me.TextBox100.TabIndex = 31
        '
        'TextBox101
        '
        Me.TextBox101.Location = New System.Drawing.Point(6, 174)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(126, 20)
        Me.TextBox101.TabIndex = 32
        '
        'TextBox120
        '
        Me.TextBox120.Location = New System.Drawing.Point(136, 174)
        Me.TextBox120.Name = "TextBox120"
        Me.TextBox120.Size = New System.Drawing.Size(126, 20)
        Me.TextBox120.TabIndex = 33
        '
        'TextBox102
        '
        Me.TextBox102.Location = New System.Drawing.Point(266, 174)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(66, 20)
        Me.TextBox102.TabIndex = 34
        '
        'TextBox103
        '
        Me.TextBox103.Location = New System.Drawing.Point(336, 174)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.Size = New System.Drawing.Size(66, 20)
        Me.TextBox103.TabIndex = 35
        '
        'TextBox104
        '
        Me.TextBox104.Location = New System.Drawing.Point(6, 196)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.Size = New System.Drawing.Size(126, 20)
        Me.TextBox104.TabIndex = 36
        '
        'TextBox121
        '
        Me.TextBox121.Location = New System.Drawing.Point(136, 196)
        Me.TextBox121.Name = "TextBox121"
        Me.TextBox121.Size = New System.Drawing.Size(126, 20)
        Me.TextBox121.TabIndex = 37
        '
        'TextBox105
        '
        Me.TextBox105.Location = New System.Drawing.Point(266, 196)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(66, 20)
        Me.TextBox105.TabIndex = 38
        '
        'TextBox106
        '
        Me.TextBox106.Location = New System.Drawing.Point(336, 196)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.Size = New System.Drawing.Size(66, 20)
        Me.TextBox106.TabIndex = 39
        '
        'Label284
        '
        Me.Label284.AutoSize = True
        Me.Label284.Location = New System.Drawing.Point(410, 4)
        Me.Label284.Name = "Label284"
        Me.Label284.Size = New System.Drawing.Size(98, 13)
        Me.Label284.TabIndex = 40
        Me.Label284.Text = "Pricing formula:"
        '
        'TextBox80
        '
        Me.TextBox80.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox80.Location = New System.Drawing.Point(410, 20)
        Me.TextBox80.Multiline = True
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox80.Size = New System.Drawing.Size(280, 50)
        Me.TextBox80.TabIndex = 41
        '
        'Label285
        '
        Me.Label285.AutoSize = True
        Me.Label285.Location = New System.Drawing.Point(410, 74)
        Me.Label285.Name = "Label285"
        Me.Label285.Size = New System.Drawing.Size(110, 13)
        Me.Label285.TabIndex = 42
        Me.Label285.Text = "Pricing rationale:"
        '
        'TextBox81
        '
        Me.TextBox81.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox81.Location = New System.Drawing.Point(410, 90)
        Me.TextBox81.Multiline = True
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox81.Size = New System.Drawing.Size(280, 50)
        Me.TextBox81.TabIndex = 43
        '
        'Label286
        '
        Me.Label286.AutoSize = True
        Me.Label286.Location = New System.Drawing.Point(410, 147)
        Me.Label286.Name = "Label286"
        Me.Label286.Size = New System.Drawing.Size(127, 13)
        Me.Label286.TabIndex = 44
        Me.Label286.Text = "Total prototype cost:"
        '
        'TextBox107
        '
        Me.TextBox107.Location = New System.Drawing.Point(530, 144)
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.Size = New System.Drawing.Size(70, 20)
        Me.TextBox107.TabIndex = 45
        '
        'Label287
        '
        Me.Label287.AutoSize = True
        Me.Label287.Location = New System.Drawing.Point(410, 171)
        Me.Label287.Name = "Label287"
        Me.Label287.Size = New System.Drawing.Size(68, 13)
        Me.Label287.TabIndex = 46
        Me.Label287.Text = "Calculated:"
        '
        'TextBox112
        '
        Me.TextBox112.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBox112.Location = New System.Drawing.Point(530, 168)
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.ReadOnly = True
        Me.TextBox112.Size = New System.Drawing.Size(160, 20)
        Me.TextBox112.TabIndex = 47
        '
        'Button102
        '
        Me.Button102.Enabled = False
        Me.Button102.Location = New System.Drawing.Point(410, 194)
        Me.Button102.Name = "Button102"
        Me.Button102.Size = New System.Drawing.Size(90, 23)
        Me.Button102.TabIndex = 48
        Me.Button102.Text = "Save"
        '
        'Button103
        '
        Me.Button103.Enabled = False
        Me.Button103.Location = New System.Drawing.Point(504, 194)
        Me.Button103.Name = "Button103"
        Me.Button103.Size = New System.Drawing.Size(90, 23)
        Me.Button103.TabIndex = 49
        Me.Button103.Text = "Cancel"
        '
        'TabPage24
        '
        Me.TabPage24.Controls.Add(Me.Label227)
        Me.TabPage24.Controls.Add(Me.TextBox130)
        Me.TabPage24.Controls.Add(Me.Button118)
        Me.TabPage24.Controls.Add(Me.Button119)
        Me.TabPage24.Location = New System.Drawing.Point(4, 40)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Size = New System.Drawing.Size(696, 228)
        Me.TabPage24.TabIndex = 12
        Me.TabPage24.Text = "Scope Memo"
        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(6, 6)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(68, 13)
        Me.Label227.TabIndex = 0
        Me.Label227.Text = "Scope memo:"
        '
        'TextBox130
        '
        Me.TextBox130.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox130.Location = New System.Drawing.Point(6, 22)
        Me.TextBox130.Multiline = True
        Me.TextBox130.Name = "TextBox130"
        Me.TextBox130.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox130.Size = New System.Drawing.Size(684, 172)
        Me.TextBox130.TabIndex = 1
        '
        'Button118
        '
        Me.Button118.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button118.Enabled = False
        Me.Button118.Location = New System.Drawing.Point(6, 198)
        Me.Button118.Name = "Button118"
        Me.Button118.Size = New System.Drawing.Size(90, 23)
        Me.Button118.TabIndex = 2
        Me.Button118.Text = "Save"
        '
        'Button119
        '
        Me.Button119.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button119.Enabled = False
        Me.Button119.Location = New System.Drawing.Point(100, 198)
        Me.Button119.Name = "Button119"
        Me.Button119.Size = New System.Drawing.Size(90, 23)
        Me.Button119.TabIndex = 3
        Me.Button119.Text = "Cancel"
        '
        'TabPage25
        '
        Me.TabPage25.Controls.Add(Me.Label228)
        Me.TabPage25.Controls.Add(Me.TextBox131)
        Me.TabPage25.Controls.Add(Me.Button120)
        Me.TabPage25.Controls.Add(Me.Button121)
        Me.TabPage25.Location = New System.Drawing.Point(4, 40)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Size = New System.Drawing.Size(696, 228)
        Me.TabPage25.TabIndex = 13
        Me.TabPage25.Text = "PM Memo"
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(6, 6)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(145, 13)
        Me.Label228.TabIndex = 0
        Me.Label228.Text = "Product management memo:"
        '
        'TextBox131
        '
        Me.TextBox131.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox131.Location = New System.Drawing.Point(6, 22)
        Me.TextBox131.Multiline = True
        Me.TextBox131.Name = "TextBox131"
        Me.TextBox131.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox131.Size = New System.Drawing.Size(684, 172)
        Me.TextBox131.TabIndex = 1
        '
        'Button120
        '
        Me.Button120.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button120.Enabled = False
        Me.Button120.Location = New System.Drawing.Point(6, 198)
        Me.Button120.Name = "Button120"
        Me.Button120.Size = New System.Drawing.Size(90, 23)
        Me.Button120.TabIndex = 2
        Me.Button120.Text = "Save"
        '
        'Button121
        '
        Me.Button121.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button121.Enabled = False
        Me.Button121.Location = New System.Drawing.Point(100, 198)
        Me.Button121.Name = "Button121"
        Me.Button121.Size = New System.Drawing.Size(90, 23)
        Me.Button121.TabIndex = 3
        Me.Button121.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "(No project selected)"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label62.ForeColor = System.Drawing.Color.DarkRed
        Me.Label62.Location = New System.Drawing.Point(6, 8)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(215, 13)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "Loading meeting.  Please wait..."
        Me.Label62.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(300, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Progress:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(364, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(120, 14)
        Me.ProgressBar1.TabIndex = 4
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.ForeColor = System.Drawing.Color.Red
        Me.Label226.Location = New System.Drawing.Point(496, 9)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(86, 13)
        Me.Label226.TabIndex = 5
        Me.Label226.Text = "Priority Order"
        Me.Label226.Visible = False
        '
        'Button39
        '
        Me.Button39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button39.Location = New System.Drawing.Point(601, 4)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(52, 23)
        Me.Button39.TabIndex = 6
        Me.Button39.Text = "Admin"
        Me.Button39.Visible = False
        '
        'Button20
        '
        Me.Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button20.BackColor = System.Drawing.Color.Gold
        Me.Button20.Location = New System.Drawing.Point(657, 4)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(165, 23)
        Me.Button20.TabIndex = 7
        Me.Button20.Text = "Start Weekly Meeting Now"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(826, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Save"
        '
        'Button42
        '
        Me.Button42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button42.Location = New System.Drawing.Point(880, 4)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(24, 23)
        Me.Button42.TabIndex = 9
        Me.Button42.Text = "?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Status:"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(50, 33)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton1.TabIndex = 11
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Active"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(114, 33)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton2.TabIndex = 12
        Me.RadioButton2.Text = "Pending"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(188, 33)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(76, 17)
        Me.RadioButton3.TabIndex = 13
        Me.RadioButton3.Text = "Rejected"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(266, 33)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton4.TabIndex = 14
        Me.RadioButton4.Text = "Completed"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(354, 33)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton5.TabIndex = 15
        Me.RadioButton5.Text = "Hold"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(412, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Tiers:"
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(556, 30)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(56, 23)
        Me.Button27.TabIndex = 17
        Me.Button27.Text = "Filter"
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(616, 30)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(62, 23)
        Me.Button35.TabIndex = 18
        Me.Button35.Text = "Refresh"
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(682, 30)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(86, 23)
        Me.Button43.TabIndex = 19
        Me.Button43.Text = "Project View"
        '
        'Button70
        '
        Me.Button70.Location = New System.Drawing.Point(772, 30)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(72, 23)
        Me.Button70.TabIndex = 20
        Me.Button70.Text = "Prioritize"
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(848, 33)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox7.TabIndex = 21
        Me.CheckBox7.Text = "Colors"
        '
        'Label105
        '
        Me.Label105.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(6, 684)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(45, 13)
        Me.Label105.TabIndex = 22
        Me.Label105.Text = "Server:"
        '
        'Label104
        '
        Me.Label104.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(48, 684)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(57, 13)
        Me.Label104.TabIndex = 23
        Me.Label104.Text = "None/File"
        '
        'CheckBox6
        '
        Me.CheckBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox6.Location = New System.Drawing.Point(150, 682)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox6.TabIndex = 24
        Me.CheckBox6.Text = "Load by IP"
        '
        'Label161
        '
        Me.Label161.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(250, 684)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(63, 13)
        Me.Label161.TabIndex = 25
        Me.Label161.Text = "Preview OK"
        Me.Label161.Visible = False
        '
        'Label153
        '
        Me.Label153.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label153.AutoSize = True
        Me.Label153.ForeColor = System.Drawing.Color.Red
        Me.Label153.Location = New System.Drawing.Point(330, 684)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(204, 13)
        Me.Label153.TabIndex = 26
        Me.Label153.Text = "Network issues have been detected."
        Me.Label153.Visible = False
        '
        'Label288
        '
        Me.Label288.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label288.AutoSize = True
        Me.Label288.Location = New System.Drawing.Point(700, 684)
        Me.Label288.Name = "Label288"
        Me.Label288.Size = New System.Drawing.Size(86, 13)
        Me.Label288.TabIndex = 27
        Me.Label288.Text = "Go to project:"
        '
        'TextBox125
        '
        Me.TextBox125.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox125.Location = New System.Drawing.Point(776, 681)
        Me.TextBox125.Name = "TextBox125"
        Me.TextBox125.Size = New System.Drawing.Size(80, 20)
        Me.TextBox125.TabIndex = 28
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(860, 680)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 23)
        Me.Button2.TabIndex = 29
        Me.Button2.Text = "Go"
        '
        'CheckBox1
        '
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Checked = True
        Me.CheckBox1.Location = New System.Drawing.Point(448, 33)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(34, 17)
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.Text = "1"
        '
        'CheckBox2
        '
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Checked = True
        Me.CheckBox2.Location = New System.Drawing.Point(482, 33)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(34, 17)
        Me.CheckBox2.TabIndex = 31
        Me.CheckBox2.Text = "2"
        '
        'CheckBox3
        '
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Checked = True
        Me.CheckBox3.Location = New System.Drawing.Point(516, 33)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(34, 17)
        Me.CheckBox3.TabIndex = 32
        Me.CheckBox3.Text = "3"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddTaskToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(125, 26)
        '
        'AddTaskToolStripMenuItem
        '
        Me.AddTaskToolStripMenuItem.Name = "AddTaskToolStripMenuItem"
        Me.AddTaskToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.AddTaskToolStripMenuItem.Text = "Add Task"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.PasteSelectionAtCurrentLocationToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(271, 136)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(270, 22)
        Me.ToolStripMenuItem1.Text = "Create New Template"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(270, 22)
        Me.ToolStripMenuItem2.Text = "Create Template from Entire Plan"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(270, 22)
        Me.ToolStripMenuItem3.Text = "Create Template from Selected Rows"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(270, 22)
        Me.ToolStripMenuItem4.Text = "Copy Selected Rows"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(270, 22)
        Me.ToolStripMenuItem5.Text = "Cut Selected Rows"
        '
        'PasteSelectionAtCurrentLocationToolStripMenuItem
        '
        Me.PasteSelectionAtCurrentLocationToolStripMenuItem.Name = "PasteSelectionAtCurrentLocationToolStripMenuItem"
        Me.PasteSelectionAtCurrentLocationToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.PasteSelectionAtCurrentLocationToolStripMenuItem.Text = "Paste Selection at Current Location"
        '
        'Timer4
        '
        Me.Timer4.Enabled = True
        Me.Timer4.Interval = 1000
        '
        'Timer6
        '
        Me.Timer6.Interval = 200
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(908, 700)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label226)
        Me.Controls.Add(Me.Button39)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.Button70)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.Label105)
        Me.Controls.Add(Me.Label104)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.Label161)
        Me.Controls.Add(Me.Label153)
        Me.Controls.Add(Me.Label288)
        Me.Controls.Add(Me.TextBox125)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Name = "Form3"
        Me.Text = "View/Edit Status of Projects"
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage20.PerformLayout()
        Me.TabPage22.ResumeLayout(False)
        Me.TabPage22.PerformLayout()
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage23.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        Me.TabPage21.ResumeLayout(False)
        Me.TabPage21.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.TabPage24.ResumeLayout(False)
        Me.TabPage24.PerformLayout()
        Me.TabPage25.ResumeLayout(False)
        Me.TabPage25.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
