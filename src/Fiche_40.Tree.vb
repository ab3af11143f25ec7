Partial Module Fiche_40


''' <summary>
''' Fills Form2's tree and grids for this unit. It only appends and never clears, so it expects
''' TREE_OBD and the grids to start empty. On a second call the tree gets new top-level nodes at
''' indices 7 and up, but Nodes(3) to Nodes(6) still point to the first set, so children and grid
''' rows are added again as duplicates.
''' </summary>
Sub Tree_Fiche_40()

        'Trame 315111
        Form2.TREE_OBD.Nodes.Add("Addres: 32")
        ' Form2 is used through its Visual Basic default instance, so every node and row built
        ' here goes to that one form object; a Form2 created with New would stay empty. The
        ' numbers in these header texts are part of the literal label and are not stored anywhere
        ' else.
        Form2.TREE_OBD.Nodes.Add("Keyword1: 73")
        ' Nodes.Add(String) sets only the node's Text and leaves its Name empty, so no node built
        ' here can be found with Nodes.Find or a key lookup. Every later access has to go by
        ' position.
        Form2.TREE_OBD.Nodes.Add("Keyword2: 86")
        ' Nodes.Add appends at the end, so on an empty tree this node takes top-level index 3. The
        ' Nodes(3) calls below depend on that.
        Form2.TREE_OBD.Nodes.Add("Trame 3151:")
        ' Nodes(3) is "Trame 3151" only because exactly three header nodes were added before it.
        ' Adding or removing a header node shifts every fixed index below: 3 for this frame, 4 for
        ' 3152, 5 for 3153 and 6 for 3154.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Software:")
        ' Year sits at child index 2 and Month at index 3, and Grid_OBD_ID uses the same order, so
        ' row 2 is Year and row 3 is Month in both places.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Year:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Renault No.:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        ' This is the eighth and last child, index 7, which pairs with the grid row whose first
        ' column is "7".
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration:")
        ' The first column, "0" to "7", follows the order of the Nodes(3) children above. The
        ' labels here are typed separately and have no colon, so both lists must be kept in step
        ' by hand.
        Form2.Grid_OBD_ID.Rows.Add("0", "Software", "-", "-")
        ' Rows.Add fills the columns left to right from the values given, so Grid_OBD_ID must
        ' already have its columns defined; DataGridView throws InvalidOperationException when it
        ' has no columns. The last two columns start as "-".
        Form2.Grid_OBD_ID.Rows.Add("1", "Day", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("2", "Year", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("3", "Month", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("4", "Renault No.", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("5", "Program", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("6", "Version", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("7", "Calibration", "-", "-")


        'Trame 315131
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")
        ' The flag nodes land at Nodes(4).Nodes(0) to (11) in the order they are added: Flgpp1 =
        ' 0, Flgpm1 = 1, up to Flgpm6 = 11. The loops below use these numbers directly, so insert
        ' or reorder nodes only together with the loops.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpp1:")
        ' The eight children are bit positions of one byte, in order. The "-:" entries keep the
        ' positions of unlabelled bits, so deleting one would move every later label to the wrong
        ' bit.
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Pump heating fuel:")
        ' Flgpp1 and Flgpm1 carry the same eight labels in the same order, as does every later
        ' Flgpp and Flgpm pair, so their grid rows line up bit for bit. Flgpp1 row 1 and Flgpm1
        ' row 9 are both "Heater motor:".
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Heater motor:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Detector circuit flame:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Detector circuit heating fuel:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Relay heating fan:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Pump circuit heating fuel:")
        ' Bits 6 and 7 of Flgpp1 have no label, but each still gets a child node and so a grid
        ' row.
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("-:")

        ' Flgpm1 becomes child index 1 because Flgpp1 and its eight children were added just
        ' before it. Each flag node is built in full before the next flag node is added.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm1:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Pump heating fuel:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Heater motor:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Detector circuit flame:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Detector circuit heating fuel:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Relay heating fan:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Pump circuit heating fuel:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")


        ' In Flgpp2 only bits 3, 4 and 5 carry a label. Its rows in Grid_OBD_FP are 16 to 23, so
        ' "Overheating motor:" at bit 4 lands on row 20.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpp2:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Overheating convertor:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Overheating motor:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Throttle resistance:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")

        ' Flgpm2 repeats the layout of Flgpp2 at child index 3, which gives it grid rows 24 to 31.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm2:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Overheating convertor:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Overheating motor:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Throttle resistance:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")


        ' Flgpp3 and Flgpm3 label the same three bits, 3 to 5, as the pair before them, with
        ' different texts.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpp3:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Communication control unit:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("RPM sensor:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Temperature sensor motor:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")

        ' Flgpm3 is child index 5, so its rows are 40 to 47 and "RPM sensor:" at bit 4 is row 44.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm3:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Communication control unit:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("RPM sensor:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Temperature sensor motor:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")

        ' The grid row of any flag bit is the flag's child index times 8 plus the bit. Flgpp4 is
        ' child 6 and "Battery cooling pump x57/fan f40:" is bit 4, so its row is 6 x 8 + 4 = 52.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpp4:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Incoming voltage to high:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Voltage 12V battery to high:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Static convertor:")
        ' This unlabelled bit 3 sits between labelled bits and must stay. Without it, the labels
        ' for bits 4 and 5 would each move down one place.
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Battery cooling pump x57/fan f40:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Temperature element battery:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")

        ' Flgpm4 at child index 7 fills rows 56 to 63.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm4:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("Incoming voltage to high:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("Voltage 12V battery to high:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("Static convertor:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("Battery cooling pump x57/fan f40:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("Temperature element battery:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        
        ' In Flgpp5, "Selector:" is the eighth child, bit 7, so its row is 8 x 8 + 7 = 71. Bit 6
        ' stays blank between it and the two isolation bits.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpp5:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Isolation defaut:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Isolation check not activ:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("Selector:")

        ' Flgpm5 at child index 9 uses rows 72 to 79.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm5:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("Isolation defaut:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("Isolation check not activ:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("Selector:")


        ' Flgpp6 labels only bits 1 and 2, and "Shock detected:" at bit 2 is row 10 x 8 + 2 = 82.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpp6:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("Power relay:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("Shock detected:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")

        ' Flgpm6 is the twelfth and last flag node, at child index 11, and it fills the final
        ' eight rows, 88 to 95.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm6:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("Power relay:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("Shock detected:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")

        ' Each loop reads children 0 to 7 by index, so every flag node must have exactly eight
        ' children. With fewer, Nodes(y) throws; with more, the extra ones get no grid row. This
        ' gives 12 x 8 = 96 rows in Grid_OBD_FP, in tree order.
        For y = 0 To 7
            ' The label is copied from the tree text, so the grid shows the trailing colon. The
            ' fourth column starts as "&B", the Visual Basic binary-literal prefix.
            Form2.Grid_OBD_FP.Rows.Add("Flgpp1", Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(y).Text, "-", "&B")
        Next

        ' Each loop runs only after all twelve flag nodes and their children exist. Moving a loop
        ' above the node it reads would make Nodes(y) throw on an index that does not exist yet.
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpm1", Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(y).Text, "-", "&B")
        Next

        ' The first-column text is typed into each loop apart from the node text, so renaming a
        ' flag node in the tree leaves its grid rows unchanged.
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpp2", Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpm2", Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpp3", Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(y).Text, "-", "&B")
        Next


        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpm3", Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpp4", Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpm4", Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpp5", Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpm5", Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("Flgpp6", Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            ' The loops read the tree in the same order the nodes were added, so the row index
            ' alone identifies both flag and bit.
            Form2.Grid_OBD_FP.Rows.Add("Flgpm6", Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(y).Text, "-", "&B")
        Next

        'Trame 3153
        Form2.TREE_OBD.Nodes.Add("Trame 3153:")
        ' As with the flag nodes, each Etain node needs exactly eight children for the loops
        ' below. Etain1 to Etain7 must stay at child indices 0 to 6.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain1:")
        ' Etain1 is child 0 of Nodes(5). Its rows in Grid_OBD_ET are 0 to 7, with "Glowplug:" at
        ' bit 0 on row 0.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Glowplug:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Heater pump activ:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Plug not in place:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Battery cooling pump:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Fuel pump activ:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")

        ' Etain2 labels bits 0, 1 and 3. The blank at bit 2 keeps "Isolation defect:" at bit 3,
        ' which is row 11.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain2:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("Rear deicer on:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("Check heating:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("Isolation defect:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")

        ' The short labels of Etain3 are copied into the grid as typed, like every other label.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain3:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("Flgpm:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("PF:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("PL:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")

        ' Etain4 is child 3, so "Max RPM:" at bit 6 gives row 3 x 8 + 6 = 30.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain4:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Isolation check activ:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Light electronic fault:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Minimum level:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Max RPM:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")

        ' Etain5 is child 4 and covers rows 32 to 39, with "Cooling fan battery radiator:" at bit
        ' 6 on row 38.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain5:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Static convertor off:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Free motorrun:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Cooling fan battery radiator:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("-:")

        ' Etain6 is child 5 and covers rows 40 to 47.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain6:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("Rear deicer button 3 sec.:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("Charging plug available:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("+ACC:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes.Add("Display hours:")

        ' Only the children's texts reach Grid_OBD_ET. The parent's own text is never copied,
        ' because each row's first column is typed in the loop.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain7")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("Heating asked:")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("Lights burning:")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("Bonnet open:")
        ' "Front door open:" is bit 5 of child 6, so it lands on row 6 x 8 + 5 = 53, in the last
        ' block of rows, 48 to 55.
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("Front door open:")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes.Add("-:")

        ' The first column is written as "Etat1" to "Etat7", not the tree's node text. Grid_OBD_ET
        ' ends up with 7 x 8 = 56 rows.
        For y = 0 To 7
            ' These loops read only children 0 to 6 of Nodes(5), and all of them exist at this
            ' point.
            Form2.Grid_OBD_ET.Rows.Add("Etat1", Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_ET.Rows.Add("Etat2", Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_ET.Rows.Add("Etat3", Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_ET.Rows.Add("Etat4", Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_ET.Rows.Add("Etat5", Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_ET.Rows.Add("Etat6", Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(y).Text, "-", "&B")
        Next

        For y = 0 To 7
            Form2.Grid_OBD_ET.Rows.Add("Etat7", Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(y).Text, "-", "&B")
        Next

        ' These nodes are appended after the Etain loops and after Etain7, so they start at child
        ' index 7 of Nodes(5). Indices 0 to 6, which the loops read, are not moved.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        ' After the last of these adds, Nodes(5) has 27 children: seven nodes with eight children
        ' each, then 20 leaves. "Heater motor speed:" sits at index 9, "Direction:" at 23 and
        ' "Temperature 3:" at 26.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Heater motor speed:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Heater frequency:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Flame:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature heating:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        ' This leaf is child index 15 of Nodes(5), while the row with the same label in
        ' Grid_OBD_PL is row 5, so an index in one cannot stand in for the other.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Throttle resistance:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Direction:")
        ' Grid rows #26 to #28 use longer texts than these three leaves, so an exact-text search
        ' between tree and grid finds no pair for them.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature 1:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature 2:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature 3:")

        ' Grid_OBD_PL is filled from its own literal list, not from the tree nodes above. A label
        ' changed in one place must also be changed in the other. The "#" codes skip numbers (no
        ' #13, #15, #23 and others), so after #12 the row index no longer matches the code: #14 is
        ' row 11.
        Form2.Grid_OBD_PL.Rows.Add("#02", "Heater motor speed", "-", "Rev/s")
        ' Grid_OBD_PL ends with 34 rows, from #02 at row 0 to #45 at row 33. From #02 to #12 the
        ' row index is the code minus 2.
        Form2.Grid_OBD_PL.Rows.Add("#03", "Heater frequency", "-", "Hz")
        Form2.Grid_OBD_PL.Rows.Add("#04", "Flame", "-", "V")
        ' The fourth column holds a unit label only. The "°C" text depends on the source file
        ' being saved in an encoding that keeps the degree sign.
        Form2.Grid_OBD_PL.Rows.Add("#05", "Temperature heating", "-", "°C")
        Form2.Grid_OBD_PL.Rows.Add("#06", "Battery", "-", "V")
        Form2.Grid_OBD_PL.Rows.Add("#07", "Throttle resistance", "-", "%")
        Form2.Grid_OBD_PL.Rows.Add("#08", "Exitation current", "-", "A")
        Form2.Grid_OBD_PL.Rows.Add("#09", "Traction current", "-", "A")
        Form2.Grid_OBD_PL.Rows.Add("#10", "12V Battery current", "-", "A")
        Form2.Grid_OBD_PL.Rows.Add("#11", "Battery temperature", "-", "°C")
        Form2.Grid_OBD_PL.Rows.Add("#12", "Battery capacity front", "-", "Ah")
        Form2.Grid_OBD_PL.Rows.Add("#14", "Charges front", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#16", "Complete charges front", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#17", "Battery capacity after service front", "-", "Ah")
        Form2.Grid_OBD_PL.Rows.Add("#18", "Battery capacity after water service front", "-", "Ah")
        Form2.Grid_OBD_PL.Rows.Add("#19", "Battery replacements front", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#20", "Hours between 35-45 degrees front", "-", "h")
        Form2.Grid_OBD_PL.Rows.Add("#21", "Hours between 45-55 degrees front", "-", "h")
        Form2.Grid_OBD_PL.Rows.Add("#22", "Hours larger 55 degrees front", "-", "h")
        ' "#24" lands on row 19. The eleven codes #02 to #12 take rows 0 to 10, and #14 and #16 to
        ' #22 take the next eight rows.
        Form2.Grid_OBD_PL.Rows.Add("#24", "Gear", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#26", "Temperature 1 front battery", "-", "°C")
        Form2.Grid_OBD_PL.Rows.Add("#27", "Temperature 2 rear battery", "-", "°C")
        Form2.Grid_OBD_PL.Rows.Add("#28", "Temperature 3", "-", "°C")
        ' Each rear code is its front counterpart plus 20: #12 and #32, #14 and #34, then #16 to
        ' #22 against #36 to #42. The paired labels differ only in "front" and "rear".
        Form2.Grid_OBD_PL.Rows.Add("#32", "Battery capacity rear", "-", "Ah")
        Form2.Grid_OBD_PL.Rows.Add("#34", "Charges rear", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#36", "Complete charges rear", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#37", "Battery capacity after service rear", "-", "Ah")
        Form2.Grid_OBD_PL.Rows.Add("#38", "Battery capacity after water service rear", "-", "Ah")
        Form2.Grid_OBD_PL.Rows.Add("#39", "Battery replacements rear", "-", "val")
        Form2.Grid_OBD_PL.Rows.Add("#40", "Hours between 35-45 degrees rear", "-", "h")
        Form2.Grid_OBD_PL.Rows.Add("#41", "Hours between 45-55 degrees rear", "-", "h")
        Form2.Grid_OBD_PL.Rows.Add("#42", "Hours larger 55 degrees rear", "-", "h")
        ' The last two rows, #44 and #45, are rows 32 and 33.
        Form2.Grid_OBD_PL.Rows.Add("#44", "Traction battery voltage", "-", "V")
        Form2.Grid_OBD_PL.Rows.Add("#45", "Battery 12V voltage", "-", "V")

        'Trame 315132
        Form2.TREE_OBD.Nodes.Add("Trame 3154:")
        ' Nodes(6) is valid only after exactly six top-level nodes exist. This frame gets tree
        ' nodes only; no grid rows are built from it.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        ' "Capacite surchargee avant:" appears here at index 1 and again at index 20, and the
        ' "arriere" label appears at 3 and 22. A search by text stops at the first copy, so only
        ' the index tells the two apart.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capacite surchargee avant:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capacite surchargee arriere:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        ' This label is index 16, and its "arriere" counterpart two lines down is index 18.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de charges recu avant:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de charges recu arriere:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capacite surchargee avant:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capacite surchargee arriere:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capacite chargee cumulee remplisage eau avant:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capacite chargee cumulee remplisage eau arriere:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de remplissages batteries avant:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de remplissages batteries arriere:")
        ' From index 31 to index 37, seven labels follow with no "-:" between them, alternating
        ' avant and arriere.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de heures batterie avant 35-45:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de heures batterie arriere 35-45:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de heures batterie avant 45-55:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de heures batterie arriere 45-55:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de heures batterie avant >55:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de heures batterie arriere >55:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de charges recu avant completes:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de charges recu arriere completes:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        ' This last child is index 46, so Nodes(6).Nodes.Count is 47.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")

        ' This grid has three columns, unlike the four used by the others. Codes are kept as
        ' strings so leading zeros and hex letters such as "610A03" stay as written. Rows are in
        ' display order, not code order.
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        ' Grid_OBD_Op receives 36 rows in all, starting with "45" at row 0 and "3F" at row 1.
        ' Three values fill its three columns, with "-" in the last one.
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")
        Form2.Grid_OBD_Op.Rows.Add("400305", "Output Menu", "-")
        ' The 21 codes from 610103 to 611503 differ only in their middle pair, which counts up in
        ' hexadecimal: 01 to 09, 0A to 0F, then 10 to 15, with one row each.
        Form2.Grid_OBD_Op.Rows.Add("610103", "Fermeture des interrupteurs electromagnetique", "-")
        Form2.Grid_OBD_Op.Rows.Add("610203", "Mise sous tension du controleur hacheur.", "-")
        Form2.Grid_OBD_Op.Rows.Add("610303", "Commande de la position Marche Avant", "-")
        Form2.Grid_OBD_Op.Rows.Add("610403", "Commande de la position Neutre (N) du selecteur", "-")
        ' Descriptions are stored exactly as typed, so the trailing space in this row and in the
        ' next one is part of the cell value.
        Form2.Grid_OBD_Op.Rows.Add("610503", "Commande de la position Marche Arriere (R) ", "-")
        Form2.Grid_OBD_Op.Rows.Add("610603", "Allumage des temoin. ", "-")
        Form2.Grid_OBD_Op.Rows.Add("610703", "Inhibition du fonctionnement du convertisseur", "-")
        Form2.Grid_OBD_Op.Rows.Add("610803", "Interdiction du fonctionnement de la 3eme vitesse", "-")
        Form2.Grid_OBD_Op.Rows.Add("610903", "Interdiction frein electrique recuperati", "-")
        Form2.Grid_OBD_Op.Rows.Add("610A03", "Contact coup", "-")
        Form2.Grid_OBD_Op.Rows.Add("610B03", "Commande de la lunette arriere degivrant", "-")
        Form2.Grid_OBD_Op.Rows.Add("610C03", "Marche/Arret de l’afficheur a cristaux liquide", "-")
        Form2.Grid_OBD_Op.Rows.Add("610D03", "Fonctionnement de la pompe a eau du systeme de", "-")
        Form2.Grid_OBD_Op.Rows.Add("610E03", "Fonctionnement du GMV de dilution de", "-")
        Form2.Grid_OBD_Op.Rows.Add("610F03", "Fonctionnement du haut-parleur pour alarmes", "-")
        Form2.Grid_OBD_Op.Rows.Add("611003", "Activation bougie de prechauffage.", "-")
        Form2.Grid_OBD_Op.Rows.Add("611103", "Activation pompe liquide chauffage.", "-")
        Form2.Grid_OBD_Op.Rows.Add("611203", "Activation de la pompe a carburant.", "-")
        Form2.Grid_OBD_Op.Rows.Add("611303", "Fonctionnement ventilateur bruleur de chauffage.", "-")
        Form2.Grid_OBD_Op.Rows.Add("611403", "Fonctionnement du GMV habitacle.", "-")
        Form2.Grid_OBD_Op.Rows.Add("611503", "Fonctionnement du GMV de radiateur du systeme", "-")
        ' The language rows run from 400300 to 400307 but leave out 400302. 400305 is the "Output
        ' Menu" entry above.
        Form2.Grid_OBD_Op.Rows.Add("400300", "French language", "-")
        Form2.Grid_OBD_Op.Rows.Add("400301", "Swedish language", "-")
        Form2.Grid_OBD_Op.Rows.Add("400303", "Holland language", "-")
        Form2.Grid_OBD_Op.Rows.Add("400304", "Spanish language", "-")
        Form2.Grid_OBD_Op.Rows.Add("400306", "Fin language", "-")
        Form2.Grid_OBD_Op.Rows.Add("400307", "Greek language", "-")
        ' The last four codes are four characters long, so the first column holds codes of two,
        ' four and six characters, and no fixed width can be assumed.
        Form2.Grid_OBD_Op.Rows.Add("400A", "Remet à zéro le compteur pilote", "-")
        Form2.Grid_OBD_Op.Rows.Add("4008", "Lance une charge d’entretien", "-")
        Form2.Grid_OBD_Op.Rows.Add("4009", "Lance une charge d’usine.", "-")
        ' "4000" becomes row 35, the last row. The accented letters and typographic apostrophes in
        ' these rows rely on the file encoding keeping them.
        Form2.Grid_OBD_Op.Rows.Add("4000", "Date d'intervention YY MM AA", "-")


    End Sub

End Module
