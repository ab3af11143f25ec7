' Builds the display layout for two variants of one diagnostic unit. Each procedure fills Form2's
' tree TREE_OBD with address, keyword and frame nodes, then copies node labels from that tree into
' the grids Grid_OBD_FP, Grid_OBD_ID and Grid_OBD_PL, and adds operation rows to Grid_OBD_Op. The
' grids read tree nodes back by fixed positions, so the tree must be built first and in exactly
' the order shown. Neither procedure clears the controls, so the tree must start empty for
' Nodes(3), Nodes(4) and Nodes(5) to be the frame nodes. The loop counter y is not declared in
' either procedure and is reused by every loop.
Partial Module Fiche_19
    ''' <summary>
    ''' Lays out the X542 variant, with keywords 5B and 83. In its Trame 3151 node, a placeholder
    ''' with seven children of its own takes position 3 and four more placeholders follow it, so
    ''' FLGPP1 and FLGPP2 end up at child positions 8 and 9.
    ''' </summary>
    Sub Tree_Fiche_19_X542()
        Form2.TREE_OBD.Nodes.Add("Addres: 04")
        Form2.TREE_OBD.Nodes.Add("Keyword1: 5B")
        Form2.TREE_OBD.Nodes.Add("Keyword2: 83")
        ' This becomes top-level position 3. The identification children below and the ID grid
        ' loop both address it as Nodes(3), which holds only if the tree was empty before this
        ' call.
        Form2.TREE_OBD.Nodes.Add("Trame 3150: (identification)")
        'Vehicle Identification
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("NRenault:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Year:")
        ' This becomes Nodes(4), and its child order fixes the indexes used later: 0 Program, 1
        ' FLGPM1, 2 FLGPM2, 3 to 7 placeholders, 8 FLGPP1, 9 FLGPP2.
        Form2.TREE_OBD.Nodes.Add("Trame 3151:")
        'Vehicle Program Status
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM1:")
        ' Each flag group gets exactly eight children, matching the eight rows the FP loops read.
        ' The '-:' entries fill unnamed slots so that later labels keep their index.
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Motor DAV CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Circuit light CP:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("No RPM:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Speed signal error:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Speed intermittent:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("No speed:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Circuit light CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Calculator defect:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Motor DAV CC:")
        ' This placeholder is child 3 and gets seven children of its own. No grid loop reads them,
        ' but the placeholder pushes FLGPP1 and FLGPP2 down to positions 8 and 9.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("VEH SPEED:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Motor DAV CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Circuit light CP:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("No RPM:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Speed signal error:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Speed intermittent:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("No speed:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("Calculator defect:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("Motor DAV CC:")
        ' This becomes Nodes(5) with three children, and no loop in this procedure reads from it.
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Driving speed:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Engine speed:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        'FLGPM1
        y = 0
        ' Runs for y = 0 through 7, adding eight rows tagged FLGPM1, each holding one child's
        ' label. If a flag node had fewer than eight children, Nodes(y) would throw
        ' ArgumentOutOfRangeException.
        Do
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPM1", Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7
        'FLGPM2
        y = 0
        Do
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPM2", Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7
        'FLGPP1
        y = 0
        Do
            ' Reads child 8, which is FLGPP1 in this layout, so this index must change if any
            ' child is inserted before it.
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPP1", Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7
        'FLGPP2
        y = 0
        Do
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPP2", Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7

        'ID1
        y = 1
        Do
            ' y runs from 1 to 4, giving row numbers 1 to 4 with labels from children 0 to 3:
            ' Program, Version, Calibration and NRenault. Day, Month and Year appear only in the
            ' tree.
            Form2.Grid_OBD_ID.Rows.Add(New Object() {y, Form2.TREE_OBD.Nodes(3).Nodes(y - 1).Text, "-", "-"})
            y += 1
        Loop Until y > 4
        'PL_1
        y = 1
        Do
            ' Uses the same 1 to 4 pattern over Trame 3151, so the rows get Program, FLGPM1,
            ' FLGPM2 and, in this layout, the placeholder '-:' at child 3.
            Form2.Grid_OBD_PL.Rows.Add(New Object() {y, Form2.TREE_OBD.Nodes(4).Nodes(y - 1).Text, "-", "-"})
            y += 1
        Loop Until y > 4
        ' Each operation row holds a code string, a label and '-'. The codes are text, so values
        ' such as '3F' and '4001' are stored exactly as written.
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"45", "Effacement EEPROM", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"3F", "Fin de program", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"44", "Clean ECU", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"4001", "Date d'intervention YY MM AA", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"6104", "Max enforced", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"6105", "Min enforced", "-"})

        ' The '43' row appears only in this procedure, and the Max/Min codes here are 6104 and
        ' 6105, giving nine operation rows in all.
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"43", "Write DAV light", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"60", "DAV light", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"37", "Date d'intervention", "-"})


    End Sub

    ''' <summary>
    ''' Lays out the X56 variant, with keywords AD and 07. Its Trame 3151 node has no placeholder
    ''' before the flag groups, so FLGPP1 and FLGPP2 sit at child positions 3 and 4, and the four
    ''' placeholders come after them.
    ''' </summary>
    Sub Tree_Fiche_19_X56()
        Form2.TREE_OBD.Nodes.Add("Addres: 04")
        Form2.TREE_OBD.Nodes.Add("Keyword1: AD")
        Form2.TREE_OBD.Nodes.Add("Keyword2: 07")
        Form2.TREE_OBD.Nodes.Add("Trame 3150: (identification)")
        'Vehicle Identification
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("NRenault:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Year:")
        Form2.TREE_OBD.Nodes.Add("Trame 3151:")
        'Vehicle Program Status
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM1:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Motor DAV CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        ' In this layout FLGPM1 and FLGPP1 carry the same eight labels, which differ from the X542
        ' set.
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Speed signals different:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Speed error:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Speed intermittent:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Speed signal error:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("No speed:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Calculator defect:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Motor DAV CC:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Motor DAV CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Speed signals different:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Speed error:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Speed intermittent:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Speed signal error:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("No speed:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Calculator defect:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Motor DAV CC:")
        ' These placeholders take positions 5 to 8, after the flag groups, so they do not shift
        ' the indexes read below.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        ' This node has only two children, against three in the X542 layout.
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Driving speed:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Engine speed:")
        'FLGPM1
        y = 0
        Do
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPM1", Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7
        'FLGPM2
        y = 0
        Do
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPM2", Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7
        'FLGPP1
        y = 0
        Do
            ' Reads child 3, which is FLGPP1 in this layout. Using the X542 index 8 here would
            ' reach a placeholder with no children, and Nodes(y) would throw.
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPP1", Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7
        'FLGPP2
        y = 0
        Do
            Form2.Grid_OBD_FP.Rows.Add(New Object() {"FLGPP2", Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(y).Text, "-", "binary"})
            y += 1
        Loop Until y > 7

        'ID1
        y = 1
        Do
            Form2.Grid_OBD_ID.Rows.Add(New Object() {y, Form2.TREE_OBD.Nodes(3).Nodes(y - 1).Text, "-", "-"})
            y += 1
        Loop Until y > 4
        'PL_1
        y = 1
        Do
            ' With this child order, the PL rows show Program, FLGPM1, FLGPM2 and FLGPP1.
            Form2.Grid_OBD_PL.Rows.Add(New Object() {y, Form2.TREE_OBD.Nodes(4).Nodes(y - 1).Text, "-", "-"})
            y += 1
        Loop Until y > 4
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"45", "Effacement EEPROM", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"3F", "Fin de program", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"44", "Clean ECU", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"4001", "Date d'intervention YY MM AA", "-"})
        ' The Max/Min codes here are 6100 and 6101, and there is no '43' row, so this list has
        ' eight entries against nine in the X542 procedure.
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"6100", "Max enforced", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"6101", "Min enforced", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"60", "DAV light", "-"})
        Form2.Grid_OBD_Op.Rows.Add(New Object() {"37", "Date d'intervention", "-"})


    End Sub


End Module
