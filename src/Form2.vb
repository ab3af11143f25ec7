Public Class Form2
    ' Key code typed on the window, read by the fiches' key routines; " " means used.
    Public key_c As String = ""
    ' Lamp flags of the 2x20 bargraph, "1" lit.
    Public L1G, L2G, L3G, L4G, L5G, L6G, L7G, L8G, L9G, L10G, L11G, L12G, L13G, L14G, L15G, L16G, L17G, L18G, L19G, L20G As String
    Public L1D, L2D, L3D, L4D, L5D, L6D, L7D, L8D, L9D, L10D, L11D, L12D, L13D, L14D, L15D, L16D, L17D, L18D, L19D, L20D As String
    Public txt_key_01, txt_key_02 As String
    Public ecu_key_02, ecu_key_03, ecu_key_04, ecu_key_05, ecu_key_06, ecu_key_07, ecu_key_12, ecu_key_14, ecu_key_16, ecu_key_17, ecu_key_18, ecu_key_19, ecu_key_20, ecu_key_21 As String
    Public ecu_key_22, ecu_key_24, ecu_key_26, ecu_key_27, ecu_key_28, ecu_key_32, ecu_key_34, ecu_key_36, ecu_key_37, ecu_key_38, ecu_key_39, ecu_key_40, ecu_key_41, ecu_key_42 As String
    ' The lamp controls, left (G) row then right (D) row.
    Private ReadOnly Lamps(39) As Label
    ' True while Timer11 drives the CAN scan, False for the K-line scan.
    Private scan_CAN As Boolean
    ' The fiche that runs ("19", "40", "CAN" ...: the page name before its "-"), "" before any.
    Private fiche As String = ""

    Public Sub New()
        InitializeComponent()
        For i = 0 To 39
            Lamps(i) = New Label With {.Name = "Lamp" & (i Mod 20 + 1) & If(i < 20, "G", "D"), .Text = CStr(i Mod 20 + 1),
                .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.DimGray,
                .Size = New Size(36, 50), .Location = New Point(4 + (i Mod 20) * 39, 4 + (i \ 20) * 56)}
            Panel_Lamps.Controls.Add(Lamps(i))
        Next
        KeyPreview = True
        Timer1.Enabled = True
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts a unit scan: the grid and the unit tree are emptied and Timer11 probes one address
    ''' (or CAN identifier) a tick from the first.
    ''' </summary>
    Private Sub Start_Scan(ByVal can As Boolean)
        DataGridView_ECU.Rows.Clear()
        TreeView_ECU_List.Nodes.Clear()
        i1 = 1
        k = 0
        y1 = 1
        scan_CAN = can
        Timer11.Enabled = True
    End Sub

    Private Sub Button_Scan_Click(sender As Object, e As EventArgs) Handles Button_Scan.Click
        Start_Scan(False)
    End Sub

    Private Sub Button_Scan_CAN_Click(sender As Object, e As EventArgs) Handles Button_Scan_CAN.Click
        Start_Scan(True)
    End Sub

    Private Sub Timer11_Tick(sender As Object, e As EventArgs) Handles Timer11.Tick
        If scan_CAN Then Detect_ECU_CAN() Else Detect_ECU()
    End Sub

    ''' <summary>
    ''' Every page starts with its lamps dark. A page of another fiche starts that fiche: the timers
    ''' stop, the tree and grids are emptied, then its tree routine (where its Init does not build
    ''' the tree) and its Init run. Another page of the running fiche only changes what its fills show.
    ''' </summary>
    Private Sub ComboBox_Page_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Page.SelectedIndexChanged
        For Each flag In GetType(Form2).GetFields().Where(Function(f) f.Name Like "L#*[GD]")
            flag.SetValue(Me, "0")
        Next
        Show_Lamps()
        Dim chosen As String = Split(ComboBox_Page.Text, "-")(0)
        If chosen = fiche Then Exit Sub
        fiche = chosen
        Timer1.Enabled = False
        Timer2.Enabled = False
        Timer4A.Enabled = False
        Timer5A.Enabled = False
        TREE_OBD.Nodes.Clear()
        For Each grid In {Grid_OBD_Op, Grid_OBD_PL, Grid_OBD_ID, Grid_OBD_FP, Grid_OBD_ET}
            grid.Rows.Clear()
        Next
        Select Case fiche
            Case "19" : Init_Fiche_19()
            Case "23" : Init_Fiche_23()
            Case "31" : Tree_Fiche_31() : Init_Fiche_31()
            Case "40" : Tree_Fiche_40() : Init_Fiche_40()
            Case "41" : Tree_Fiche_41() : Init_Fiche_41()
            Case "47" : Tree_Fiche_47_70() : Init_Fiche_47_70()
            Case "51" : Tree_Fiche_51() : Init_Fiche_51()
            Case "53" : Tree_Fiche_53() : Init_Fiche_53()
            Case "63" : Tree_Fiche_63() : Init_Fiche_63()
            Case "CAN" : Tree_Fiche_CAN() : Init_Fiche_CAN()
        End Select
    End Sub

    Private Sub Timer4A_Tick(sender As Object, e As EventArgs) Handles Timer4A.Tick
        Select Case fiche
            Case "19"
                Select Case ComboBox_Soft.Text
                    Case "DAV X54" : Fill_Fiche_19_F_X54()
                    Case "DAV X54 PH2" : Fill_Fiche_19_F_X542()
                    Case "DAV X56" : Fill_Fiche_19_F_X56()
                    Case "DAV X56 PH2" : Fill_Fiche_19_F_X562()
                End Select
            Case "23" : Fill_Fiche_23_F()
            Case "31" : Fill_Fiche_31_F()
            Case "40" : Fill_Fiche_40_F()
            Case "41" : Fill_Fiche_41_F()
            Case "47" : Fill_Fiche_47_70_F()
            Case "51" : Fill_Fiche_51_F()
            Case "53" : Fill_Fiche_53_F()
            Case "63" : Fill_Fiche_63_F()
            Case "CAN" : Fill_Fiche_CAN_F()
        End Select
        Show_Lamps()
    End Sub

    Private Sub Timer5A_Tick(sender As Object, e As EventArgs) Handles Timer5A.Tick
        Select Case fiche
            Case "47" : Fill_Fiche_47_70_S()
            Case "51" : Fill_Fiche_51_S()
            Case "63" : Fill_Fiche_63_S()
            Case "CAN" : Fill_Fiche_CAN_S()
        End Select
        Show_Lamps()
    End Sub

    Private Sub Grid_OBD_Op_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid_OBD_Op.CellClick
        Select Case fiche
            Case "19" : OUTPUT_FICHE_19(e)
            Case "23" : OUTPUT_FICHE_23(e)
            Case "40" : OUTPUT_FICHE_40(e)
            Case "41" : OUTPUT_FICHE_41(e)
            Case "53" : OUTPUT_FICHE_53(e)
            Case "63" : OUTPUT_FICHE_63(e)
        End Select
    End Sub

    ''' <summary>
    ''' A typed key is added to the key code (a G, or a code of " " that was used, starts a new one)
    ''' and the fiche's key routine looks for a whole code.
    ''' </summary>
    Private Sub Form2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If key_c = " " Or UCase(e.KeyChar) = "G" Then key_c = ""
        key_c = key_c & UCase(e.KeyChar)
        Select Case fiche
            Case "19" : key_fiche_19()
            Case "23" : key_fiche_23()
            Case "40" : key_fiche_40()
            Case "41" : key_fiche_41()
            Case "51" : key_fiche_51()
        End Select
    End Sub

    ' The fills light a set flag only while Timer2 is off, so flipping it makes a set flag blink.
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer2.Enabled = Not Timer2.Enabled
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Show_Lamps()
    End Sub

    ''' <summary>
    ''' Paints the bargraph: a lamp is lit where its flag is "1".
    ''' </summary>
    Public Sub Show_Lamps()
        Dim flags() As String = {L1G, L2G, L3G, L4G, L5G, L6G, L7G, L8G, L9G, L10G, L11G, L12G, L13G, L14G, L15G, L16G, L17G, L18G, L19G, L20G,
                                 L1D, L2D, L3D, L4D, L5D, L6D, L7D, L8D, L9D, L10D, L11D, L12D, L13D, L14D, L15D, L16D, L17D, L18D, L19D, L20D}
        For i = 0 To 39
            Lamps(i).BackColor = If(flags(i) = "1", If(i < 20, Color.Lime, Color.Red), Color.DimGray)
        Next
    End Sub
End Class
