''' <summary>
''' Page 63 opens in view 63-1 with the default vehicle. Timer4A reads the identification, and
''' Timer5A sends twenty requests and decodes their replies into tree nodes 6, 11 and 13 and lamps
''' 20G and 2G. In view 63-2 those two lamps swap. Missing or negative replies leave earlier frames
''' in place.
''' </summary>
Public Class Fiche63Tests
    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "63-1"
    End Sub

    <Fact>
    Public Sub Page_63_wakes_the_gearbox_and_its_timers_decode_the_frames_and_lamps()
        Assert.Contains("T KW2\ 0x70", F.TextBox_Dialog.Text)
        Tick(F.Timer4A)
        Assert.Equal("ECU no:0B 0C 0D 0E 0F", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("0B 0C 0D 0E 0F", F.Grid_OBD_ID.Rows(0).Cells(2).Value)
        Dim log = LogFromNow()
        Tick(F.Timer5A)
        ' One Timer5A tick sends 20 frames, counted from the log lines written since LogFromNow.
        Assert.Equal(20, Sent(log()).Length)
        Assert.StartsWith("Gearbox State:0B", F.TREE_OBD.Nodes(6).Nodes(0).Text)
        Assert.Equal("Flags Systeme 1:031", F.TREE_OBD.Nodes(11).Nodes(21).Text)
        Assert.Equal("Regime max:0", F.TREE_OBD.Nodes(13).Nodes(13).Nodes(1).Text)
        Assert.Equal({Color.Lime, Color.DimGray}, {Lamp("20G"), Lamp("2G")})
        F.ComboBox_Page.Text = "63-2"
        Tick(F.Timer5A)
        Assert.Equal({Color.DimGray, Color.Lime}, {Lamp("20G"), Lamp("2G")})
    End Sub

    <Fact>
    Public Sub Negative_or_missing_replies_leave_the_frames_as_they_were()
        Tick(F.Timer4A)
        Tick(F.Timer5A)
        ' Both the 21 A1 and 21 A2 requests get this frame, so nodes 5 and 6 keep the text from
        ' the first ticks.
        Using Vehicle("unit 6E 10400 5D 86", "reply 03 21 A1 C5 = 04 7F 21 12 B6", "reply 03 21 A2 C6 = 04 7F 21 12 B6")
            Tick(F.Timer4A)
            Tick(F.Timer5A)
        End Using
        Assert.StartsWith("Trame 21A1:" & vbCrLf & "03 21 A1 C5 A1", F.TREE_OBD.Nodes(5).Text)
        Assert.StartsWith("Gearbox State:0B", F.TREE_OBD.Nodes(6).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub The_unit_answers_the_byte_after_its_keywords()
        ' The unit's reply byte after its keywords is looked for in the last ten lines of the log
        ' file.
        Assert.Contains(IO.File.ReadAllLines(Environment.GetEnvironmentVariable("FTD2XX_LOG")).Reverse().Take(10), Function(l) l = "reply: 91")
    End Sub

    <Fact>
    Public Sub The_action_rows_send_their_frames()
        Dim log = LogFromNow()
        ClickCell(F.Grid_OBD_Op, 4, 0)
        ClickCell(F.Grid_OBD_Op, 4, 1)
        Assert.Equal({"02 45 47", "02 3F 41"}, Sent(log()))
    End Sub
End Class
