''' <summary>
''' Covers page 23 with the default vehicle and, in Fiche23VersionTests, with vehicles whose unit at
''' 7A answers other keywords. The constructor opens a new window on page 23. Timer4A ticks decode
''' the replies into the tree, the PL and ID grids and the lamps, while clicks on column 4 of the
''' action grid and typed key codes send frames that are read back from the interface log.
''' </summary>
Public Class Fiche23Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "23"
    End Sub

    ''' <summary>
    ''' Reads column 2 of every row as text, the column the decoded values land in.
    ''' </summary>
    Private Function Values(grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Page_23_wakes_the_injection_and_each_tick_decodes_its_frames()
        Assert.Equal("MM 08R", F.ComboBox_Soft.Text)
        Assert.Equal("MAP (mB)", F.Grid_OBD_PL.Rows(0).Cells(1).Value)
        ' With Timer2 stopped the lamps show steady colours; once it runs, 6D goes dark on the
        ' next tick while 9D stays red.
        F.Timer2.Enabled = False
        Tick(F.Timer4A)
        Assert.Equal("MAP: (mB)   1000", F.TREE_OBD.Nodes(5).Nodes(7).Text)
        Assert.Equal({"1000", "050", "020", "12.6", "0400", "3200"}, Values(F.Grid_OBD_PL).Take(6))
        Assert.Equal({"1A", "15", "98", "06", "11913269103"}, Values(F.Grid_OBD_ID).Take(5))
        Assert.Equal({Color.Red, Color.Red, Color.Lime, Color.Lime}, {Lamp("9D"), Lamp("6D"), Lamp("11G"), Lamp("14G")})
        F.Timer2.Enabled = True
        Tick(F.Timer4A)
        Assert.Equal({Color.Red, Color.DimGray, Color.Lime}, {Lamp("9D"), Lamp("6D"), Lamp("11G")})
        Assert.Equal(8, F.TREE_OBD.Nodes(4).Nodes(6).Nodes.Count)
    End Sub

    <Fact>
    Public Sub The_action_rows_send_their_frames()
        Dim log = LogFromNow()
        ' Rows 0 to 7 each send one frame, in row order, matching the eight expected.
        For row = 0 To 7
            ClickCell(F.Grid_OBD_Op, 4, row)
        Next
        Assert.Equal({"02 45 47", "02 3F 41", "04 61 00 0A 6F", "04 61 03 0A 72", "04 61 06 0A 75", "04 61 0B 0A 7A",
                      "04 40 02 10 56", "04 40 02 20 66"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub Key_codes_send_their_frames()
        Dim log = LogFromNow()
        Type("G10*G14*G16*")
        Assert.Equal({"02 64 66", "02 65 67", "02 60 62"}, Sent(log()))
    End Sub

    <Fact>
    Public Sub A_tick_without_frames_leaves_the_values_as_they_were()
        Tick(F.Timer4A)
        ' No unit answers at 05, so the second tick gets no frame and the values of the first tick
        ' stay.
        init("05", 9600)
        Tick(F.Timer4A)
        Assert.Equal("MAP: (mB)   1000", F.TREE_OBD.Nodes(5).Nodes(7).Text)
        Assert.Equal("1000", F.Grid_OBD_PL.Rows(0).Cells(2).Value)
    End Sub

    <Fact>
    Public Sub Negative_replies_leave_the_values_as_they_were_and_a_cleared_flag_darkens_its_lamp()
        F.Timer2.Enabled = False
        Tick(F.Timer4A)
        ' The 3150 and 3152 requests both get the same frame, while 3151 gets a reply whose flag
        ' bytes differ from the default; the identification and MAP keep the first tick's values,
        ' and lamp 9D, red before, goes dark.
        Using Vehicle("unit 7A 9600 C2 85", "reply 03 31 50 84 = 04 7F 31 12 C6", "reply 03 31 52 86 = 04 7F 31 12 C6",
                      "reply 03 31 51 85 = 15 71 51 00 00 40 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 17")
            Tick(F.Timer4A)
        End Using
        Assert.Equal("Software:   1A", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("MAP: (mB)   1000", F.TREE_OBD.Nodes(5).Nodes(7).Text)
        Assert.Equal(Color.DimGray, Lamp("9D"))
    End Sub
End Class

''' <summary>
''' Selects page 23 inside a Using with each case's keywords, so the version, the action rows and
''' the PL grid come from those keywords, then ticks against the default vehicle.
''' </summary>
Public Class Fiche23VersionTests
    Public Sub New()
        Fresh()
    End Sub

    <Theory>
    <InlineData("C1 85", "MM 06R", 2)>
    <InlineData("1C 86", "Safir", 2)>
    Public Sub The_keywords_pick_the_version_and_its_actions(keywords As String, version As String, actions As Integer)
        Using Vehicle("unit 7A 9600 " & keywords)
            F.ComboBox_Page.Text = "23"
        End Using
        Assert.Equal(version, F.ComboBox_Soft.Text)
        Assert.Equal(actions, F.Grid_OBD_Op.Rows.Count)
        Assert.Equal(20, F.Grid_OBD_PL.Rows.Count)
        Tick(F.Timer4A)
        Assert.Equal("MAP: (mB)   1000", F.TREE_OBD.Nodes(5).Nodes(7).Text)
    End Sub

    <Fact>
    Public Sub Key_codes_do_nothing_on_the_Safir()
        Using Vehicle("unit 7A 9600 1C 86")
            F.ComboBox_Page.Text = "23"
            Dim log = LogFromNow()
            Type("G10*")
            Assert.Empty(Sent(log()))
            ' On the Safir the typed text stays in key_c as G10*, and no frame is sent.
            Assert.Equal("G10*", F.key_c)
        End Using
    End Sub
End Class
