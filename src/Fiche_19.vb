' Connects to the unit at address 04 at 9600 baud, reads its keyword reply and uses two keyword
' bytes in that reply to pick one of four DAV variants. The chosen variant sets the combo box and
' mask text and calls a tree builder. The builder lays out frame 3150, frame 3151 and the 3152
' flag bytes in TREE_OBD, then fills the Grid_OBD_* tables from those node texts. After the tree
' is built, Init_Fiche_19 calls read_trame_id1_043150, then starts the four timers, and finally
' shows the address, keywords and line settings on the form.
Partial Module Fiche_19
    ''' <summary>
    ''' The steps run in a fixed order: the intervals are set while the timers are still off, the
    ''' link is opened and its reply read before any decoding, and the timers are enabled last.
    ''' </summary>
    Public Sub Init_Fiche_19()
        ' Intervals are in milliseconds: 2000 ms for Timer4A and 4000 ms for Timer5A, set before
        ' Enabled is turned on further down.
        Form2.Timer4A.Interval = 2000
        Form2.Timer5A.Interval = 4000

        ' read identification frame => 3150 ; 3151 ; 3152
        word1 = init_a("04")
        ' Opens the exchange at 9600 baud with address "04" and the value init_a returned for that
        ' address.
        dialog(9600, "04", word1)
        '
        wait_00()
        ' A fixed 200 ms pause after wait_00 comes before reading the reply line that ends at the
        ' "> " prompt.
        Threading.Thread.Sleep(200)
        keywords = read_line_obd2("> ")
        '
        If Len(keywords) > 12 Then
            ' Mid is 1-based, so each test takes five characters (two bytes and the space between
            ' them) starting at character 12 or 15. For example, a reply with "DA 83" at character
            ' 15 still selects "DAV X54". With only 13 or 14 characters, Mid at 15 returns a short
            ' or empty string rather than failing. The four tests are independent, so a later
            ' match overwrites an earlier one.
            If Mid(keywords, 12, 5) = "DA 83" Or Mid(keywords, 15, 5) = "DA 83" Then Form2.ComboBox_Soft.Text = "DAV X54"
            If Mid(keywords, 12, 5) = "5B 83" Or Mid(keywords, 15, 5) = "5B 83" Then Form2.ComboBox_Soft.Text = "DAV X54 PH2"
            If Mid(keywords, 12, 5) = "A7 52" Or Mid(keywords, 15, 5) = "A7 52" Then Form2.ComboBox_Soft.Text = "DAV X56"
            If Mid(keywords, 12, 5) = "AD 07" Or Mid(keywords, 15, 5) = "AD 07" Then Form2.ComboBox_Soft.Text = "DAV X56 PH2"

            ' The branches test the combo text, not the matched bytes. When no pair matched, the
            ' text the combo already held decides, and no tree is built unless it is one of the
            ' four names.
            If Form2.ComboBox_Soft.Text = "DAV X54" Then
                '
                Form2.MaskedTextBox1.Text = "2DAV"
                Tree_Fiche_19_X54()
            End If

            If Form2.ComboBox_Soft.Text = "DAV X54 PH2" Then
                '
                Form2.MaskedTextBox1.Text = "2DAV"
                Tree_Fiche_19_X542()
            End If

            If Form2.ComboBox_Soft.Text = "DAV X56" Then
                '
                Form2.MaskedTextBox1.Text = "3DAV"
                Tree_Fiche_19_X56()
            End If

            If Form2.ComboBox_Soft.Text = "DAV X56 PH2" Then
                '
                Form2.MaskedTextBox1.Text = "3DAV"
                Tree_Fiche_19_X562()
            End If
        End If
        '
        read_trame_id1_043150()
        '
        Form2.Timer4A.Enabled = True
        ' The timers start only after the tree, the grids and read_trame_id1_043150 are done.
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True
        '
        Form2.TextBox_Ad.Text = "04"
        ' Shows the raw reply line as read, whether or not a variant was recognised.
        Form2.TextBox_Kw.Text = keywords
        Form2.TextBox_Bd.Text = "9600,N,8,1"
    End Sub

    ' ============================
    '             MODULES
    ' ============================
    Public Sub Tree_Fiche_19_X54() ' tree node 0, 1, and 2
        ' Root nodes 0 to 5 are appended in order. The later Item(3), Item(4) and Item(5) lookups
        ' match them only if TREE_OBD starts empty.
        Form2.TREE_OBD.Nodes.Add("Addres: 04")
        Form2.TREE_OBD.Nodes.Add("Keyword1: DA")
        Form2.TREE_OBD.Nodes.Add("Keyword2: 83")
        '
        Form2.TREE_OBD.Nodes.Add("Trame 3150: (identification)")
        '
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("NRenault:")
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes.Item(3).Nodes.Add("Year:")
        '
        Form2.TREE_OBD.Nodes.Add("Trame 3151:")
        Form2.TREE_OBD.Nodes.Item(4).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes.Item(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(4).Nodes.Add("-:")
        '
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")
        ' bit 0 to 7
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Add("FLGPM1:")
        ' Each flag byte gets eight children in bit order 0 to 7, so child index y stands for bit
        ' y; "-:" fills bits that have no label.
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("Voltage loss:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Add("-:")
        ' bit 0 to 7
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("Motor DAV CC:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("Motor DAV CO:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("Speed differences:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("Speed error:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("Speed intermittend:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("Speed signal error:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Add("No speed:")
        ' bit 0 to 7
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("Voltage loss:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Add("-:")
        ' bit 0 to 7
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("Motor DAV CC:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("Motor DAV CO:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("Speed differences:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("Speed error:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("Speed intermittend:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("Speed signal error:")
        Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Add("No speed:")

        ' add some lines
        ' activation des signaux de protection
        For y = 0 To 7
            ' Builds 32 rows, eight per flag byte, copying each bit label from the tree; the value
            ' column starts as "-".
            Form2.Grid_OBD_FP.Rows.Add("FLGPM1", Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Nodes.Item(y).Text, "-", "binary")
        Next
        '
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM2", Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Nodes.Item(y).Text, "-", "binary")
        Next
        '
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP1", Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Nodes.Item(y).Text, "-", "binary")
        Next
        '
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP2", Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(3).Nodes.Item(y).Text, "-", "binary")
        Next
        '
        For y = 1 To 4
            ' Only the first four children of node 3 (Program, Version, Calibration, NRenault) get
            ' rows, numbered 1 to 4; Day, Month and Year stay in the tree only.
            Form2.Grid_OBD_ID.Rows.Add(y, Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(y - 1).Text, "-", "-")
        Next
        ' 3151
        For y = 1 To 4
            ' Rows 1 to 4 likewise take children 0 to 3 of node 4, leaving its fifth child out of
            ' the grid.
            Form2.Grid_OBD_PL.Rows.Add(y, Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(y - 1).Text, "-", "-")
        Next

        '
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")
        Form2.Grid_OBD_Op.Rows.Add("44", "Clean ECU", "-")
        Form2.Grid_OBD_Op.Rows.Add("43", "Date d'intervention YY MM AA", "-")
        Form2.Grid_OBD_Op.Rows.Add("62", "Max enforced", "-")
        Form2.Grid_OBD_Op.Rows.Add("65", "Min enforced", "-")
        Form2.Grid_OBD_Op.Rows.Add("60", "DAV light", "-")
        Form2.Grid_OBD_Op.Rows.Add("37", "Date d'intervention", "-")
    End Sub
End Module
