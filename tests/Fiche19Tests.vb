''' <summary>
''' Checks page 19 of the window: the constructor opens a new window and selects the page, which
''' sets the software to DAV X56 and loads 32 flag rows. Each test then fires Timer4A, clicks the
''' action grid or types on the window, and reads the tree, the frame box, the lamps and the frames
''' sent from the interface log. Fiche19VersionTests swaps the vehicle file around the page choice,
''' so the keywords the unit answers pick the version.
''' </summary>
Public Class Fiche19Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "19"
    End Sub

    <Fact>
    Public Sub Page_19_wakes_the_steering_unit_and_each_tick_fills_its_tree_and_lamps()
        Assert.Equal("DAV X56", F.ComboBox_Soft.Text)
        Assert.Equal(32, F.Grid_OBD_FP.Rows.Count)
        ' Timer2 is stopped first so the lamps show steady colours; with Timer2 running, a set
        ' flag lamp alternates, as the second tick shows.
        F.Timer2.Enabled = False
        Tick(F.Timer4A)
        Assert.Equal("Program:  12", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("NRenault:  77 01 20 45 67", F.TREE_OBD.Nodes(3).Nodes(3).Text)
        Assert.Equal("Engine speed:3000", F.TREE_OBD.Nodes(5).Nodes(1).Text)
        Assert.StartsWith(vbCrLf & "03 31 50 84 15 71 50", F.TextBox_Frame.Text)
        Assert.Equal({Color.Lime, Color.Lime, Color.Lime}, {Lamp("2G"), Lamp("3G"), Lamp("6G")})
        F.Timer2.Enabled = True
        Tick(F.Timer4A)
        ' A set flag is dark while Timer2 runs, so it blinks; lamp 3 shows a value and stays lit.
        Assert.Equal({Color.DimGray, Color.Lime, Color.DimGray}, {Lamp("2G"), Lamp("3G"), Lamp("6G")})
    End Sub

    <Fact>
    Public Sub A_click_on_the_send_column_sends_the_frame_of_its_row()
        ' LogFromNow counts the log lines already written, so Sent(log()) sees only the frames of
        ' this test's clicks.
        Dim log = LogFromNow()
        ClickCell(F.Grid_OBD_Op, 4, 6)
        ' The typed date 150698 goes into the frame of row 3 as the bytes 15 06 98.
        F.Grid_OBD_Op.Rows(3).Cells(2).Value = "150698"
        ClickCell(F.Grid_OBD_Op, 4, 3)
        ' A click on column 2 of the same row sends nothing, so three clicks leave two frames in
        ' the log.
        ClickCell(F.Grid_OBD_Op, 2, 3)
        Assert.Equal({"02 60 62", "06 40 00 15 06 98 F9"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub After_a_send_the_next_tick_decodes_its_own_frames()
        ClickCell(F.Grid_OBD_Op, 4, 6)
        Tick(F.Timer4A)
        Assert.StartsWith(vbCrLf & "03 31 50 84", F.TextBox_Frame.Text)
        Assert.Equal("Engine speed:3000", F.TREE_OBD.Nodes(5).Nodes(1).Text)
    End Sub

    <Fact>
    Public Sub A_typed_G_drops_a_stray_key_or_an_unknown_code()
        Dim log = LogFromNow()
        ' ChrW(27) comes before the first G and G9* names no code, so of the three sequences only
        ' the two G01* send, both the same frame.
        Type(ChrW(27) & "G01*G9*G01*")
        Assert.Equal({"02 60 62", "02 60 62"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub Typed_key_codes_send_their_frames_and_a_used_code_starts_a_new_one()
        Dim log = LogFromNow()
        F.Grid_OBD_Op.Rows(3).Cells(2).Value = "150698"
        ' G01* and G72* each send at once; the trailing G0 is kept after G72* is used, so the next
        ' Type call completing it as G03* sends one more frame.
        Type("G01*G72*G0")
        Assert.Equal({"02 60 62", "06 40 00 15 06 98 F9"}, Sent(log()))
        Type("3*")
        Assert.Equal("02 60 62", Sent(log()).Last())
    End Sub

    <Fact>
    Public Sub A_tick_without_frames_leaves_the_tree_as_it_was()
        ' The first tick fills the tree from the default vehicle; init then reconnects at address
        ' 05, where nothing answers, so the second tick reads no frame.
        Tick(F.Timer4A)
        init("05", 9600) ' no unit answers: the line is silent
        Tick(F.Timer4A)
        Assert.Equal("", F.TextBox_Frame.Text.Trim())
        Assert.Equal("Program:  12", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("Engine speed:3000", F.TREE_OBD.Nodes(5).Nodes(1).Text)
    End Sub
End Class

''' <summary>
''' Each case opens its own window and selects page 19 while a vehicle whose unit at 04 answers the
''' given keywords is in place.
''' </summary>
Public Class Fiche19VersionTests
    <Theory>
    <InlineData("DA 83", "DAV X54", "2DAV", 5)>
    <InlineData("5B 83", "DAV X54 PH2", "2DAV", 10)>
    <InlineData("A7 52", "DAV X56", "3DAV", 9)>
    <InlineData("AD 07", "DAV X56 PH2", "3DAV", 10)>
    Public Sub The_keywords_pick_the_version_and_its_tree(keywords As String, version As String, code As String, children As Integer)
        Fresh()
        ' The vehicle file is only in place inside the Using, so the page choice reads these
        ' keywords, while the later Tick runs against the default vehicle again.
        Using Vehicle("unit 04 9600 " & keywords)
            F.ComboBox_Page.Text = "19"
        End Using
        Assert.Equal(version, F.ComboBox_Soft.Text)
        Assert.Equal(code, F.MaskedTextBox1.Text)
        Assert.Equal(children, F.TREE_OBD.Nodes(4).Nodes.Count)
        Tick(F.Timer4A)
        Assert.Equal("Program:  12", F.TREE_OBD.Nodes(3).Nodes(0).Text) ' the fill runs through this version's tree
    End Sub

    <Theory>
    <InlineData("5B 83")>
    <InlineData("A7 52")>
    <InlineData("AD 07")>
    Public Sub A_negative_3152_reply_is_skipped_and_the_fill_goes_on(keywords As String)
        Fresh()
        ' The reply line makes the unit answer the 03 31 52 86 request with this frame in place of
        ' its usual reply.
        Using Vehicle("unit 04 9600 " & keywords, "reply 03 31 52 86 = 04 7F 31 12 C6")
            F.ComboBox_Page.Text = "19"
            Tick(F.Timer4A)
        End Using
        Assert.Equal("Engine speed:", F.TREE_OBD.Nodes(5).Nodes(1).Text)
        Assert.Equal(Color.Red, Lamp("1D"))
    End Sub

    <Fact>
    Public Sub A_flag_bit_lights_its_own_lamp_until_it_clears()
        Fresh()
        ' In this reply only the second-last data byte is set, 02; the next reply sets it to 00,
        ' and lamp 9G follows it.
        Using Vehicle("unit 04 9600 AD 07", "reply 03 31 51 85 = 13 71 51 00 00 00 00 00 00 00 00 00 00 00 00 00 00 02 00 D7")
            F.ComboBox_Page.Text = "19"
            ' With Timer2 off a set lamp stays lit, so its colour is read without blinking.
            F.Timer2.Enabled = False
            Tick(F.Timer4A)
        End Using
        Assert.Equal({Color.Lime, Color.DimGray}, {Lamp("9G"), Lamp("9D")})
        Using Vehicle("unit 04 9600 AD 07", "reply 03 31 51 85 = 13 71 51 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 D5")
            Tick(F.Timer4A)
        End Using
        Assert.Equal(Color.DimGray, Lamp("9G"))
    End Sub

    <Fact>
    Public Sub Unknown_keywords_build_no_tree()
        Fresh()
        ' Keywords 11 22 match no version: no tree is built and the address box keeps 04.
        Using Vehicle("unit 04 9600 11 22")
            F.ComboBox_Page.Text = "19"
        End Using
        Assert.Equal(0, F.TREE_OBD.Nodes.Count)
        Assert.Equal("04", F.TextBox_Ad.Text)
    End Sub
End Class
