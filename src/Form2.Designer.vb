<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label_Model = New System.Windows.Forms.Label()
        Me.ComboBox_Entry = New System.Windows.Forms.ComboBox()
        Me.CheckBox_detectall = New System.Windows.Forms.CheckBox()
        Me.Button_Scan = New System.Windows.Forms.Button()
        Me.Button_Scan_CAN = New System.Windows.Forms.Button()
        Me.TextBox_ECU = New System.Windows.Forms.TextBox()
        Me.DataGridView_ECU = New System.Windows.Forms.DataGridView()
        Me.TreeView_ECU_List = New System.Windows.Forms.TreeView()
        Me.GroupBox_Systems = New System.Windows.Forms.GroupBox()
        Me.Label_Page = New System.Windows.Forms.Label()
        Me.ComboBox_Page = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Soft = New System.Windows.Forms.ComboBox()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox_Ad = New System.Windows.Forms.TextBox()
        Me.TextBox_Kw = New System.Windows.Forms.TextBox()
        Me.TextBox_Bd = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TREE_OBD = New System.Windows.Forms.TreeView()
        Me.TextBox_Frame = New System.Windows.Forms.TextBox()
        Me.TextBox_Dialog = New System.Windows.Forms.TextBox()
        Me.Panel_Lamps = New System.Windows.Forms.Panel()
        Me.Grid_OBD_Op = New System.Windows.Forms.DataGridView()
        Me.Grid_OBD_ID = New System.Windows.Forms.DataGridView()
        Me.Grid_OBD_PL = New System.Windows.Forms.DataGridView()
        Me.Grid_OBD_FP = New System.Windows.Forms.DataGridView()
        Me.Grid_OBD_ET = New System.Windows.Forms.DataGridView()
        Me.CheckBox_ABS = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Airbag = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Aircon = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Alarm = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Audio = New System.Windows.Forms.CheckBox()
        Me.CheckBox_BVA = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Charger = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Clutch = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DAV = New System.Windows.Forms.CheckBox()
        Me.CheckBox_EVE = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Engine = New System.Windows.Forms.CheckBox()
        Me.CheckBox_GPL = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Heater = New System.Windows.Forms.CheckBox()
        Me.CheckBox_IR = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Light = New System.Windows.Forms.CheckBox()
        Me.CheckBox_PARK = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Panel = New System.Windows.Forms.CheckBox()
        Me.CheckBox_SUS = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Seats = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Sonar = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Tacho = New System.Windows.Forms.CheckBox()
        Me.CheckBox_UCH = New System.Windows.Forms.CheckBox()
        Me.CheckBox_VIT = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Voice = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4A = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5A = New System.Windows.Forms.Timer(Me.components)
        Me.Timer11 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox_Systems.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Model
        '
        Me.Label_Model.Location = New System.Drawing.Point(8, 11)
        Me.Label_Model.Name = "Label_Model"
        Me.Label_Model.Size = New System.Drawing.Size(48, 20)
        Me.Label_Model.Text = "Model"
        '
        'ComboBox_Entry
        '
        Me.ComboBox_Entry.Location = New System.Drawing.Point(60, 8)
        Me.ComboBox_Entry.Name = "ComboBox_Entry"
        Me.ComboBox_Entry.Size = New System.Drawing.Size(140, 24)
        Me.ComboBox_Entry.Items.AddRange(New Object() {"R5", "R9", "R11", "R19", "R19 ph2", "R21", "R21 ph2", "R25", "R25 ph2", "Alpine", "Clio 1", "Clio 1 ph2", "Clio 2", "Clio 2 ph2", "Espace 1", "Espace 1 ph2", "Espace 2", "Espace 2 ph2", "Laguna 1", "Laguna 1 ph2", "Megane 1", "Megane 1 ph2", "Safrane", "Safrane ph2", "Twingo 1", "Twingo 1 ph2"})
        Me.ComboBox_Entry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CheckBox_detectall
        '
        Me.CheckBox_detectall.Location = New System.Drawing.Point(210, 8)
        Me.CheckBox_detectall.Name = "CheckBox_detectall"
        Me.CheckBox_detectall.Size = New System.Drawing.Size(95, 24)
        Me.CheckBox_detectall.Text = "Detect all"
        '
        'Button_Scan
        '
        Me.Button_Scan.Location = New System.Drawing.Point(310, 7)
        Me.Button_Scan.Name = "Button_Scan"
        Me.Button_Scan.Size = New System.Drawing.Size(110, 26)
        Me.Button_Scan.Text = "Scan K-line"
        '
        'Button_Scan_CAN
        '
        Me.Button_Scan_CAN.Location = New System.Drawing.Point(425, 7)
        Me.Button_Scan_CAN.Name = "Button_Scan_CAN"
        Me.Button_Scan_CAN.Size = New System.Drawing.Size(100, 26)
        Me.Button_Scan_CAN.Text = "Scan CAN"
        '
        'TextBox_ECU
        '
        Me.TextBox_ECU.Location = New System.Drawing.Point(530, 8)
        Me.TextBox_ECU.Name = "TextBox_ECU"
        Me.TextBox_ECU.Size = New System.Drawing.Size(280, 24)
        Me.TextBox_ECU.ReadOnly = True
        '
        'DataGridView_ECU
        '
        Me.DataGridView_ECU.Location = New System.Drawing.Point(8, 40)
        Me.DataGridView_ECU.Name = "DataGridView_ECU"
        Me.DataGridView_ECU.Size = New System.Drawing.Size(802, 180)
        Me.DataGridView_ECU.AllowUserToAddRows = False
        Me.DataGridView_ECU.RowHeadersVisible = False
        Me.DataGridView_ECU.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView_ECU.ReadOnly = True
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C0", .HeaderText = "#"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C1", .HeaderText = "Function"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C2", .HeaderText = "Address"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C3", .HeaderText = "Baud"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C4", .HeaderText = "Line"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C5", .HeaderText = "Keyword1"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C6", .HeaderText = "Keyword2"})
        Me.DataGridView_ECU.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "DataGridView_ECU_C7", .HeaderText = "Reply"})
        '
        'TreeView_ECU_List
        '
        Me.TreeView_ECU_List.Location = New System.Drawing.Point(8, 228)
        Me.TreeView_ECU_List.Name = "TreeView_ECU_List"
        Me.TreeView_ECU_List.Size = New System.Drawing.Size(300, 200)
        '
        'GroupBox_Systems
        '
        Me.GroupBox_Systems.Location = New System.Drawing.Point(316, 222)
        Me.GroupBox_Systems.Name = "GroupBox_Systems"
        Me.GroupBox_Systems.Size = New System.Drawing.Size(494, 206)
        Me.GroupBox_Systems.Text = "Systems"
        '
        'CheckBox_ABS
        '
        Me.CheckBox_ABS.Location = New System.Drawing.Point(8, 20)
        Me.CheckBox_ABS.Name = "CheckBox_ABS"
        Me.CheckBox_ABS.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_ABS.Text = "ABS"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_ABS)
        '
        'CheckBox_Airbag
        '
        Me.CheckBox_Airbag.Location = New System.Drawing.Point(128, 20)
        Me.CheckBox_Airbag.Name = "CheckBox_Airbag"
        Me.CheckBox_Airbag.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Airbag.Text = "Airbag"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Airbag)
        '
        'CheckBox_Aircon
        '
        Me.CheckBox_Aircon.Location = New System.Drawing.Point(248, 20)
        Me.CheckBox_Aircon.Name = "CheckBox_Aircon"
        Me.CheckBox_Aircon.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Aircon.Text = "Aircon"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Aircon)
        '
        'CheckBox_Alarm
        '
        Me.CheckBox_Alarm.Location = New System.Drawing.Point(368, 20)
        Me.CheckBox_Alarm.Name = "CheckBox_Alarm"
        Me.CheckBox_Alarm.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Alarm.Text = "Alarm"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Alarm)
        '
        'CheckBox_Audio
        '
        Me.CheckBox_Audio.Location = New System.Drawing.Point(8, 50)
        Me.CheckBox_Audio.Name = "CheckBox_Audio"
        Me.CheckBox_Audio.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Audio.Text = "Audio"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Audio)
        '
        'CheckBox_BVA
        '
        Me.CheckBox_BVA.Location = New System.Drawing.Point(128, 50)
        Me.CheckBox_BVA.Name = "CheckBox_BVA"
        Me.CheckBox_BVA.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_BVA.Text = "BVA"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_BVA)
        '
        'CheckBox_Charger
        '
        Me.CheckBox_Charger.Location = New System.Drawing.Point(248, 50)
        Me.CheckBox_Charger.Name = "CheckBox_Charger"
        Me.CheckBox_Charger.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Charger.Text = "Charger"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Charger)
        '
        'CheckBox_Clutch
        '
        Me.CheckBox_Clutch.Location = New System.Drawing.Point(368, 50)
        Me.CheckBox_Clutch.Name = "CheckBox_Clutch"
        Me.CheckBox_Clutch.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Clutch.Text = "Clutch"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Clutch)
        '
        'CheckBox_DAV
        '
        Me.CheckBox_DAV.Location = New System.Drawing.Point(8, 80)
        Me.CheckBox_DAV.Name = "CheckBox_DAV"
        Me.CheckBox_DAV.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_DAV.Text = "DAV"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_DAV)
        '
        'CheckBox_EVE
        '
        Me.CheckBox_EVE.Location = New System.Drawing.Point(128, 80)
        Me.CheckBox_EVE.Name = "CheckBox_EVE"
        Me.CheckBox_EVE.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_EVE.Text = "EVE"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_EVE)
        '
        'CheckBox_Engine
        '
        Me.CheckBox_Engine.Location = New System.Drawing.Point(248, 80)
        Me.CheckBox_Engine.Name = "CheckBox_Engine"
        Me.CheckBox_Engine.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Engine.Text = "Engine"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Engine)
        '
        'CheckBox_GPL
        '
        Me.CheckBox_GPL.Location = New System.Drawing.Point(368, 80)
        Me.CheckBox_GPL.Name = "CheckBox_GPL"
        Me.CheckBox_GPL.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_GPL.Text = "GPL"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_GPL)
        '
        'CheckBox_Heater
        '
        Me.CheckBox_Heater.Location = New System.Drawing.Point(8, 110)
        Me.CheckBox_Heater.Name = "CheckBox_Heater"
        Me.CheckBox_Heater.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Heater.Text = "Heater"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Heater)
        '
        'CheckBox_IR
        '
        Me.CheckBox_IR.Location = New System.Drawing.Point(128, 110)
        Me.CheckBox_IR.Name = "CheckBox_IR"
        Me.CheckBox_IR.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_IR.Text = "IR"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_IR)
        '
        'CheckBox_Light
        '
        Me.CheckBox_Light.Location = New System.Drawing.Point(248, 110)
        Me.CheckBox_Light.Name = "CheckBox_Light"
        Me.CheckBox_Light.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Light.Text = "Light"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Light)
        '
        'CheckBox_PARK
        '
        Me.CheckBox_PARK.Location = New System.Drawing.Point(368, 110)
        Me.CheckBox_PARK.Name = "CheckBox_PARK"
        Me.CheckBox_PARK.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_PARK.Text = "PARK"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_PARK)
        '
        'CheckBox_Panel
        '
        Me.CheckBox_Panel.Location = New System.Drawing.Point(8, 140)
        Me.CheckBox_Panel.Name = "CheckBox_Panel"
        Me.CheckBox_Panel.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Panel.Text = "Panel"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Panel)
        '
        'CheckBox_SUS
        '
        Me.CheckBox_SUS.Location = New System.Drawing.Point(128, 140)
        Me.CheckBox_SUS.Name = "CheckBox_SUS"
        Me.CheckBox_SUS.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_SUS.Text = "SUS"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_SUS)
        '
        'CheckBox_Seats
        '
        Me.CheckBox_Seats.Location = New System.Drawing.Point(248, 140)
        Me.CheckBox_Seats.Name = "CheckBox_Seats"
        Me.CheckBox_Seats.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Seats.Text = "Seats"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Seats)
        '
        'CheckBox_Sonar
        '
        Me.CheckBox_Sonar.Location = New System.Drawing.Point(368, 140)
        Me.CheckBox_Sonar.Name = "CheckBox_Sonar"
        Me.CheckBox_Sonar.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Sonar.Text = "Sonar"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Sonar)
        '
        'CheckBox_Tacho
        '
        Me.CheckBox_Tacho.Location = New System.Drawing.Point(8, 170)
        Me.CheckBox_Tacho.Name = "CheckBox_Tacho"
        Me.CheckBox_Tacho.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Tacho.Text = "Tacho"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Tacho)
        '
        'CheckBox_UCH
        '
        Me.CheckBox_UCH.Location = New System.Drawing.Point(128, 170)
        Me.CheckBox_UCH.Name = "CheckBox_UCH"
        Me.CheckBox_UCH.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_UCH.Text = "UCH"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_UCH)
        '
        'CheckBox_VIT
        '
        Me.CheckBox_VIT.Location = New System.Drawing.Point(248, 170)
        Me.CheckBox_VIT.Name = "CheckBox_VIT"
        Me.CheckBox_VIT.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_VIT.Text = "VIT"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_VIT)
        '
        'CheckBox_Voice
        '
        Me.CheckBox_Voice.Location = New System.Drawing.Point(368, 170)
        Me.CheckBox_Voice.Name = "CheckBox_Voice"
        Me.CheckBox_Voice.Size = New System.Drawing.Size(115, 26)
        Me.CheckBox_Voice.Text = "Voice"
        Me.GroupBox_Systems.Controls.Add(Me.CheckBox_Voice)
        '
        'Label_Page
        '
        Me.Label_Page.Location = New System.Drawing.Point(8, 439)
        Me.Label_Page.Name = "Label_Page"
        Me.Label_Page.Size = New System.Drawing.Size(40, 20)
        Me.Label_Page.Text = "Fiche"
        '
        'ComboBox_Page
        '
        Me.ComboBox_Page.Location = New System.Drawing.Point(50, 436)
        Me.ComboBox_Page.Name = "ComboBox_Page"
        Me.ComboBox_Page.Size = New System.Drawing.Size(80, 24)
        Me.ComboBox_Page.Items.AddRange(New Object() {"19", "23", "31", "40-1", "40-2", "41", "47-1", "47-2", "51-1", "51-2", "53", "63-1", "63-2", "CAN"})
        Me.ComboBox_Page.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ComboBox_Soft
        '
        Me.ComboBox_Soft.Location = New System.Drawing.Point(136, 436)
        Me.ComboBox_Soft.Name = "ComboBox_Soft"
        Me.ComboBox_Soft.Size = New System.Drawing.Size(120, 24)
        Me.ComboBox_Soft.Items.AddRange(New Object() {"DAV X54", "DAV X54 PH2", "DAV X56", "DAV X56 PH2", "MM 06R", "MM 08R", "Safir", "TEVES MK20", "CHAR", "Motronic 7.0", "Bosch MSA15", "Bosch 5.0"})
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(262, 436)
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(60, 24)
        '
        'TextBox_Ad
        '
        Me.TextBox_Ad.Location = New System.Drawing.Point(328, 436)
        Me.TextBox_Ad.Name = "TextBox_Ad"
        Me.TextBox_Ad.Size = New System.Drawing.Size(40, 24)
        Me.TextBox_Ad.ReadOnly = True
        '
        'TextBox_Kw
        '
        Me.TextBox_Kw.Location = New System.Drawing.Point(374, 436)
        Me.TextBox_Kw.Name = "TextBox_Kw"
        Me.TextBox_Kw.Size = New System.Drawing.Size(220, 24)
        Me.TextBox_Kw.ReadOnly = True
        '
        'TextBox_Bd
        '
        Me.TextBox_Bd.Location = New System.Drawing.Point(600, 436)
        Me.TextBox_Bd.Name = "TextBox_Bd"
        Me.TextBox_Bd.Size = New System.Drawing.Size(100, 24)
        Me.TextBox_Bd.ReadOnly = True
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(706, 436)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(104, 24)
        Me.TextBox7.ReadOnly = True
        '
        'TREE_OBD
        '
        Me.TREE_OBD.Location = New System.Drawing.Point(8, 466)
        Me.TREE_OBD.Name = "TREE_OBD"
        Me.TREE_OBD.Size = New System.Drawing.Size(400, 300)
        '
        'TextBox_Frame
        '
        Me.TextBox_Frame.Location = New System.Drawing.Point(416, 466)
        Me.TextBox_Frame.Name = "TextBox_Frame"
        Me.TextBox_Frame.Size = New System.Drawing.Size(394, 145)
        Me.TextBox_Frame.Multiline = True
        Me.TextBox_Frame.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Frame.ReadOnly = True
        '
        'TextBox_Dialog
        '
        Me.TextBox_Dialog.Location = New System.Drawing.Point(416, 619)
        Me.TextBox_Dialog.Name = "TextBox_Dialog"
        Me.TextBox_Dialog.Size = New System.Drawing.Size(394, 147)
        Me.TextBox_Dialog.Multiline = True
        Me.TextBox_Dialog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Dialog.ReadOnly = True
        '
        'Panel_Lamps
        '
        Me.Panel_Lamps.Location = New System.Drawing.Point(8, 774)
        Me.Panel_Lamps.Name = "Panel_Lamps"
        Me.Panel_Lamps.Size = New System.Drawing.Size(802, 118)
        Me.Panel_Lamps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Grid_OBD_Op
        '
        Me.Grid_OBD_Op.Location = New System.Drawing.Point(818, 8)
        Me.Grid_OBD_Op.Name = "Grid_OBD_Op"
        Me.Grid_OBD_Op.Size = New System.Drawing.Size(534, 170)
        Me.Grid_OBD_Op.AllowUserToAddRows = False
        Me.Grid_OBD_Op.RowHeadersVisible = False
        Me.Grid_OBD_Op.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid_OBD_Op.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_Op_C0", .HeaderText = "Code"})
        Me.Grid_OBD_Op.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_Op_C1", .HeaderText = "Action"})
        Me.Grid_OBD_Op.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_Op_C2", .HeaderText = "Value"})
        Me.Grid_OBD_Op.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_Op_C3", .HeaderText = "-"})
        Me.Grid_OBD_Op.Columns.Add(New System.Windows.Forms.DataGridViewButtonColumn() With {.Name = "Grid_OBD_Op_C4", .HeaderText = "Send", .Text = "Send", .UseColumnTextForButtonValue = True})
        Me.Grid_OBD_Op.Columns(0).ReadOnly = True
        Me.Grid_OBD_Op.Columns(1).ReadOnly = True
        '
        'Grid_OBD_ID
        '
        Me.Grid_OBD_ID.Location = New System.Drawing.Point(818, 182)
        Me.Grid_OBD_ID.Name = "Grid_OBD_ID"
        Me.Grid_OBD_ID.Size = New System.Drawing.Size(534, 174)
        Me.Grid_OBD_ID.AllowUserToAddRows = False
        Me.Grid_OBD_ID.RowHeadersVisible = False
        Me.Grid_OBD_ID.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid_OBD_ID.ReadOnly = True
        Me.Grid_OBD_ID.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ID_C0", .HeaderText = "#"})
        Me.Grid_OBD_ID.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ID_C1", .HeaderText = "Name"})
        Me.Grid_OBD_ID.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ID_C2", .HeaderText = "Value"})
        Me.Grid_OBD_ID.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ID_C3", .HeaderText = "Unit"})
        '
        'Grid_OBD_PL
        '
        Me.Grid_OBD_PL.Location = New System.Drawing.Point(818, 360)
        Me.Grid_OBD_PL.Name = "Grid_OBD_PL"
        Me.Grid_OBD_PL.Size = New System.Drawing.Size(534, 174)
        Me.Grid_OBD_PL.AllowUserToAddRows = False
        Me.Grid_OBD_PL.RowHeadersVisible = False
        Me.Grid_OBD_PL.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid_OBD_PL.ReadOnly = True
        Me.Grid_OBD_PL.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_PL_C0", .HeaderText = "#"})
        Me.Grid_OBD_PL.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_PL_C1", .HeaderText = "Name"})
        Me.Grid_OBD_PL.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_PL_C2", .HeaderText = "Value"})
        Me.Grid_OBD_PL.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_PL_C3", .HeaderText = "Unit"})
        '
        'Grid_OBD_FP
        '
        Me.Grid_OBD_FP.Location = New System.Drawing.Point(818, 538)
        Me.Grid_OBD_FP.Name = "Grid_OBD_FP"
        Me.Grid_OBD_FP.Size = New System.Drawing.Size(534, 174)
        Me.Grid_OBD_FP.AllowUserToAddRows = False
        Me.Grid_OBD_FP.RowHeadersVisible = False
        Me.Grid_OBD_FP.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid_OBD_FP.ReadOnly = True
        Me.Grid_OBD_FP.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_FP_C0", .HeaderText = "#"})
        Me.Grid_OBD_FP.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_FP_C1", .HeaderText = "Name"})
        Me.Grid_OBD_FP.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_FP_C2", .HeaderText = "Value"})
        Me.Grid_OBD_FP.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_FP_C3", .HeaderText = "Unit"})
        '
        'Grid_OBD_ET
        '
        Me.Grid_OBD_ET.Location = New System.Drawing.Point(818, 716)
        Me.Grid_OBD_ET.Name = "Grid_OBD_ET"
        Me.Grid_OBD_ET.Size = New System.Drawing.Size(534, 174)
        Me.Grid_OBD_ET.AllowUserToAddRows = False
        Me.Grid_OBD_ET.RowHeadersVisible = False
        Me.Grid_OBD_ET.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid_OBD_ET.ReadOnly = True
        Me.Grid_OBD_ET.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ET_C0", .HeaderText = "#"})
        Me.Grid_OBD_ET.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ET_C1", .HeaderText = "Name"})
        Me.Grid_OBD_ET.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ET_C2", .HeaderText = "Value"})
        Me.Grid_OBD_ET.Columns.Add(New System.Windows.Forms.DataGridViewTextBoxColumn() With {.Name = "Grid_OBD_ET_C3", .HeaderText = "Unit"})
        Me.Timer1.Interval = 750
        Me.Timer2.Interval = 250
        Me.Timer4A.Interval = 2000
        Me.Timer5A.Interval = 4000
        Me.Timer11.Interval = 100
        '
        'Form2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1360, 900)
        Me.Controls.Add(Me.Label_Model)
        Me.Controls.Add(Me.ComboBox_Entry)
        Me.Controls.Add(Me.CheckBox_detectall)
        Me.Controls.Add(Me.Button_Scan)
        Me.Controls.Add(Me.Button_Scan_CAN)
        Me.Controls.Add(Me.TextBox_ECU)
        Me.Controls.Add(Me.DataGridView_ECU)
        Me.Controls.Add(Me.TreeView_ECU_List)
        Me.Controls.Add(Me.GroupBox_Systems)
        Me.Controls.Add(Me.Label_Page)
        Me.Controls.Add(Me.ComboBox_Page)
        Me.Controls.Add(Me.ComboBox_Soft)
        Me.Controls.Add(Me.MaskedTextBox1)
        Me.Controls.Add(Me.TextBox_Ad)
        Me.Controls.Add(Me.TextBox_Kw)
        Me.Controls.Add(Me.TextBox_Bd)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TREE_OBD)
        Me.Controls.Add(Me.TextBox_Frame)
        Me.Controls.Add(Me.TextBox_Dialog)
        Me.Controls.Add(Me.Panel_Lamps)
        Me.Controls.Add(Me.Grid_OBD_Op)
        Me.Controls.Add(Me.Grid_OBD_ID)
        Me.Controls.Add(Me.Grid_OBD_PL)
        Me.Controls.Add(Me.Grid_OBD_FP)
        Me.Controls.Add(Me.Grid_OBD_ET)
        Me.Name = "Form2"
        Me.Text = "XR25 PC1 335"
        Me.GroupBox_Systems.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend Label_Model As System.Windows.Forms.Label
    Friend ComboBox_Entry As System.Windows.Forms.ComboBox
    Friend CheckBox_detectall As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Scan As System.Windows.Forms.Button
    Friend WithEvents Button_Scan_CAN As System.Windows.Forms.Button
    Friend TextBox_ECU As System.Windows.Forms.TextBox
    Friend DataGridView_ECU As System.Windows.Forms.DataGridView
    Friend TreeView_ECU_List As System.Windows.Forms.TreeView
    Friend GroupBox_Systems As System.Windows.Forms.GroupBox
    Friend Label_Page As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Page As System.Windows.Forms.ComboBox
    Friend ComboBox_Soft As System.Windows.Forms.ComboBox
    Friend MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend TextBox_Ad As System.Windows.Forms.TextBox
    Friend TextBox_Kw As System.Windows.Forms.TextBox
    Friend TextBox_Bd As System.Windows.Forms.TextBox
    Friend TextBox7 As System.Windows.Forms.TextBox
    Friend TREE_OBD As System.Windows.Forms.TreeView
    Friend TextBox_Frame As System.Windows.Forms.TextBox
    Friend TextBox_Dialog As System.Windows.Forms.TextBox
    Friend WithEvents Panel_Lamps As System.Windows.Forms.Panel
    Friend WithEvents Grid_OBD_Op As System.Windows.Forms.DataGridView
    Friend Grid_OBD_ID As System.Windows.Forms.DataGridView
    Friend Grid_OBD_PL As System.Windows.Forms.DataGridView
    Friend Grid_OBD_FP As System.Windows.Forms.DataGridView
    Friend Grid_OBD_ET As System.Windows.Forms.DataGridView
    Friend CheckBox_ABS As System.Windows.Forms.CheckBox
    Friend CheckBox_Airbag As System.Windows.Forms.CheckBox
    Friend CheckBox_Aircon As System.Windows.Forms.CheckBox
    Friend CheckBox_Alarm As System.Windows.Forms.CheckBox
    Friend CheckBox_Audio As System.Windows.Forms.CheckBox
    Friend CheckBox_BVA As System.Windows.Forms.CheckBox
    Friend CheckBox_Charger As System.Windows.Forms.CheckBox
    Friend CheckBox_Clutch As System.Windows.Forms.CheckBox
    Friend CheckBox_DAV As System.Windows.Forms.CheckBox
    Friend CheckBox_EVE As System.Windows.Forms.CheckBox
    Friend CheckBox_Engine As System.Windows.Forms.CheckBox
    Friend CheckBox_GPL As System.Windows.Forms.CheckBox
    Friend CheckBox_Heater As System.Windows.Forms.CheckBox
    Friend CheckBox_IR As System.Windows.Forms.CheckBox
    Friend CheckBox_Light As System.Windows.Forms.CheckBox
    Friend CheckBox_PARK As System.Windows.Forms.CheckBox
    Friend CheckBox_Panel As System.Windows.Forms.CheckBox
    Friend CheckBox_SUS As System.Windows.Forms.CheckBox
    Friend CheckBox_Seats As System.Windows.Forms.CheckBox
    Friend CheckBox_Sonar As System.Windows.Forms.CheckBox
    Friend CheckBox_Tacho As System.Windows.Forms.CheckBox
    Friend CheckBox_UCH As System.Windows.Forms.CheckBox
    Friend CheckBox_VIT As System.Windows.Forms.CheckBox
    Friend CheckBox_Voice As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer4A As System.Windows.Forms.Timer
    Friend WithEvents Timer5A As System.Windows.Forms.Timer
    Friend WithEvents Timer11 As System.Windows.Forms.Timer
End Class
