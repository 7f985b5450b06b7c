Imports System
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsMobile.Status
Imports System.Drawing.Imaging
Imports OpenNETCF.Drawing
Imports OpenNETCF.Drawing.Imaging
Imports Microsoft.WindowsCE.Forms
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ContextMenu4 = New System.Windows.Forms.ContextMenu
        Me.HomeBack = New System.Windows.Forms.PictureBox
        Me.S2PBox = New System.Windows.Forms.PictureBox
        Me.TreeSelect = New System.Windows.Forms.Button
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Program14 = New System.Windows.Forms.PictureBox
        Me.Program13 = New System.Windows.Forms.PictureBox
        Me.Program18 = New System.Windows.Forms.PictureBox
        Me.Program17 = New System.Windows.Forms.PictureBox
        Me.Program15 = New System.Windows.Forms.PictureBox
        Me.Program16 = New System.Windows.Forms.PictureBox
        Me.Program10 = New System.Windows.Forms.PictureBox
        Me.Program12 = New System.Windows.Forms.PictureBox
        Me.Program11 = New System.Windows.Forms.PictureBox
        Me.Program5 = New System.Windows.Forms.PictureBox
        Me.Program9 = New System.Windows.Forms.PictureBox
        Me.Program4 = New System.Windows.Forms.PictureBox
        Me.Program8 = New System.Windows.Forms.PictureBox
        Me.Program6 = New System.Windows.Forms.PictureBox
        Me.Program7 = New System.Windows.Forms.PictureBox
        Me.Program1 = New System.Windows.Forms.PictureBox
        Me.Program3 = New System.Windows.Forms.PictureBox
        Me.Program2 = New System.Windows.Forms.PictureBox
        Me.ContextMenu5 = New System.Windows.Forms.ContextMenu
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.ContextMenu3 = New System.Windows.Forms.ContextMenu
        Me.OCancelButton = New System.Windows.Forms.Button
        Me.OCallButton = New System.Windows.Forms.Button
        Me.OtherNumberList = New System.Windows.Forms.ListBox
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.ProgSetPanel = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.ProgNameText = New System.Windows.Forms.TextBox
        Me.ProgClear = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ProgCancel = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.ProgSave = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ProgPic = New System.Windows.Forms.PictureBox
        Me.ProgParam = New System.Windows.Forms.TextBox
        Me.ProgPath = New System.Windows.Forms.TextBox
        Me.ContSetPanel = New System.Windows.Forms.Panel
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ContClear = New System.Windows.Forms.Button
        Me.ContDispLabel = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ContactLabel = New System.Windows.Forms.Label
        Me.ContactPreview = New System.Windows.Forms.PictureBox
        Me.ContactCancel = New System.Windows.Forms.Button
        Me.ContactSetButton = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.WebSetPanel = New System.Windows.Forms.Panel
        Me.FavCancel = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.SaveButton = New System.Windows.Forms.Button
        Me.URLBox = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Timer2 = New System.Windows.Forms.Timer
        Me.TreeCancel = New System.Windows.Forms.Button
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Timer3 = New System.Windows.Forms.Timer
        Me.Timer4 = New System.Windows.Forms.Timer
        Me.BackGroundPanel = New System.Windows.Forms.Panel
        Me.DSTCheckBox = New System.Windows.Forms.CheckBox
        Me.DateRadioButton2 = New System.Windows.Forms.CheckBox
        Me.DateRadioButton1 = New System.Windows.Forms.CheckBox
        Me.AMRadioButton2 = New System.Windows.Forms.CheckBox
        Me.AMRadioButton1 = New System.Windows.Forms.CheckBox
        Me.HourRadioButton2 = New System.Windows.Forms.CheckBox
        Me.HourRadioButton1 = New System.Windows.Forms.CheckBox
        Me.Datesetlabel = New System.Windows.Forms.Label
        Me.AMsetlabel = New System.Windows.Forms.Label
        Me.Clocksetlabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.EmailCombo = New System.Windows.Forms.ComboBox
        Me.FavComboBox = New System.Windows.Forms.ComboBox
        Me.FavComLab = New System.Windows.Forms.Label
        Me.ContCombo = New System.Windows.Forms.ComboBox
        Me.ContComLab = New System.Windows.Forms.Label
        Me.ProgCombo = New System.Windows.Forms.ComboBox
        Me.ProgComLab = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.BackModeButton = New System.Windows.Forms.Button
        Me.BackClearButton = New System.Windows.Forms.Button
        Me.BackCancelButton = New System.Windows.Forms.Button
        Me.BackLabel = New System.Windows.Forms.Label
        Me.BGButton = New System.Windows.Forms.Button
        Me.BGText = New System.Windows.Forms.TextBox
        Me.BackPreview = New System.Windows.Forms.PictureBox
        Me.ContextMenu6 = New System.Windows.Forms.ContextMenu
        Me.WeatherConfigPanel = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.UpdateCombo = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.EnglishRadio = New System.Windows.Forms.RadioButton
        Me.MetricRadio = New System.Windows.Forms.RadioButton
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.CityLabel = New System.Windows.Forms.Label
        Me.StateLabel = New System.Windows.Forms.Label
        Me.CountryLabel = New System.Windows.Forms.Label
        Me.ContLabel = New System.Windows.Forms.Label
        Me.CityText = New System.Windows.Forms.TextBox
        Me.StateText = New System.Windows.Forms.TextBox
        Me.CountryText = New System.Windows.Forms.TextBox
        Me.ContText = New System.Windows.Forms.TextBox
        Me.WeatherSetPic = New System.Windows.Forms.PictureBox
        Me.StatusBar = New System.Windows.Forms.PictureBox
        Me.TopBar = New System.Windows.Forms.PictureBox
        Me.PreviewLabel = New System.Windows.Forms.Label
        Me.FavoriteDown = New System.Windows.Forms.PictureBox
        Me.FavoriteUp = New System.Windows.Forms.PictureBox
        Me.Favorite4 = New System.Windows.Forms.PictureBox
        Me.Favorite3 = New System.Windows.Forms.PictureBox
        Me.Favorite2 = New System.Windows.Forms.PictureBox
        Me.FavoritePreview = New System.Windows.Forms.PictureBox
        Me.Favorite1 = New System.Windows.Forms.PictureBox
        Me.TopBarText = New System.Windows.Forms.TextBox
        Me.TobBarButton = New System.Windows.Forms.Button
        Me.CalendarTree = New System.Windows.Forms.TreeView
        Me.EventBox = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.ProgSetPanel.SuspendLayout()
        Me.ContSetPanel.SuspendLayout()
        Me.WebSetPanel.SuspendLayout()
        Me.BackGroundPanel.SuspendLayout()
        Me.WeatherConfigPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = ""
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = ""
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.ContextMenu = Me.ContextMenu4
        Me.Panel1.Controls.Add(Me.HomeBack)
        Me.Panel1.Location = New System.Drawing.Point(11, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(34, 43)
        '
        'HomeBack
        '
        Me.HomeBack.ContextMenu = Me.ContextMenu4
        Me.HomeBack.Location = New System.Drawing.Point(12, 17)
        Me.HomeBack.Name = "HomeBack"
        Me.HomeBack.Size = New System.Drawing.Size(216, 202)
        Me.HomeBack.Tag = "current"
        '
        'S2PBox
        '
        Me.S2PBox.Location = New System.Drawing.Point(0, 287)
        Me.S2PBox.Name = "S2PBox"
        Me.S2PBox.Size = New System.Drawing.Size(240, 225)
        '
        'TreeSelect
        '
        Me.TreeSelect.Location = New System.Drawing.Point(0, 260)
        Me.TreeSelect.Name = "TreeSelect"
        Me.TreeSelect.Size = New System.Drawing.Size(120, 40)
        Me.TreeSelect.TabIndex = 32
        Me.TreeSelect.Text = "Select"
        Me.TreeSelect.Visible = False
        '
        'Program14
        '
        Me.Program14.BackColor = System.Drawing.Color.Black
        Me.Program14.ContextMenu = Me.ContextMenu1
        Me.Program14.Location = New System.Drawing.Point(69, 212)
        Me.Program14.Name = "Program14"
        Me.Program14.Size = New System.Drawing.Size(60, 60)
        '
        'Program13
        '
        Me.Program13.BackColor = System.Drawing.Color.Black
        Me.Program13.ContextMenu = Me.ContextMenu1
        Me.Program13.Location = New System.Drawing.Point(69, 217)
        Me.Program13.Name = "Program13"
        Me.Program13.Size = New System.Drawing.Size(60, 60)
        '
        'Program18
        '
        Me.Program18.BackColor = System.Drawing.Color.Black
        Me.Program18.ContextMenu = Me.ContextMenu1
        Me.Program18.Location = New System.Drawing.Point(64, 216)
        Me.Program18.Name = "Program18"
        Me.Program18.Size = New System.Drawing.Size(60, 60)
        '
        'Program17
        '
        Me.Program17.BackColor = System.Drawing.Color.Black
        Me.Program17.ContextMenu = Me.ContextMenu1
        Me.Program17.Location = New System.Drawing.Point(69, 215)
        Me.Program17.Name = "Program17"
        Me.Program17.Size = New System.Drawing.Size(60, 60)
        '
        'Program15
        '
        Me.Program15.BackColor = System.Drawing.Color.Black
        Me.Program15.ContextMenu = Me.ContextMenu1
        Me.Program15.Location = New System.Drawing.Point(69, 215)
        Me.Program15.Name = "Program15"
        Me.Program15.Size = New System.Drawing.Size(60, 60)
        '
        'Program16
        '
        Me.Program16.BackColor = System.Drawing.Color.Black
        Me.Program16.ContextMenu = Me.ContextMenu1
        Me.Program16.Location = New System.Drawing.Point(75, 217)
        Me.Program16.Name = "Program16"
        Me.Program16.Size = New System.Drawing.Size(60, 60)
        '
        'Program10
        '
        Me.Program10.BackColor = System.Drawing.Color.Black
        Me.Program10.ContextMenu = Me.ContextMenu1
        Me.Program10.Image = CType(resources.GetObject("Program10.Image"), System.Drawing.Image)
        Me.Program10.Location = New System.Drawing.Point(60, 220)
        Me.Program10.Name = "Program10"
        Me.Program10.Size = New System.Drawing.Size(60, 60)
        '
        'Program12
        '
        Me.Program12.BackColor = System.Drawing.Color.Black
        Me.Program12.ContextMenu = Me.ContextMenu1
        Me.Program12.Location = New System.Drawing.Point(73, 222)
        Me.Program12.Name = "Program12"
        Me.Program12.Size = New System.Drawing.Size(60, 60)
        '
        'Program11
        '
        Me.Program11.BackColor = System.Drawing.Color.Black
        Me.Program11.ContextMenu = Me.ContextMenu1
        Me.Program11.Location = New System.Drawing.Point(91, 103)
        Me.Program11.Name = "Program11"
        Me.Program11.Size = New System.Drawing.Size(60, 60)
        '
        'Program5
        '
        Me.Program5.BackColor = System.Drawing.Color.Black
        Me.Program5.ContextMenu = Me.ContextMenu1
        Me.Program5.Location = New System.Drawing.Point(127, 99)
        Me.Program5.Name = "Program5"
        Me.Program5.Size = New System.Drawing.Size(60, 60)
        '
        'Program9
        '
        Me.Program9.BackColor = System.Drawing.Color.Black
        Me.Program9.ContextMenu = Me.ContextMenu1
        Me.Program9.Location = New System.Drawing.Point(202, 177)
        Me.Program9.Name = "Program9"
        Me.Program9.Size = New System.Drawing.Size(60, 60)
        '
        'Program4
        '
        Me.Program4.BackColor = System.Drawing.Color.Black
        Me.Program4.ContextMenu = Me.ContextMenu1
        Me.Program4.Location = New System.Drawing.Point(51, 99)
        Me.Program4.Name = "Program4"
        Me.Program4.Size = New System.Drawing.Size(60, 60)
        '
        'Program8
        '
        Me.Program8.BackColor = System.Drawing.Color.Black
        Me.Program8.ContextMenu = Me.ContextMenu1
        Me.Program8.Location = New System.Drawing.Point(126, 177)
        Me.Program8.Name = "Program8"
        Me.Program8.Size = New System.Drawing.Size(60, 60)
        '
        'Program6
        '
        Me.Program6.BackColor = System.Drawing.Color.Black
        Me.Program6.ContextMenu = Me.ContextMenu1
        Me.Program6.Location = New System.Drawing.Point(202, 113)
        Me.Program6.Name = "Program6"
        Me.Program6.Size = New System.Drawing.Size(60, 60)
        '
        'Program7
        '
        Me.Program7.BackColor = System.Drawing.Color.Black
        Me.Program7.ContextMenu = Me.ContextMenu1
        Me.Program7.Location = New System.Drawing.Point(51, 177)
        Me.Program7.Name = "Program7"
        Me.Program7.Size = New System.Drawing.Size(60, 60)
        '
        'Program1
        '
        Me.Program1.BackColor = System.Drawing.Color.Black
        Me.Program1.ContextMenu = Me.ContextMenu1
        Me.Program1.Location = New System.Drawing.Point(51, 22)
        Me.Program1.Name = "Program1"
        Me.Program1.Size = New System.Drawing.Size(60, 60)
        '
        'Program3
        '
        Me.Program3.BackColor = System.Drawing.Color.Black
        Me.Program3.ContextMenu = Me.ContextMenu1
        Me.Program3.Location = New System.Drawing.Point(202, 22)
        Me.Program3.Name = "Program3"
        Me.Program3.Size = New System.Drawing.Size(60, 60)
        '
        'Program2
        '
        Me.Program2.BackColor = System.Drawing.Color.Black
        Me.Program2.ContextMenu = Me.ContextMenu1
        Me.Program2.Location = New System.Drawing.Point(127, 22)
        Me.Program2.Name = "Program2"
        Me.Program2.Size = New System.Drawing.Size(60, 60)
        '
        'ContextMenu5
        '
        Me.ContextMenu5.MenuItems.Add(Me.MenuItem3)
        Me.ContextMenu5.MenuItems.Add(Me.MenuItem5)
        Me.ContextMenu5.MenuItems.Add(Me.MenuItem6)
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "Call Other #"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "Send SMS"
        '
        'MenuItem6
        '
        Me.MenuItem6.Text = "Send Email"
        '
        'OCancelButton
        '
        Me.OCancelButton.Location = New System.Drawing.Point(143, 232)
        Me.OCancelButton.Name = "OCancelButton"
        Me.OCancelButton.Size = New System.Drawing.Size(67, 38)
        Me.OCancelButton.TabIndex = 16
        Me.OCancelButton.Text = "Cancel"
        Me.OCancelButton.Visible = False
        '
        'OCallButton
        '
        Me.OCallButton.Location = New System.Drawing.Point(35, 232)
        Me.OCallButton.Name = "OCallButton"
        Me.OCallButton.Size = New System.Drawing.Size(69, 38)
        Me.OCallButton.TabIndex = 15
        Me.OCallButton.Text = "Call"
        Me.OCallButton.Visible = False
        '
        'OtherNumberList
        '
        Me.OtherNumberList.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.OtherNumberList.Location = New System.Drawing.Point(35, 62)
        Me.OtherNumberList.Name = "OtherNumberList"
        Me.OtherNumberList.Size = New System.Drawing.Size(176, 164)
        Me.OtherNumberList.TabIndex = 14
        Me.OtherNumberList.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Silver
        Me.PictureBox1.Location = New System.Drawing.Point(0, 282)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 38)
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Location = New System.Drawing.Point(16, 275)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(60, 45)
        '
        'ProgSetPanel
        '
        Me.ProgSetPanel.BackColor = System.Drawing.Color.Black
        Me.ProgSetPanel.Controls.Add(Me.Label11)
        Me.ProgSetPanel.Controls.Add(Me.ProgNameText)
        Me.ProgSetPanel.Controls.Add(Me.ProgClear)
        Me.ProgSetPanel.Controls.Add(Me.TextBox1)
        Me.ProgSetPanel.Controls.Add(Me.ProgCancel)
        Me.ProgSetPanel.Controls.Add(Me.Button4)
        Me.ProgSetPanel.Controls.Add(Me.Label7)
        Me.ProgSetPanel.Controls.Add(Me.ProgSave)
        Me.ProgSetPanel.Controls.Add(Me.Button3)
        Me.ProgSetPanel.Controls.Add(Me.Label6)
        Me.ProgSetPanel.Controls.Add(Me.Label5)
        Me.ProgSetPanel.Controls.Add(Me.ProgPic)
        Me.ProgSetPanel.Controls.Add(Me.ProgParam)
        Me.ProgSetPanel.Controls.Add(Me.ProgPath)
        Me.ProgSetPanel.Location = New System.Drawing.Point(0, 71)
        Me.ProgSetPanel.Name = "ProgSetPanel"
        Me.ProgSetPanel.Size = New System.Drawing.Size(26, 30)
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label11.Location = New System.Drawing.Point(5, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 21)
        Me.Label11.Text = "Name"
        '
        'ProgNameText
        '
        Me.ProgNameText.Location = New System.Drawing.Point(72, 41)
        Me.ProgNameText.Name = "ProgNameText"
        Me.ProgNameText.Size = New System.Drawing.Size(92, 21)
        Me.ProgNameText.TabIndex = 37
        '
        'ProgClear
        '
        Me.ProgClear.Location = New System.Drawing.Point(16, 227)
        Me.ProgClear.Name = "ProgClear"
        Me.ProgClear.Size = New System.Drawing.Size(88, 42)
        Me.ProgClear.TabIndex = 31
        Me.ProgClear.Text = "Clear Prog"
        Me.ProgClear.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 92)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 21)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Visible = False
        '
        'ProgCancel
        '
        Me.ProgCancel.Location = New System.Drawing.Point(136, 160)
        Me.ProgCancel.Name = "ProgCancel"
        Me.ProgCancel.Size = New System.Drawing.Size(78, 31)
        Me.ProgCancel.TabIndex = 26
        Me.ProgCancel.Text = "Cancel"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(170, 42)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 19)
        Me.Button4.TabIndex = 21
        Me.Button4.Text = "..."
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Location = New System.Drawing.Point(9, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(152, 18)
        Me.Label7.Text = "Tap Picture to Change"
        '
        'ProgSave
        '
        Me.ProgSave.Location = New System.Drawing.Point(136, 105)
        Me.ProgSave.Name = "ProgSave"
        Me.ProgSave.Size = New System.Drawing.Size(78, 39)
        Me.ProgSave.TabIndex = 17
        Me.ProgSave.Text = "Save"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(170, 17)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(66, 19)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Programs"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label6.Location = New System.Drawing.Point(5, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 21)
        Me.Label6.Text = "Param"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label5.Location = New System.Drawing.Point(5, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 21)
        Me.Label5.Text = "Program"
        '
        'ProgPic
        '
        Me.ProgPic.Location = New System.Drawing.Point(23, 131)
        Me.ProgPic.Name = "ProgPic"
        Me.ProgPic.Size = New System.Drawing.Size(60, 60)
        '
        'ProgParam
        '
        Me.ProgParam.Location = New System.Drawing.Point(72, 65)
        Me.ProgParam.Name = "ProgParam"
        Me.ProgParam.Size = New System.Drawing.Size(92, 21)
        Me.ProgParam.TabIndex = 15
        '
        'ProgPath
        '
        Me.ProgPath.Location = New System.Drawing.Point(72, 17)
        Me.ProgPath.Name = "ProgPath"
        Me.ProgPath.Size = New System.Drawing.Size(92, 21)
        Me.ProgPath.TabIndex = 14
        '
        'ContSetPanel
        '
        Me.ContSetPanel.BackColor = System.Drawing.Color.Black
        Me.ContSetPanel.Controls.Add(Me.VScrollBar1)
        Me.ContSetPanel.Controls.Add(Me.ListBox1)
        Me.ContSetPanel.Controls.Add(Me.ContClear)
        Me.ContSetPanel.Controls.Add(Me.ContDispLabel)
        Me.ContSetPanel.Controls.Add(Me.ComboBox1)
        Me.ContSetPanel.Controls.Add(Me.Label9)
        Me.ContSetPanel.Controls.Add(Me.ContactLabel)
        Me.ContSetPanel.Controls.Add(Me.ContactPreview)
        Me.ContSetPanel.Controls.Add(Me.ContactCancel)
        Me.ContSetPanel.Controls.Add(Me.ContactSetButton)
        Me.ContSetPanel.Controls.Add(Me.ListBox2)
        Me.ContSetPanel.Controls.Add(Me.Label2)
        Me.ContSetPanel.Controls.Add(Me.Label4)
        Me.ContSetPanel.Location = New System.Drawing.Point(6, 176)
        Me.ContSetPanel.Name = "ContSetPanel"
        Me.ContSetPanel.Size = New System.Drawing.Size(23, 20)
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(212, 22)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(30, 242)
        Me.VScrollBar1.TabIndex = 23
        Me.VScrollBar1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ListBox1.Location = New System.Drawing.Point(0, 22)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(240, 242)
        Me.ListBox1.TabIndex = 15
        Me.ListBox1.Visible = False
        '
        'ContClear
        '
        Me.ContClear.Location = New System.Drawing.Point(35, 178)
        Me.ContClear.Name = "ContClear"
        Me.ContClear.Size = New System.Drawing.Size(159, 43)
        Me.ContClear.TabIndex = 35
        Me.ContClear.Text = "Clear Contact"
        Me.ContClear.Visible = False
        '
        'ContDispLabel
        '
        Me.ContDispLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ContDispLabel.ForeColor = System.Drawing.Color.White
        Me.ContDispLabel.Location = New System.Drawing.Point(11, 182)
        Me.ContDispLabel.Name = "ContDispLabel"
        Me.ContDispLabel.Size = New System.Drawing.Size(85, 31)
        Me.ContDispLabel.Text = "Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Name"
        Me.ContDispLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ContDispLabel.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DisplayMember = "First Name"
        Me.ComboBox1.Items.Add("Nickname")
        Me.ComboBox1.Items.Add("First Name")
        Me.ComboBox1.Items.Add("First + Last Initial")
        Me.ComboBox1.Items.Add("Business")
        Me.ComboBox1.Location = New System.Drawing.Point(97, 184)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(108, 22)
        Me.ComboBox1.TabIndex = 29
        Me.ComboBox1.ValueMember = "First name"
        Me.ComboBox1.Visible = False
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(11, 158)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(192, 18)
        Me.Label9.Text = "Tap Picture to Choose Contact"
        '
        'ContactLabel
        '
        Me.ContactLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ContactLabel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ContactLabel.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ContactLabel.Location = New System.Drawing.Point(13, 97)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(60, 15)
        Me.ContactLabel.Text = "Label9"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ContactLabel.Visible = False
        '
        'ContactPreview
        '
        Me.ContactPreview.Location = New System.Drawing.Point(13, 52)
        Me.ContactPreview.Name = "ContactPreview"
        Me.ContactPreview.Size = New System.Drawing.Size(60, 60)
        Me.ContactPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'ContactCancel
        '
        Me.ContactCancel.Location = New System.Drawing.Point(120, 239)
        Me.ContactCancel.Name = "ContactCancel"
        Me.ContactCancel.Size = New System.Drawing.Size(114, 40)
        Me.ContactCancel.TabIndex = 20
        Me.ContactCancel.Text = "Cancel"
        '
        'ContactSetButton
        '
        Me.ContactSetButton.Location = New System.Drawing.Point(2, 239)
        Me.ContactSetButton.Name = "ContactSetButton"
        Me.ContactSetButton.Size = New System.Drawing.Size(117, 40)
        Me.ContactSetButton.TabIndex = 19
        Me.ContactSetButton.Text = "Set"
        Me.ContactSetButton.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ListBox2.Location = New System.Drawing.Point(83, 52)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(158, 98)
        Me.ListBox2.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Location = New System.Drawing.Point(13, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 26)
        Me.Label2.Text = "Choose a Contact"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(83, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 26)
        Me.Label4.Text = "Choose a Number"
        Me.Label4.Visible = False
        '
        'WebSetPanel
        '
        Me.WebSetPanel.BackColor = System.Drawing.Color.Black
        Me.WebSetPanel.Controls.Add(Me.FavCancel)
        Me.WebSetPanel.Controls.Add(Me.Button2)
        Me.WebSetPanel.Controls.Add(Me.Label8)
        Me.WebSetPanel.Controls.Add(Me.SaveButton)
        Me.WebSetPanel.Controls.Add(Me.URLBox)
        Me.WebSetPanel.Controls.Add(Me.Button1)
        Me.WebSetPanel.Controls.Add(Me.PictureBox7)
        Me.WebSetPanel.Location = New System.Drawing.Point(75, 64)
        Me.WebSetPanel.Name = "WebSetPanel"
        Me.WebSetPanel.Size = New System.Drawing.Size(44, 52)
        '
        'FavCancel
        '
        Me.FavCancel.Location = New System.Drawing.Point(125, 198)
        Me.FavCancel.Name = "FavCancel"
        Me.FavCancel.Size = New System.Drawing.Size(82, 25)
        Me.FavCancel.TabIndex = 28
        Me.FavCancel.Text = "Cancel"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(159, 38)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(66, 20)
        Me.Button2.TabIndex = 24
        Me.Button2.Text = "Favorite..."
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label8.Location = New System.Drawing.Point(17, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 19)
        Me.Label8.Text = "URL (www.)"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(128, 140)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(77, 37)
        Me.SaveButton.TabIndex = 22
        Me.SaveButton.Text = "Save"
        Me.SaveButton.Visible = False
        '
        'URLBox
        '
        Me.URLBox.Location = New System.Drawing.Point(15, 38)
        Me.URLBox.Name = "URLBox"
        Me.URLBox.Size = New System.Drawing.Size(138, 21)
        Me.URLBox.TabIndex = 21
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(17, 67)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 50)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Get Preview"
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(15, 126)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Timer2
        '
        Me.Timer2.Interval = 1
        '
        'TreeCancel
        '
        Me.TreeCancel.Location = New System.Drawing.Point(120, 260)
        Me.TreeCancel.Name = "TreeCancel"
        Me.TreeCancel.Size = New System.Drawing.Size(120, 40)
        Me.TreeCancel.TabIndex = 33
        Me.TreeCancel.Text = "Cancel"
        Me.TreeCancel.Visible = False
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(240, 259)
        Me.TreeView1.TabIndex = 31
        Me.TreeView1.Visible = False
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'Timer4
        '
        Me.Timer4.Interval = 1
        '
        'BackGroundPanel
        '
        Me.BackGroundPanel.BackColor = System.Drawing.Color.Black
        Me.BackGroundPanel.Controls.Add(Me.DSTCheckBox)
        Me.BackGroundPanel.Controls.Add(Me.DateRadioButton2)
        Me.BackGroundPanel.Controls.Add(Me.DateRadioButton1)
        Me.BackGroundPanel.Controls.Add(Me.AMRadioButton2)
        Me.BackGroundPanel.Controls.Add(Me.AMRadioButton1)
        Me.BackGroundPanel.Controls.Add(Me.HourRadioButton2)
        Me.BackGroundPanel.Controls.Add(Me.HourRadioButton1)
        Me.BackGroundPanel.Controls.Add(Me.Datesetlabel)
        Me.BackGroundPanel.Controls.Add(Me.AMsetlabel)
        Me.BackGroundPanel.Controls.Add(Me.Clocksetlabel)
        Me.BackGroundPanel.Controls.Add(Me.Label1)
        Me.BackGroundPanel.Controls.Add(Me.EmailCombo)
        Me.BackGroundPanel.Controls.Add(Me.FavComboBox)
        Me.BackGroundPanel.Controls.Add(Me.FavComLab)
        Me.BackGroundPanel.Controls.Add(Me.ContCombo)
        Me.BackGroundPanel.Controls.Add(Me.ContComLab)
        Me.BackGroundPanel.Controls.Add(Me.ProgCombo)
        Me.BackGroundPanel.Controls.Add(Me.ProgComLab)
        Me.BackGroundPanel.Controls.Add(Me.Label10)
        Me.BackGroundPanel.Controls.Add(Me.BackModeButton)
        Me.BackGroundPanel.Controls.Add(Me.BackClearButton)
        Me.BackGroundPanel.Controls.Add(Me.BackCancelButton)
        Me.BackGroundPanel.Controls.Add(Me.BackLabel)
        Me.BackGroundPanel.Controls.Add(Me.BGButton)
        Me.BackGroundPanel.Controls.Add(Me.BGText)
        Me.BackGroundPanel.Controls.Add(Me.BackPreview)
        Me.BackGroundPanel.Location = New System.Drawing.Point(0, 112)
        Me.BackGroundPanel.Name = "BackGroundPanel"
        Me.BackGroundPanel.Size = New System.Drawing.Size(27, 45)
        '
        'DSTCheckBox
        '
        Me.DSTCheckBox.ForeColor = System.Drawing.Color.White
        Me.DSTCheckBox.Location = New System.Drawing.Point(157, 52)
        Me.DSTCheckBox.Name = "DSTCheckBox"
        Me.DSTCheckBox.Size = New System.Drawing.Size(91, 23)
        Me.DSTCheckBox.TabIndex = 71
        Me.DSTCheckBox.Text = "DST"
        '
        'DateRadioButton2
        '
        Me.DateRadioButton2.ForeColor = System.Drawing.Color.White
        Me.DateRadioButton2.Location = New System.Drawing.Point(99, 130)
        Me.DateRadioButton2.Name = "DateRadioButton2"
        Me.DateRadioButton2.Size = New System.Drawing.Size(91, 23)
        Me.DateRadioButton2.TabIndex = 60
        Me.DateRadioButton2.Text = "Long"
        '
        'DateRadioButton1
        '
        Me.DateRadioButton1.ForeColor = System.Drawing.Color.White
        Me.DateRadioButton1.Location = New System.Drawing.Point(9, 130)
        Me.DateRadioButton1.Name = "DateRadioButton1"
        Me.DateRadioButton1.Size = New System.Drawing.Size(91, 23)
        Me.DateRadioButton1.TabIndex = 59
        Me.DateRadioButton1.Text = "Short"
        '
        'AMRadioButton2
        '
        Me.AMRadioButton2.ForeColor = System.Drawing.Color.White
        Me.AMRadioButton2.Location = New System.Drawing.Point(99, 93)
        Me.AMRadioButton2.Name = "AMRadioButton2"
        Me.AMRadioButton2.Size = New System.Drawing.Size(91, 23)
        Me.AMRadioButton2.TabIndex = 58
        Me.AMRadioButton2.Text = "Don't Show"
        '
        'AMRadioButton1
        '
        Me.AMRadioButton1.ForeColor = System.Drawing.Color.White
        Me.AMRadioButton1.Location = New System.Drawing.Point(8, 93)
        Me.AMRadioButton1.Name = "AMRadioButton1"
        Me.AMRadioButton1.Size = New System.Drawing.Size(91, 23)
        Me.AMRadioButton1.TabIndex = 57
        Me.AMRadioButton1.Text = "Show"
        '
        'HourRadioButton2
        '
        Me.HourRadioButton2.ForeColor = System.Drawing.Color.White
        Me.HourRadioButton2.Location = New System.Drawing.Point(82, 52)
        Me.HourRadioButton2.Name = "HourRadioButton2"
        Me.HourRadioButton2.Size = New System.Drawing.Size(91, 23)
        Me.HourRadioButton2.TabIndex = 56
        Me.HourRadioButton2.Text = "12-hour"
        '
        'HourRadioButton1
        '
        Me.HourRadioButton1.ForeColor = System.Drawing.Color.White
        Me.HourRadioButton1.Location = New System.Drawing.Point(9, 52)
        Me.HourRadioButton1.Name = "HourRadioButton1"
        Me.HourRadioButton1.Size = New System.Drawing.Size(91, 23)
        Me.HourRadioButton1.TabIndex = 55
        Me.HourRadioButton1.Text = "24-hour"
        '
        'Datesetlabel
        '
        Me.Datesetlabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Datesetlabel.ForeColor = System.Drawing.Color.White
        Me.Datesetlabel.Location = New System.Drawing.Point(13, 117)
        Me.Datesetlabel.Name = "Datesetlabel"
        Me.Datesetlabel.Size = New System.Drawing.Size(80, 13)
        Me.Datesetlabel.Text = "Date"
        '
        'AMsetlabel
        '
        Me.AMsetlabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.AMsetlabel.ForeColor = System.Drawing.Color.White
        Me.AMsetlabel.Location = New System.Drawing.Point(11, 77)
        Me.AMsetlabel.Name = "AMsetlabel"
        Me.AMsetlabel.Size = New System.Drawing.Size(80, 13)
        Me.AMsetlabel.Text = "AM/PM"
        '
        'Clocksetlabel
        '
        Me.Clocksetlabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Clocksetlabel.ForeColor = System.Drawing.Color.White
        Me.Clocksetlabel.Location = New System.Drawing.Point(13, 36)
        Me.Clocksetlabel.Name = "Clocksetlabel"
        Me.Clocksetlabel.Size = New System.Drawing.Size(80, 13)
        Me.Clocksetlabel.Text = "Clock"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(205, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 35)
        Me.Label1.Text = "Email Account"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Visible = False
        '
        'EmailCombo
        '
        Me.EmailCombo.Location = New System.Drawing.Point(217, 127)
        Me.EmailCombo.Name = "EmailCombo"
        Me.EmailCombo.Size = New System.Drawing.Size(140, 22)
        Me.EmailCombo.TabIndex = 35
        Me.EmailCombo.Visible = False
        '
        'FavComboBox
        '
        Me.FavComboBox.DisplayMember = "18"
        Me.FavComboBox.Items.Add("12")
        Me.FavComboBox.Items.Add("16")
        Me.FavComboBox.Items.Add("20")
        Me.FavComboBox.Items.Add("24")
        Me.FavComboBox.Items.Add("28")
        Me.FavComboBox.Items.Add("32")
        Me.FavComboBox.Items.Add("36")
        Me.FavComboBox.Location = New System.Drawing.Point(134, 143)
        Me.FavComboBox.Name = "FavComboBox"
        Me.FavComboBox.Size = New System.Drawing.Size(46, 22)
        Me.FavComboBox.TabIndex = 28
        '
        'FavComLab
        '
        Me.FavComLab.ForeColor = System.Drawing.Color.White
        Me.FavComLab.Location = New System.Drawing.Point(8, 145)
        Me.FavComLab.Name = "FavComLab"
        Me.FavComLab.Size = New System.Drawing.Size(120, 22)
        Me.FavComLab.Text = "Number of Favorites"
        '
        'ContCombo
        '
        Me.ContCombo.Items.Add("18")
        Me.ContCombo.Items.Add("27")
        Me.ContCombo.Items.Add("36")
        Me.ContCombo.Items.Add("45")
        Me.ContCombo.Items.Add("54")
        Me.ContCombo.Items.Add("63")
        Me.ContCombo.Items.Add("72")
        Me.ContCombo.Items.Add("81")
        Me.ContCombo.Location = New System.Drawing.Point(134, 142)
        Me.ContCombo.Name = "ContCombo"
        Me.ContCombo.Size = New System.Drawing.Size(46, 22)
        Me.ContCombo.TabIndex = 21
        '
        'ContComLab
        '
        Me.ContComLab.ForeColor = System.Drawing.Color.White
        Me.ContComLab.Location = New System.Drawing.Point(8, 143)
        Me.ContComLab.Name = "ContComLab"
        Me.ContComLab.Size = New System.Drawing.Size(120, 22)
        Me.ContComLab.Text = "Number of Contacts"
        '
        'ProgCombo
        '
        Me.ProgCombo.DisplayMember = "36"
        Me.ProgCombo.Items.Add("18")
        Me.ProgCombo.Items.Add("27")
        Me.ProgCombo.Items.Add("36")
        Me.ProgCombo.Items.Add("45")
        Me.ProgCombo.Items.Add("54")
        Me.ProgCombo.Items.Add("63")
        Me.ProgCombo.Items.Add("72")
        Me.ProgCombo.Items.Add("81")
        Me.ProgCombo.Location = New System.Drawing.Point(134, 142)
        Me.ProgCombo.Name = "ProgCombo"
        Me.ProgCombo.Size = New System.Drawing.Size(46, 22)
        Me.ProgCombo.TabIndex = 18
        '
        'ProgComLab
        '
        Me.ProgComLab.ForeColor = System.Drawing.Color.White
        Me.ProgComLab.Location = New System.Drawing.Point(12, 143)
        Me.ProgComLab.Name = "ProgComLab"
        Me.ProgComLab.Size = New System.Drawing.Size(120, 22)
        Me.ProgComLab.Text = "Number of Programs"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(47, 177)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 20)
        Me.Label10.Text = "Tap Picture To Change"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BackModeButton
        '
        Me.BackModeButton.Location = New System.Drawing.Point(218, 43)
        Me.BackModeButton.Name = "BackModeButton"
        Me.BackModeButton.Size = New System.Drawing.Size(68, 25)
        Me.BackModeButton.TabIndex = 12
        Me.BackModeButton.Text = "Normal"
        Me.BackModeButton.Visible = False
        '
        'BackClearButton
        '
        Me.BackClearButton.Location = New System.Drawing.Point(218, 10)
        Me.BackClearButton.Name = "BackClearButton"
        Me.BackClearButton.Size = New System.Drawing.Size(68, 25)
        Me.BackClearButton.TabIndex = 11
        Me.BackClearButton.Text = "Clear Pic"
        Me.BackClearButton.Visible = False
        '
        'BackCancelButton
        '
        Me.BackCancelButton.Location = New System.Drawing.Point(132, 213)
        Me.BackCancelButton.Name = "BackCancelButton"
        Me.BackCancelButton.Size = New System.Drawing.Size(93, 40)
        Me.BackCancelButton.TabIndex = 3
        Me.BackCancelButton.Text = "Cancel"
        '
        'BackLabel
        '
        Me.BackLabel.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.BackLabel.ForeColor = System.Drawing.Color.White
        Me.BackLabel.Location = New System.Drawing.Point(8, 7)
        Me.BackLabel.Name = "BackLabel"
        Me.BackLabel.Size = New System.Drawing.Size(135, 20)
        '
        'BGButton
        '
        Me.BGButton.Location = New System.Drawing.Point(12, 213)
        Me.BGButton.Name = "BGButton"
        Me.BGButton.Size = New System.Drawing.Size(93, 40)
        Me.BGButton.TabIndex = 1
        Me.BGButton.Text = "Save"
        Me.BGButton.Visible = False
        '
        'BGText
        '
        Me.BGText.Location = New System.Drawing.Point(131, 10)
        Me.BGText.Name = "BGText"
        Me.BGText.Size = New System.Drawing.Size(100, 21)
        Me.BGText.TabIndex = 0
        Me.BGText.Visible = False
        '
        'BackPreview
        '
        Me.BackPreview.Location = New System.Drawing.Point(0, 0)
        Me.BackPreview.Name = "BackPreview"
        Me.BackPreview.Size = New System.Drawing.Size(240, 230)
        '
        'WeatherConfigPanel
        '
        Me.WeatherConfigPanel.BackColor = System.Drawing.Color.Black
        Me.WeatherConfigPanel.Controls.Add(Me.Label12)
        Me.WeatherConfigPanel.Controls.Add(Me.UpdateCombo)
        Me.WeatherConfigPanel.Controls.Add(Me.Label3)
        Me.WeatherConfigPanel.Controls.Add(Me.EnglishRadio)
        Me.WeatherConfigPanel.Controls.Add(Me.MetricRadio)
        Me.WeatherConfigPanel.Controls.Add(Me.Button6)
        Me.WeatherConfigPanel.Controls.Add(Me.Button5)
        Me.WeatherConfigPanel.Controls.Add(Me.CityLabel)
        Me.WeatherConfigPanel.Controls.Add(Me.StateLabel)
        Me.WeatherConfigPanel.Controls.Add(Me.CountryLabel)
        Me.WeatherConfigPanel.Controls.Add(Me.ContLabel)
        Me.WeatherConfigPanel.Controls.Add(Me.CityText)
        Me.WeatherConfigPanel.Controls.Add(Me.StateText)
        Me.WeatherConfigPanel.Controls.Add(Me.CountryText)
        Me.WeatherConfigPanel.Controls.Add(Me.ContText)
        Me.WeatherConfigPanel.Controls.Add(Me.WeatherSetPic)
        Me.WeatherConfigPanel.Location = New System.Drawing.Point(0, 275)
        Me.WeatherConfigPanel.Name = "WeatherConfigPanel"
        Me.WeatherConfigPanel.Size = New System.Drawing.Size(33, 33)
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(32, 151)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 22)
        Me.Label12.Text = "Auto Update"
        Me.Label12.Visible = False
        '
        'UpdateCombo
        '
        Me.UpdateCombo.Items.Add("1 Hour")
        Me.UpdateCombo.Items.Add("2 Hour")
        Me.UpdateCombo.Items.Add("6 Hour")
        Me.UpdateCombo.Items.Add("1 Day")
        Me.UpdateCombo.Items.Add("Never")
        Me.UpdateCombo.Location = New System.Drawing.Point(120, 149)
        Me.UpdateCombo.Name = "UpdateCombo"
        Me.UpdateCombo.Size = New System.Drawing.Size(73, 22)
        Me.UpdateCombo.TabIndex = 24
        Me.UpdateCombo.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(21, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 15)
        Me.Label3.Text = "Tap Background to Change"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EnglishRadio
        '
        Me.EnglishRadio.ForeColor = System.Drawing.Color.White
        Me.EnglishRadio.Location = New System.Drawing.Point(125, 176)
        Me.EnglishRadio.Name = "EnglishRadio"
        Me.EnglishRadio.Size = New System.Drawing.Size(100, 20)
        Me.EnglishRadio.TabIndex = 18
        Me.EnglishRadio.Text = "English (F)"
        '
        'MetricRadio
        '
        Me.MetricRadio.ForeColor = System.Drawing.Color.White
        Me.MetricRadio.Location = New System.Drawing.Point(29, 176)
        Me.MetricRadio.Name = "MetricRadio"
        Me.MetricRadio.Size = New System.Drawing.Size(100, 20)
        Me.MetricRadio.TabIndex = 17
        Me.MetricRadio.Text = "Metric (C)"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(123, 204)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(97, 38)
        Me.Button6.TabIndex = 16
        Me.Button6.Text = "Cancel"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(19, 204)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(97, 38)
        Me.Button5.TabIndex = 11
        Me.Button5.Text = "Save"
        '
        'CityLabel
        '
        Me.CityLabel.ForeColor = System.Drawing.Color.White
        Me.CityLabel.Location = New System.Drawing.Point(38, 110)
        Me.CityLabel.Name = "CityLabel"
        Me.CityLabel.Size = New System.Drawing.Size(61, 23)
        Me.CityLabel.Text = "City"
        '
        'StateLabel
        '
        Me.StateLabel.ForeColor = System.Drawing.Color.White
        Me.StateLabel.Location = New System.Drawing.Point(38, 83)
        Me.StateLabel.Name = "StateLabel"
        Me.StateLabel.Size = New System.Drawing.Size(61, 23)
        Me.StateLabel.Text = "State"
        '
        'CountryLabel
        '
        Me.CountryLabel.ForeColor = System.Drawing.Color.White
        Me.CountryLabel.Location = New System.Drawing.Point(38, 55)
        Me.CountryLabel.Name = "CountryLabel"
        Me.CountryLabel.Size = New System.Drawing.Size(61, 23)
        Me.CountryLabel.Text = "Country"
        '
        'ContLabel
        '
        Me.ContLabel.ForeColor = System.Drawing.Color.White
        Me.ContLabel.Location = New System.Drawing.Point(38, 28)
        Me.ContLabel.Name = "ContLabel"
        Me.ContLabel.Size = New System.Drawing.Size(61, 23)
        Me.ContLabel.Text = "Continent"
        '
        'CityText
        '
        Me.CityText.Location = New System.Drawing.Point(105, 112)
        Me.CityText.Name = "CityText"
        Me.CityText.Size = New System.Drawing.Size(83, 21)
        Me.CityText.TabIndex = 3
        '
        'StateText
        '
        Me.StateText.Location = New System.Drawing.Point(105, 82)
        Me.StateText.Name = "StateText"
        Me.StateText.Size = New System.Drawing.Size(83, 21)
        Me.StateText.TabIndex = 2
        '
        'CountryText
        '
        Me.CountryText.Location = New System.Drawing.Point(105, 55)
        Me.CountryText.Name = "CountryText"
        Me.CountryText.Size = New System.Drawing.Size(83, 21)
        Me.CountryText.TabIndex = 1
        '
        'ContText
        '
        Me.ContText.Location = New System.Drawing.Point(105, 28)
        Me.ContText.Name = "ContText"
        Me.ContText.Size = New System.Drawing.Size(83, 21)
        Me.ContText.TabIndex = 0
        '
        'WeatherSetPic
        '
        Me.WeatherSetPic.Location = New System.Drawing.Point(8, 14)
        Me.WeatherSetPic.Name = "WeatherSetPic"
        Me.WeatherSetPic.Size = New System.Drawing.Size(219, 262)
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 0)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(240, 24)
        '
        'TopBar
        '
        Me.TopBar.ContextMenu = Me.ContextMenu3
        Me.TopBar.Location = New System.Drawing.Point(0, 24)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Size = New System.Drawing.Size(240, 33)
        '
        'PreviewLabel
        '
        Me.PreviewLabel.ContextMenu = Me.ContextMenu2
        Me.PreviewLabel.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PreviewLabel.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.PreviewLabel.Location = New System.Drawing.Point(33, 209)
        Me.PreviewLabel.Name = "PreviewLabel"
        Me.PreviewLabel.Size = New System.Drawing.Size(170, 17)
        Me.PreviewLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FavoriteDown
        '
        Me.FavoriteDown.Location = New System.Drawing.Point(207, 215)
        Me.FavoriteDown.Name = "FavoriteDown"
        Me.FavoriteDown.Size = New System.Drawing.Size(30, 50)
        '
        'FavoriteUp
        '
        Me.FavoriteUp.Location = New System.Drawing.Point(3, 215)
        Me.FavoriteUp.Name = "FavoriteUp"
        Me.FavoriteUp.Size = New System.Drawing.Size(30, 50)
        '
        'Favorite4
        '
        Me.Favorite4.ContextMenu = Me.ContextMenu2
        Me.Favorite4.Location = New System.Drawing.Point(38, 230)
        Me.Favorite4.Name = "Favorite4"
        Me.Favorite4.Size = New System.Drawing.Size(35, 35)
        Me.Favorite4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Favorite3
        '
        Me.Favorite3.ContextMenu = Me.ContextMenu2
        Me.Favorite3.Location = New System.Drawing.Point(81, 230)
        Me.Favorite3.Name = "Favorite3"
        Me.Favorite3.Size = New System.Drawing.Size(35, 35)
        Me.Favorite3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Favorite2
        '
        Me.Favorite2.ContextMenu = Me.ContextMenu2
        Me.Favorite2.Location = New System.Drawing.Point(124, 230)
        Me.Favorite2.Name = "Favorite2"
        Me.Favorite2.Size = New System.Drawing.Size(35, 35)
        Me.Favorite2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'FavoritePreview
        '
        Me.FavoritePreview.Location = New System.Drawing.Point(33, 56)
        Me.FavoritePreview.Name = "FavoritePreview"
        Me.FavoritePreview.Size = New System.Drawing.Size(170, 170)
        Me.FavoritePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Favorite1
        '
        Me.Favorite1.ContextMenu = Me.ContextMenu2
        Me.Favorite1.Location = New System.Drawing.Point(166, 230)
        Me.Favorite1.Name = "Favorite1"
        Me.Favorite1.Size = New System.Drawing.Size(35, 35)
        Me.Favorite1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'TopBarText
        '
        Me.TopBarText.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TopBarText.Location = New System.Drawing.Point(43, 32)
        Me.TopBarText.Name = "TopBarText"
        Me.TopBarText.Size = New System.Drawing.Size(151, 23)
        Me.TopBarText.TabIndex = 44
        '
        'TobBarButton
        '
        Me.TobBarButton.Location = New System.Drawing.Point(193, 32)
        Me.TobBarButton.Name = "TobBarButton"
        Me.TobBarButton.Size = New System.Drawing.Size(45, 23)
        Me.TobBarButton.TabIndex = 45
        Me.TobBarButton.Text = "Ok"
        '
        'CalendarTree
        '
        Me.CalendarTree.ForeColor = System.Drawing.Color.DimGray
        Me.CalendarTree.Location = New System.Drawing.Point(73, 82)
        Me.CalendarTree.Name = "CalendarTree"
        Me.CalendarTree.Size = New System.Drawing.Size(92, 127)
        Me.CalendarTree.TabIndex = 46
        Me.CalendarTree.Visible = False
        '
        'EventBox
        '
        Me.EventBox.Location = New System.Drawing.Point(40, 87)
        Me.EventBox.Name = "EventBox"
        Me.EventBox.Size = New System.Drawing.Size(162, 102)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.WeatherConfigPanel)
        Me.Controls.Add(Me.BackGroundPanel)
        Me.Controls.Add(Me.ProgSetPanel)
        Me.Controls.Add(Me.EventBox)
        Me.Controls.Add(Me.CalendarTree)
        Me.Controls.Add(Me.TobBarButton)
        Me.Controls.Add(Me.TopBarText)
        Me.Controls.Add(Me.PreviewLabel)
        Me.Controls.Add(Me.FavoriteDown)
        Me.Controls.Add(Me.FavoriteUp)
        Me.Controls.Add(Me.Favorite4)
        Me.Controls.Add(Me.Favorite3)
        Me.Controls.Add(Me.Favorite2)
        Me.Controls.Add(Me.FavoritePreview)
        Me.Controls.Add(Me.Favorite1)
        Me.Controls.Add(Me.ContSetPanel)
        Me.Controls.Add(Me.OCancelButton)
        Me.Controls.Add(Me.OCallButton)
        Me.Controls.Add(Me.OtherNumberList)
        Me.Controls.Add(Me.TopBar)
        Me.Controls.Add(Me.Program18)
        Me.Controls.Add(Me.Program14)
        Me.Controls.Add(Me.Program17)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Program16)
        Me.Controls.Add(Me.Program15)
        Me.Controls.Add(Me.Program13)
        Me.Controls.Add(Me.Program2)
        Me.Controls.Add(Me.Program9)
        Me.Controls.Add(Me.Program6)
        Me.Controls.Add(Me.Program3)
        Me.Controls.Add(Me.Program8)
        Me.Controls.Add(Me.Program12)
        Me.Controls.Add(Me.Program10)
        Me.Controls.Add(Me.Program11)
        Me.Controls.Add(Me.Program5)
        Me.Controls.Add(Me.Program7)
        Me.Controls.Add(Me.Program4)
        Me.Controls.Add(Me.Program1)
        Me.Controls.Add(Me.WebSetPanel)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.S2PBox)
        Me.Controls.Add(Me.TreeSelect)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TreeCancel)
        Me.Controls.Add(Me.TreeView1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "MusicFlo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.ProgSetPanel.ResumeLayout(False)
        Me.ContSetPanel.ResumeLayout(False)
        Me.WebSetPanel.ResumeLayout(False)
        Me.BackGroundPanel.ResumeLayout(False)
        Me.WeatherConfigPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class 'Form1
