' Builds a fixed diagnostic tree of address, keyword and frame labels on Form2.TREE_OBD, then
' fills four grids from that tree plus a table of operation codes. The grid loops find their
' labels by position in the tree, so the tree must be filled first, and in exactly this order. The
' loops share the counter y, which is reset before each one. Only the operation grid is filled
' from constants rather than from tree nodes.
Partial Module Fiche_19

    Public Sub Tree_Fiche_19_X562()

        Form2.TREE_OBD.Nodes.Add("Addres: 04")
        Form2.TREE_OBD.Nodes.Add("Keyword1: AD")
        Form2.TREE_OBD.Nodes.Add("Keyword2: 07")
        Form2.TREE_OBD.Nodes.Add("Trame 3150: (identification)")
        ' The identification frame is the fourth root added, so it sits at root index 3; adding a
        ' root above it would shift every index used below.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("NRenault:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Year:")

        Form2.TREE_OBD.Nodes.Add("Trame 3151:")
        ' Nodes(4) is "Trame 3151:". Its "Program:" child takes index 0, which puts FLGPM1 at
        ' index 1 and FLGPM2 at index 2.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Program:")


        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM1:")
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
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Calculator defect:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Motor DAV CC:")

        ' These five placeholders fill child indices 3 to 7, so FLGPP1 lands at index 8 and FLGPP2
        ' at index 9, the positions the later grid loops read.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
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

        'Tela rapide
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")
        ' Nodes(5) is the third frame root, "Trame 3152:".
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Driving speed:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Engine speed:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")

        'GRID_OBD_FP
        y = 0
        ' Each flag group has exactly eight children, one per bit. y runs from 0 to 7 to read all
        ' of them, and a group with fewer children would make the index throw.
        While y <= 7
            ' The columns are the group name, the bit label copied from the tree, a "-" value
            ' placeholder and the "binary" format.
            Form2.Grid_OBD_FP.Rows.Add("FLGPM1", Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(y).Text, "-", "binary")
            y = y + 1
        End While
        y = 0
        While y <= 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM2", Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(y).Text, "-", "binary")
            y = y + 1
        End While
        y = 0
        While y <= 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP1", Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(y).Text, "-", "binary")
            y = y + 1
        End While
        y = 0
        While y <= 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP2", Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(y).Text, "-", "binary")
            y = y + 1
        End While
        'GRID_OBD_ID
        y = 1
        While y <= 4
            ' y starts at 1 so it doubles as the shown row number, and y - 1 gives the child
            ' index. For example, y = 1 gives row 1 with "Program:". Only the first four children
            ' reach the grid, so Day, Month and Year are not shown.
            Form2.Grid_OBD_ID.Rows.Add(y, Form2.TREE_OBD.Nodes(3).Nodes(y - 1).Text, "-", "-")
            y = y + 1
        End While
        'GRID_OBD_PL
        y = 1
        While y <= 4
            ' This takes children 0 to 3 of frame 3151: "Program:", "FLGPM1:", "FLGPM2:" and the
            ' first "-:" placeholder.
            Form2.Grid_OBD_PL.Rows.Add(y, Form2.TREE_OBD.Nodes(4).Nodes(y - 1).Text, "-", "-")
            y = y + 1
        End While
        'GRID_OBD_Op ***Legende Langue Francais UNIQUEMENT
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")
        Form2.Grid_OBD_Op.Rows.Add("44", "Clean ECU", "-")
        Form2.Grid_OBD_Op.Rows.Add("4001", "Date d'intervention YY MM AA", "-")
        Form2.Grid_OBD_Op.Rows.Add("6100", "Max enforced", "-")
        Form2.Grid_OBD_Op.Rows.Add("6101", "Min enforced", "-")
        Form2.Grid_OBD_Op.Rows.Add("60", "DAV light", "-")
        Form2.Grid_OBD_Op.Rows.Add("37", "Date d'intervention", "-")


    End Sub

End Module
