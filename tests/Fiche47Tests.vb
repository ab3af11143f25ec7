''' <summary>
''' Page 47-1 with the default vehicle: Timer4A reads the fast frames into tree nodes 8 and 10, and
''' Timer5A reads the slow ones into nodes 3 and 4.
''' </summary>
Public Class Fiche47Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "47-1"
    End Sub

    <Fact>
    Public Sub Page_47_wakes_the_engine_unit_and_its_timers_decode_the_frames()
        Assert.Equal("Motronic 7.0", F.ComboBox_Soft.Text)
        Assert.Contains("55 D0 8F", F.TextBox_Kw.Text)
        Tick(F.Timer4A)
        Assert.Equal("RDEF:0B", F.TREE_OBD.Nodes(8).Nodes(0).Text)
        Assert.Equal("PL:  1", F.TREE_OBD.Nodes(10).Nodes(1).Nodes(0).Text)
        Assert.Equal("PG:  0", F.TREE_OBD.Nodes(10).Nodes(1).Nodes(1).Text)
        Tick(F.Timer5A)
        Assert.Equal("ECU:0B 0C 0D 0E 0F", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("Supplier:10 11", F.TREE_OBD.Nodes(3).Nodes(1).Text)
        Assert.Equal("FLGPP1:0C", F.TREE_OBD.Nodes(4).Nodes(1).Text)
    End Sub

    <Fact>
    Public Sub The_slow_frames_are_read_only_for_the_Motronic_7_0()
        ' With another software chosen, Timer5A sends nothing and node 3 keeps only its title.
        F.ComboBox_Soft.Text = "MM 06R"
        Dim log = LogFromNow()
        Tick(F.Timer5A)
        Assert.Empty(Sent(log()))
        Assert.Equal("Trame 2180", F.TREE_OBD.Nodes(3).Text.Split(":"c)(0))
    End Sub

    <Fact>
    Public Sub A_tick_without_frames_leaves_the_tree_as_it_was()
        Tick(F.Timer4A)
        ' No unit answers at 05, so the second tick leaves PL with the first tick's value.
        init("05", 9600)
        Tick(F.Timer4A)
        Assert.Equal("PL:  1", F.TREE_OBD.Nodes(10).Nodes(1).Nodes(0).Text)
    End Sub
End Class
