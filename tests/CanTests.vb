''' <summary>
''' Drives the CAN scan and the CAN page of the shared window F, each test starting from a new
''' window made by Fresh in the constructor. The scan test clicks the button, pumps messages until
''' Timer11 stops and reads the ECU grid. The page test sets the page combo and fires Timer4A and
''' then Timer5A once each through Tick, reading the PID nodes they write under tree node 3.
''' </summary>
Public Class CanTests
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub CAN_scan_adds_a_row_for_each_identifier_and_stops_after_the_last()
        F.Button_Scan_CAN.PerformClick()
        ' Pump returns as soon as Timer11 is disabled, which ends the scan; the 60-second limit
        ' keeps a scan that never ends from hanging the run, after which the row count check
        ' fails.
        Pump(Function() Not F.Timer11.Enabled, 60)
        Dim rows = F.DataGridView_ECU.Rows.Cast(Of DataGridViewRow).ToArray()
        Assert.Equal(18, rows.Length)
        Assert.Equal({"712", "7E2"}, {rows(0).Cells(2).Value, rows(17).Cells(2).Value})
        Assert.Equal(vbCrLf & "064100BE3EB811" & vbCrLf, rows(15).Cells(7).Value)
        Assert.Equal(vbCrLf & "06410080000001" & vbCrLf, rows(16).Cells(7).Value)
        Assert.Equal(vbCrLf & "NO DATA" & vbCrLf, rows(0).Cells(7).Value)
        Assert.True(F.Timer1.Enabled And F.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub Page_CAN_opens_the_dialogue_with_7E0_and_its_timers_fill_the_PIDs()
        F.ComboBox_Page.Text = "CAN"
        Assert.Equal("7E0", F.TextBox_Ad.Text)
        Assert.Contains("064100BE3EB811", F.TextBox_Kw.Text)
        Assert.Contains("06412080000000", F.TextBox_Dialog.Text)
        Tick(F.Timer4A)
        Assert.Equal("04 Calculated engine load: 050", F.TREE_OBD.Nodes(3).Nodes(0).Text)
        Assert.Equal("05 Engine coolant temperature: 050", F.TREE_OBD.Nodes(3).Nodes(1).Text)
        Assert.Equal("06 Short term fuel trim: 000", F.TREE_OBD.Nodes(3).Nodes(2).Text)
        Assert.Equal("0D Vehicle speed: 060", F.TREE_OBD.Nodes(3).Nodes(9).Text)
        Assert.EndsWith(": 1726", F.TREE_OBD.Nodes(3).Nodes(8).Text)
        Tick(F.Timer5A)
        Assert.Equal("13 Oxygen sensors present: 003", F.TREE_OBD.Nodes(3).Nodes(15).Text)
        Assert.Equal("12 Commanded secondary air status: 0", F.TREE_OBD.Nodes(3).Nodes(14).Text)
    End Sub
End Class
