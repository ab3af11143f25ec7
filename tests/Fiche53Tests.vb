''' <summary>
''' Page 53 runs with vehicle2.txt in place through OnVehicle2. A Timer4A tick decodes
''' identification and voltages into the tree and the ID grid, a fault reply lights one lamp for
''' each case, and the five action rows send one frame each.
''' </summary>
Public Class Fiche53Tests
    Inherits OnVehicle2

    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "53"
    End Sub

    <Fact>
    Public Sub Page_53_wakes_the_ABS_and_each_tick_decodes_its_frames()
        Assert.Equal("Bosch 5.0", F.ComboBox_Soft.Text)
        Tick(F.Timer4A)
        Assert.Equal("Identification Calculateur:  05", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("08 09 0A 0B 0C ", F.Grid_OBD_ID.Rows(3).Cells(2).Value)
        Assert.Equal("Tension 1:14.2", F.TREE_OBD.Nodes(4).Nodes(3).Text)
        Assert.Contains("02 71 73 04 B1 12 34", F.TextBox_Frame.Text)
        Assert.Equal(Color.Lime, Lamp("13G"))
    End Sub

    <Theory>
    <InlineData("01 40 00 C8 00 00 00 00 00 00 00 00 00 00 00 B2", "2G")>
    <InlineData("17 40 00 C8 00 00 00 00 00 00 00 00 00 00 00 C8", "3D")>
    Public Sub A_fault_code_lights_its_own_lamp(frame As String, name As String)
        ' The fault reply is the case's frame after 11 98; the two frames differ in their first
        ' byte, 01 or 17, which lights 2G or 3D.
        Using Vehicle("unit 01 10400 DC 83", "reply 02 58 5A = 11 98 " & frame)
            Tick(F.Timer4A)
        End Using
        Assert.NotEqual(Color.DimGray, Lamp(name))
    End Sub

    <Fact>
    Public Sub The_action_rows_send_their_frames()
        Dim log = LogFromNow()
        For row = 0 To 4
            ClickCell(F.Grid_OBD_Op, 4, row)
        Next
        Assert.Equal({"02 45 47", "02 3F 41", "0C 71 00 22 00 22 00 00 00 22 00 22 05",
                      "0C 71 00 30 00 32 00 00 00 30 00 32 41", "0C 71 00 30 FF 32 00 00 00 30 FF 32 3F"}, Sent(log()))
    End Sub
End Class
