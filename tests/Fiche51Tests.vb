''' <summary>
''' Page 51 runs with vehicle2.txt in place for each whole test, through OnVehicle2, which puts it
''' back when the test is disposed. The constructor opens page 51-1. Timer4A decodes engine values
''' into nodes 8 and 9, and Timer5A decodes the identification and the lamps. Key codes G01 and G02
''' switch between 51-1 and 51-2 with no new wake-up.
''' </summary>
Public Class Fiche51Tests
    Inherits OnVehicle2

    Public Sub New()
        Fresh()
        F.ComboBox_Page.Text = "51-1"
    End Sub

    <Fact>
    Public Sub Page_51_1_wakes_the_diesel_unit_and_its_timers_decode_the_frames_and_lamps()
        Assert.Equal("Bosch MSA15", F.ComboBox_Soft.Text)
        Tick(F.Timer4A)
        Assert.Equal("Regime moteur:   0473", F.TREE_OBD.Nodes(9).Nodes(0).Text)
        Assert.Equal("Temperature carburant: (°C)   0155", F.TREE_OBD.Nodes(8).Nodes(2).Text)
        Tick(F.Timer5A)
        Assert.Equal("ECU:0B 0C 0D 0E 0F", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal({Color.Red, Color.DimGray}, {Lamp("2D"), Lamp("9G")})
    End Sub

    <Fact>
    Public Sub Key_codes_switch_the_page_without_restarting_the_unit()
        Dim log = LogFromNow()
        Type("G02*")
        Assert.Equal("51-2", F.ComboBox_Page.Text)
        Tick(F.Timer5A)
        Assert.Equal({Color.DimGray, Color.Lime}, {Lamp("2D"), Lamp("9G")})
        Type("G01*")
        Assert.Equal("51-1", F.ComboBox_Page.Text)
        Assert.DoesNotContain(log(), Function(l) l.StartsWith("wake-up"))
    End Sub

    <Fact>
    Public Sub A_negative_reply_leaves_the_values_as_they_were()
        Tick(F.Timer4A)
        ' The frame this reply gives for the 21 AA request leaves the engine speed from the first
        ' tick in place.
        Using Vehicle("unit 7A 10400 D0 8F", "reply 03 21 AA CE = 04 7F 21 12 B6")
            Tick(F.Timer4A)
        End Using
        Assert.Equal("Regime moteur:   0473", F.TREE_OBD.Nodes(9).Nodes(0).Text)
    End Sub
End Class
