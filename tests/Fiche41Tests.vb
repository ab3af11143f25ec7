''' <summary>
''' Page 41 with the default vehicle: the constructor opens the page, a Timer4A tick decodes the
''' charger's frames into the tree and lamps, and clicks on the action grid or the typed codes G01
''' to G03 send frames that are read back from the interface log.
''' </summary>
Public Class Fiche41Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "41"
    End Sub

    <Fact>
    Public Sub Page_41_wakes_the_charger_and_each_tick_decodes_its_frames_and_lamps()
        Assert.Equal("CHAR", F.ComboBox_Soft.Text)
        Tick(F.Timer4A)
        Assert.Equal("Renault No:   7100315", F.TREE_OBD.Nodes(3).Nodes(4).Text)
        Assert.Equal("Output current:   13.6", F.TREE_OBD.Nodes(5).Nodes(1).Text)
        Assert.Equal("Battery voltage to high mem:  0", F.TREE_OBD.Nodes(4).Nodes(2).Nodes(1).Text)
        Assert.Equal({Color.Lime, Color.Red, Color.Lime}, {Lamp("2G"), Lamp("6D"), Lamp("11G")})
    End Sub

    <Fact>
    Public Sub The_action_rows_send_their_frames_the_date_row_with_the_typed_date()
        Dim log = LogFromNow()
        ' The date typed in row 2 goes into that row's frame as the bytes 15 06 98.
        F.Grid_OBD_Op.Rows(2).Cells(2).Value = "150698"
        For row = 0 To 5
            ClickCell(F.Grid_OBD_Op, 4, row)
        Next
        Assert.Equal({"02 45 47", "02 3F 41", "06 40 00 15 06 98 F9", "04 61 00 03 68", "04 61 01 03 69", "04 61 02 03 6A"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub Key_codes_send_the_output_frames()
        Dim log = LogFromNow()
        Type("G01*G02*G03*")
        Assert.Equal({"04 61 00 03 68", "04 61 01 03 69", "04 61 02 03 6A"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub A_frame_without_its_31_marker_is_not_shown()
        Tick(F.Timer4A)
        ' A reply of 29 zero bytes has no 31 marker, so the tree keeps the current from the first
        ' tick.
        Using Vehicle("unit 34 10400 F2 86", "reply 03 31 52 86 = " & String.Join(" ", Enumerable.Repeat("00", 29)))
            Tick(F.Timer4A)
        End Using
        Assert.Equal("Output current:   13.6", F.TREE_OBD.Nodes(5).Nodes(1).Text)
    End Sub
End Class
