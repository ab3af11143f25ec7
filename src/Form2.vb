Public Class Form2
    ' Key code typed on the window, read by the fiches' key routines; " " means used.
    Public key_c As String = ""
    ' Lamp flags of the 2x20 bargraph, "1" lit.
    Public L1G, L2G, L3G, L4G, L5G, L6G, L7G, L8G, L9G, L10G, L11G, L12G, L13G, L14G, L15G, L16G, L17G, L18G, L19G, L20G As String
    Public L1D, L2D, L3D, L4D, L5D, L6D, L7D, L8D, L9D, L10D, L11D, L12D, L13D, L14D, L15D, L16D, L17D, L18D, L19D, L20D As String
    Public txt_key_01, txt_key_02 As String
    Public ecu_key_02, ecu_key_03, ecu_key_04, ecu_key_05, ecu_key_06, ecu_key_07, ecu_key_12, ecu_key_14, ecu_key_16, ecu_key_17, ecu_key_18, ecu_key_19, ecu_key_20, ecu_key_21, ecu_key_22, ecu_key_24, ecu_key_26, ecu_key_27, ecu_key_28, ecu_key_32, ecu_key_34, ecu_key_36, ecu_key_37, ecu_key_38, ecu_key_39, ecu_key_40, ecu_key_41, ecu_key_42 As String
    ' The lamp controls, left (G) row then right (D) row.
    Private ReadOnly Lamps(39) As Label
    ' True while Timer11 drives the CAN scan, False for the K-line scan.
    Private scan_CAN As Boolean

    Public Sub New()
        InitializeComponent()
        For i = 0 To 39
            Lamps(i) = New Label With {.Name = "Lamp" & (i Mod 20 + 1) & If(i < 20, "G", "D"), .Text = CStr(i Mod 20 + 1),
                .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.FixedSingle, .BackColor = Color.DimGray,
                .Size = New Size(36, 50), .Location = New Point(4 + (i Mod 20) * 39, 4 + (i \ 20) * 56)}
            Panel_Lamps.Controls.Add(Lamps(i))
        Next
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
End Class
