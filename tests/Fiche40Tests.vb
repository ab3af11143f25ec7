''' <summary>
''' Page 40 has two views, 40-1 and 40-2, of the same unit: the constructor opens 40-1, and
''' switching to 40-2 keeps the connection, as the log shows by having no new wake-up line. Timer4A
''' ticks decode frames into the tree, the PL, ID and flag grids, the ecu_key fields and the lamps.
''' Clicks and typed key codes send frames, and the date row needs its typed value first.
''' </summary>
Public Class Fiche40Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "40-1"
    End Sub

    <Fact>
    Public Sub Page_40_1_decodes_the_frames_and_page_40_2_shows_the_other_lamps_without_a_restart()
        F.Timer2.Enabled = False
        Tick(F.Timer4A)
        Assert.Equal("Heater motor speed:  100", F.TREE_OBD.Nodes(5).Nodes(9).Text)
        Assert.Equal({"100", "00300"}, {F.ecu_key_02, F.ecu_key_14})
        Assert.Equal({"100", "021"}, {F.Grid_OBD_PL.Rows(0).Cells(2).Value, F.Grid_OBD_PL.Rows(5).Cells(2).Value})
        Assert.Equal("1A", F.Grid_OBD_ID.Rows(0).Cells(2).Value)
        Assert.Equal({Color.Red, Color.Lime, Color.Lime, Color.DimGray}, {Lamp("13D"), Lamp("7G"), Lamp("13G"), Lamp("2G")})
        ' The flag grid has a block of eight rows a flag byte: FLGPM5 (80) in rows 72 to 79.
        Assert.Equal({"1", "0", "0"}, {F.Grid_OBD_FP.Rows(72).Cells(2).Value, F.Grid_OBD_FP.Rows(80).Cells(2).Value, F.Grid_OBD_FP.Rows(88).Cells(2).Value})
        Dim log = LogFromNow()
        F.ComboBox_Page.Text = "40-2"
        Tick(F.Timer4A)
        Assert.DoesNotContain(log(), Function(l) l.StartsWith("wake-up"))
        Assert.Equal({Color.Lime, Color.Lime, Color.DimGray}, {Lamp("1G"), Lamp("2G"), Lamp("7G")})
        F.Timer2.Enabled = True
        Tick(F.Timer4A)
        Assert.Equal(Color.DimGray, Lamp("2G"))
    End Sub

    <Fact>
    Public Sub On_page_40_2_a_cleared_flag_darkens_its_lamp()
        F.ComboBox_Page.Text = "40-2"
        F.Timer2.Enabled = False
        Tick(F.Timer4A)
        ' This 3152 reply has all its data bytes at zero, so 2G, lit by the first tick, goes dark.
        Using Vehicle("unit 32 10400 73 86", "reply 03 31 52 86 = 52 00 00 00 00 00 00 00 00 00 00 00 00 52")
            Tick(F.Timer4A)
        End Using
        Assert.Equal(Color.DimGray, Lamp("2G"))
    End Sub

    <Fact>
    Public Sub Page_40_2_goes_on_with_a_short_3153_and_no_flags_read()
        Tick(F.Timer4A)
        ' With flgpp1 set to Nothing no flags have been read when the page switches, yet the short
        ' 3153 reply still fills the tree and lights 1G.
        Adress_call.flgpp1 = Nothing
        F.ComboBox_Page.Text = "40-2"
        Using Vehicle("unit 32 10400 73 86", "reply 03 31 53 87 = 53 80 00 10 00 00 00 00 00 00 64 00 00 00 00 00 64 00 00 00 00 00 00 00 00 00 00")
            Tick(F.Timer4A)
        End Using
        Assert.Equal("Heater motor speed:  100", F.TREE_OBD.Nodes(5).Nodes(9).Text)
        Assert.Equal(Color.Lime, Lamp("1G"))
    End Sub

    <Fact>
    Public Sub The_action_rows_send_their_frames_the_last_with_the_typed_value()
        Dim log = LogFromNow()
        ClickCell(F.Grid_OBD_Op, 4, 0)
        ClickCell(F.Grid_OBD_Op, 4, 3)
        ' Row 33 sends only with a typed value; with 150698 its frame carries the bytes 15 06 98.
        F.Grid_OBD_Op.Rows(33).Cells(2).Value = "150698"
        ClickCell(F.Grid_OBD_Op, 4, 33)
        Assert.Equal({"02 45 47", "04 61 01 03 69", "06 40 01 15 06 98 FA"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub Key_codes_switch_the_page_or_send_their_frames()
        Dim log = LogFromNow()
        Type("G02*")
        Assert.Equal("40-2", F.ComboBox_Page.Text)
        ' G01* returns to page 40-1; with row 33 still empty this first G72* sends nothing, so the
        ' two frames before the last come from the other codes.
        Type("G01*G03*G50*3*G72*")
        Assert.Equal("40-1", F.ComboBox_Page.Text)
        ' G72 sends the date of row 33, once one is typed.
        F.Grid_OBD_Op.Rows(33).Cells(2).Value = "150698"
        Type("G72*")
        Assert.Equal({"04 61 01 03 69", "04 40 03 03 4A", "06 40 01 15 06 98 FA"}, Sent(log()))
    End Sub
End Class
