''' <summary>
''' Page 31 with the default vehicle: the constructor opens a new window on that page, and the
''' keyword and dialogue boxes show the unit's wake-up exchange. Timer4A ticks decode
''' identification, fault and frame text and set the fault lamps, with Timer2 turning a red lamp
''' dark on alternate ticks.
''' </summary>
Public Class Fiche31Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "31"
    End Sub

    <Fact>
    Public Sub Page_31_wakes_the_ABS_and_each_tick_decodes_its_frames_and_fault_lamps()
        Assert.Equal("TEVES MK20", F.ComboBox_Soft.Text)
        Assert.Contains("55 F7 04", F.TextBox_Kw.Text)
        Assert.Contains("02 51 53 0D 91 31", F.TextBox_Dialog.Text)
        F.Timer2.Enabled = False
        Tick(F.Timer4A)
        Assert.Equal("Identification Calculateur:  31", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("77 01 20", F.Grid_OBD_ID.Rows(5).Cells(2).Value)
        Assert.Equal("Defaut capteur AVG:  08", F.TREE_OBD.Nodes(4).Nodes(0).Text)
        Assert.Contains("02 71 73 04 B1 12 34", F.TextBox_Frame.Text)
        Assert.Equal({Color.Lime, Color.Red, Color.Lime, Color.Lime, Color.DimGray}, {Lamp("6G"), Lamp("2D"), Lamp("5G"), Lamp("2G"), Lamp("3G")})
        F.Timer2.Enabled = True
        Tick(F.Timer4A)
        Assert.Equal({Color.Lime, Color.DimGray, Color.Lime, Color.Lime}, {Lamp("6G"), Lamp("2D"), Lamp("5G"), Lamp("2G")})
    End Sub

    <Fact>
    Public Sub Fault_code_14_lights_the_right_lamp_of_line_7()
        Using Vehicle("unit 01 10400 F7 04", "reply 02 58 5A = 0A 98 14 00 00 00 00 00 00 00 B6")
            Tick(F.Timer4A)
        End Using
        Assert.Equal({Color.DimGray, Color.Red}, {Lamp("7G"), Lamp("7D")})
    End Sub

    <Fact>
    Public Sub A_tick_without_frames_leaves_the_tree_as_it_was()
        Tick(F.Timer4A)
        ' No unit answers at 05, so the second tick leaves the tree with the first tick's text.
        init("05", 9600)
        Tick(F.Timer4A)
        Assert.Equal("Identification Calculateur:  31", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("Defaut capteur AVG:  08", F.TREE_OBD.Nodes(4).Nodes(0).Text)
    End Sub
End Class
