''' <summary>
''' Scans the line for units. ScanTests clicks a scan button and pumps messages until Timer11 stops,
''' then checks the ECU grid rows, the unit tree and the model checkboxes. ScanRuleTests calls
''' Detect_ECU and GET_ECU directly, checking which speeds the wake-up lines use for each model and
''' address index, and which table names a unit.
''' </summary>
Public Class ScanTests
    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>
    ''' Joins the first seven cells of each row with |, so a whole row is compared as one string.
    ''' </summary>
    Private Function Rows() As String()
        Return F.DataGridView_ECU.Rows.Cast(Of DataGridViewRow).Select(
            Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Take(7).Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    <Fact>
    Public Sub List_scan_finds_the_units_of_the_chosen_model()
        F.ComboBox_Entry.Text = "Safrane"
        F.CheckBox_detectall.Checked = False
        F.Button_Scan.PerformClick()
        Assert.True(F.Timer11.Enabled)
        Adress_call.i1 = 32 ' 7A, then AB to F1
        Pump(Function() Not F.Timer11.Enabled)
        ' 7A answers at both of its probes, 9600 and 10400, so it adds two rows.
        Assert.Equal({"1|Engine ECU|7A|9600|0x55|C2|85", "2|Engine ECU|7A|10400|0x55|D0|8F", "3|Speed regulator|AB|10400|0x55|FF|00"}, Rows())
        Assert.Equal("ECU id: BOSCH MP7.0  FICHE[47]", F.TreeView_ECU_List.Nodes(1).Nodes(4).Text)
        Assert.Equal("ECU id: -", F.TreeView_ECU_List.Nodes(2).Nodes(4).Text)
        Assert.True(F.CheckBox_Engine.Checked)
        Assert.True(F.CheckBox_VIT.Checked)
        Assert.True(F.Timer1.Enabled And F.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub Detect_all_scan_tries_each_address_at_both_speeds_up_to_FF()
        Dim log = LogFromNow()
        F.CheckBox_detectall.Checked = True
        F.Button_Scan.PerformClick()
        ' Starting at FE leaves only FE and FF to probe, each at 9600 and 10400, which keeps the
        ' run short; only FE answers, at 10400.
        Adress_call.i1 = &HFE
        Pump(Function() Not F.Timer11.Enabled)
        F.CheckBox_detectall.Checked = False
        Assert.Equal({"1|-|FE|10400|0x55|12|34"}, Rows())
        Assert.Equal({"wake-up FE @9600: no answer", "wake-up FE @10400: 00 55 12 34",
                      "wake-up FF @9600: no answer", "wake-up FF @10400: no answer"},
                     log().Where(Function(l) l.StartsWith("wake-up")).Distinct().ToArray())
    End Sub
End Class

Public Class ScanRuleTests
    Public Sub New()
        Fresh()
        Adress_call.k = 0 ' the index of the next unit node, as a scan starts it
    End Sub

    <Theory>
    <InlineData("Safrane", 32, "9600 10400")>
    <InlineData("Megane 1", 32, "10400")>
    <InlineData("Megane 1", 27, "10400 2400")>
    <InlineData("Safrane ph2", 32, "10400")>
    <InlineData("Clio 1", 3, "9600")>
    <InlineData("Clio 1", 17, "10400 2400")>
    <InlineData("Laguna 1 ph2", 17, "10400")>
    Public Sub List_scan_probes_an_address_at_the_speeds_of_its_model(model As String, index As Integer, speeds As String)
        F.ComboBox_Entry.Text = model
        F.CheckBox_detectall.Checked = False
        Adress_call.i1 = index
        Dim log = LogFromNow()
        ' Detect_ECU probes the one address at index i1; each speed is the text between @ and : of
        ' a wake-up line.
        Detect_ECU()
        Assert.Equal(speeds, String.Join(" ", log().Where(Function(l) l.StartsWith("wake-up")).
                     Select(Function(l) l.Split("@"c, ":"c)(1)).Distinct()))
    End Sub

    <Fact>
    Public Sub The_unit_is_named_from_the_table_of_the_chosen_model()
        F.ComboBox_Entry.Text = "R19"
        ' Address 04 at 9600 gets a name from the R19 table but none from the Safrane one, and
        ' each call adds its own unit node.
        GET_ECU("04", 9600)
        F.ComboBox_Entry.Text = "Safrane"
        GET_ECU("04", 9600)
        Assert.Equal("ECU id: DAV X56", F.TreeView_ECU_List.Nodes(0).Nodes(4).Text)
        Assert.Equal("ECU id: -", F.TreeView_ECU_List.Nodes(1).Nodes(4).Text)
    End Sub
End Class
