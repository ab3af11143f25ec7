Partial Module Fiche_63
    ''' <summary>
    ''' Fills Form2's TREE_OBD with one top-level node per header item and data frame, then fills
    ''' the identification and command grids. Every later Nodes(n) call finds a node by its
    ''' position, so this assumes TREE_OBD is empty on entry. If older nodes were present, Nodes(3)
    ''' would be one of them, and all frame fields would be hung under the wrong parent. An index
    ''' past the end of a collection throws ArgumentOutOfRangeException. Nothing here clears either
    ''' grid, so a second call appends a second full set of rows.
    ''' </summary>
    Sub Tree_Fiche_63()

        ' The first three top-level nodes are header items, not frames. They occupy indices 0 to
        ' 2, which is why the first frame is addressed as Nodes(3).
        Form2.TREE_OBD.Nodes.Add("Addres: 6E")
        ' The two "Keyword1" entries at indices 1 and 2 share the same prefix and differ only in
        ' the text after the colon. None of the three header nodes at 0 to 2 gets children in this
        ' method. Together they push the first frame to index 3.
        Form2.TREE_OBD.Nodes.Add("Keyword1: D0")
        Form2.TREE_OBD.Nodes.Add("Keyword1: 8F")
        ' Each frame is appended to the root collection and then filled at once through its fixed
        ' index, so a frame's Add must come before every Nodes(n) call that names it. If a frame's
        ' Add were moved later, those calls would reach whatever frame sits at n at that moment.
        ' For the last frames, they would run past the end of the collection and throw.
        Form2.TREE_OBD.Nodes.Add("Trame 2180:")
        ' Nodes(3) is "Trame 2180:" only because exactly three top-level nodes come before it, at
        ' indices 0 to 2. The frame nodes then run from index 3 to 30 in the order of these Add
        ' calls. Inserting, removing or reordering any top-level Add shifts every later index, and
        ' the hard-coded numbers below would then point at the wrong frame.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("ECU no:")
        ' The identification fields are leaves; nothing in this method hangs children under them.
        ' Child k here lines up with the grid row whose first cell reads "k", so "Code
        ' diagnostic:" at index 1 pairs with row "1".
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Code diagnostic:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Supplier no:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Renault no:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Project:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Indice Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("No Structure Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("No Version Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Indice Version Calibration:")
        ' "No BVA:" is child 10, which gives "Trame 2180:" eleven children, indices 0 to 10. That
        ' is the same count as the grid rows that follow. Node 3 appears in neither padding table
        ' at the end, so its count stays eleven.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("No BVA:")


        ' These eleven rows mirror the eleven children of "Trame 2180:" in the same order. The
        ' first cell is the child's position as text, so row "7" matches "No Structure
        ' Calibration:", the eighth child. A field added to one list needs a matching entry at the
        ' same position in the other. The last two cells start as "-" and are meant to be
        ' overwritten.
        With Form2.Grid_OBD_ID
            ' The first cell is literal text, not the row's real position. If Grid_OBD_ID already
            ' held rows, the row reading "0" would not be the grid's first row, and position and
            ' first cell would no longer agree.
            .Rows.Add("0", "ECU no", "-", "-")
            .Rows.Add("1", "Code diagnostic", "-", "-")
            .Rows.Add("2", "Supplier no", "-", "-")
            .Rows.Add("3", "Renault no", "-", "-")
            .Rows.Add("4", "Project", "-", "-")
            .Rows.Add("5", "Version program", "-", "-")
            .Rows.Add("6", "Indice Version", "-", "-")
            .Rows.Add("7", "No Structure Calibration", "-", "-")
            .Rows.Add("8", "No Version Calibration", "-", "-")
            .Rows.Add("9", "Indice Version Calibration", "-", "-")
            ' As text, "10" sorts between "1" and "2". Ordering this column by its string value
            ' would therefore move the "No BVA" row to third place.
            .Rows.Add("10", "No BVA", "-", "-")
        End With

        ' "Trame 2190:" is node 4, and its three date children are leaves. The same YEAR, MONTH,
        ' DAY triple under "Trame 21B0:" and "Trame 21C0:" is padded at the end. Node 4 appears in
        ' neither padding table, so it keeps exactly three children.
        Form2.TREE_OBD.Nodes.Add("Trame 2190:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("YEAR:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("MONTH:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("DAY:")


        ' Node 5 ends with 23 children, indices 0 to 22. It is the only frame whose "Gearbox
        ' State:" carries the full sixteen-entry current and future lists. It is in neither
        ' padding table, so that count stays 23.
        Form2.TREE_OBD.Nodes.Add("Trame 21A1:")
        ' Nodes(5) is "Trame 21A1:". Its "Gearbox State:" is child 0, with the current-state list
        ' at sub-index 0 and the future-state list at sub-index 1, as addressed below.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Gearbox State:")
        ' This must be added before "ET1 Future State:". Children are numbered in call order, so
        ' the sixteen labels added through Nodes(0).Nodes(0) land under the current-state node
        ' only while it is the first child. Adding the future node first would swap which parent
        ' receives which list.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("ET1 Current State:")
        ' Sixteen state labels for codes 0 to 15. Each label sits at the child index equal to its
        ' leading code, for example code 9 "1ere - pontee" at index 9. The whole range fits in
        ' four bits. The list under "ET1 Future State:" repeats it and must keep the same length
        ' and order for the same index to mean the same state.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("0 Debrayage a l arret")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("1 1ere - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("2 2eme - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("3 3eme - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("4 4eme - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("5 Arriere")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("6 Neutre")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("7 Neutre mecanique arriere - refus MAR en roulant")
        ' The label for code 8 has two spaces between "a" and "l". Text lookups must match it
        ' exactly, and the same double space is repeated in the future-state list.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("8 Neutre mecanique arriere - refus MAR a  l arret")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("9 1ere - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("10 2eme - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("11 3eme - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("12 4eme - pontee")
        ' Entry 13 is a real slot between 12 and 14. Deleting it would move the "14 ..." and "15
        ' ..." labels to indices 13 and 14 and break the index-equals-code rule for both.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("13 libre")
        ' This label and "15 refuge " both end with a trailing space. A text comparison against
        ' either must include that space or it will not match.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("14 Neutre mecanique avant - refus MAV a l arret ")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("15 refuge ")
        ' Nodes(1) here is the future-state node just added as the second child of "Gearbox
        ' State:".
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("ET1 Future State:")
        ' The sixteen labels are typed out a second time rather than copied from the current-state
        ' node. Any change to a label must therefore be made in both lists, including the double
        ' space in entry 8 and the trailing spaces on entries 14 and 15.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("0 Debrayage a l arret")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("1 1ere - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("2 2eme - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("3 3eme - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("4 4eme - non pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("5 Arriere")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("6 Neutre")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("7 Neutre mecanique arriere - refus MAR en roulant")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("8 Neutre mecanique arriere - refus MAR a  l arret")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("9 1ere - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("10 2eme - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("11 3eme - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("12 4eme - pontee")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("13 libre")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("14 Neutre mecanique avant - refus MAV a l arret ")
        ' Entry 15 is the last one, so the future list ends with sixteen children, the same count
        ' as the current list. Any value from 0 to 15 therefore has a child at that index in
        ' either list.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("15 refuge ")

        ' "Gearbox lever:" becomes child 1 of "Trame 21A1:", the index used for its values below.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Gearbox lever:")
        ' Unlike the state list, these labels are not at index = value. The values are multiples
        ' of 16, so the position is carried in the upper four bits; for example 64 = 4 × 16 = 0x40
        ' is "Position D" at child index 3. Up to "Position P", index = value / 16 − 1. After that
        ' the values jump to 192, 224 and 240 (0xC0, 0xE0, 0xF0), so index 7 holds 192, where
        ' value / 16 = 12.
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("16 Position 1")
        ' Indices 0 to 6 follow the step rule. For example, 32 / 16 − 1 = 1 for "Position 2", and
        ' 112 / 16 − 1 = 6 for "Position P".
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("32 Position 2")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("48 Position 3")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("64 Position D")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("80 Position R")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("96 Position N")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("112 Position P")
        ' For the last three values, the rule value / 16 − 1 would give 11, 13 and 14. Those are
        ' past the end of this ten-entry list, which only reaches index 9. Here 224 sits at index
        ' 8 and 240 at index 9.
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("192 Position INSTABLE")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("224 Position INTERDITE")
        ' This is the only label in the lever list with an accented character. Any text compared
        ' against it must use that same character.
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("240 Position Intermédiaire")

        ' These seven plain fields take child indices 2 to 8 and push "Flags Sortie:" to index 9.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vehicule Speed measured:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vehicule Speed current:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Oil Temperature:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Torque Turbine calculated:")
        ' "Position Pedal Norm:", "Position Pedal Actual:" and "Position Pedal Fictif:" take 6, 7
        ' and 8. Giving any of these leaves children would not move "Flags Sortie:". Adding or
        ' removing one of them would.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Position Pedal Norm:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Position Pedal Actual:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Position Pedal Fictif:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Flags Sortie:")
        ' Nodes(5).Nodes(9) is "Flags Sortie:" only because nine children come before it: "Gearbox
        ' State:", "Gearbox lever:" and the seven plain fields. Any Add inserted above shifts this
        ' index and also the Nodes(12), Nodes(13) and Nodes(14) calls further down.
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("Estompage actif:")
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("Climatisation:")
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("OBD:")
        ' A ":" entry keeps a slot in the group without a label. Every flag sub-list built here
        ' has exactly eight entries, so removing a placeholder would move each later flag up one
        ' slot and break the position-to-flag match.
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add(":")
        ' "Alimentation EVS:" sits in slot 4, directly after the placeholder at slot 3. Slots 4 to
        ' 7 hold "Alimentation EVS:", "Huile veille:", a temperature label and "Voyant:" both here
        ' and in the "Flags Sortie 1:" lists under 21A2 and 21C4.
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("Alimentation EVS:")
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("Huile veille:")
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("Temperature huile extreme:")
        Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes.Add("Voyant:")
        ' The eight flag entries above hang under index 9 and are not siblings here. They add
        ' nothing to the index this node takes.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RPM engine:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RPM turbine:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("Flags Systeme 1:")
        ' Nodes(12) is "Flags Systeme 1:". "RPM engine:" and "RPM turbine:" took indices 10 and 11
        ' after "Flags Sortie:" at 9.
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("PNA:")
        ' Every "Flags Systeme 1:" list in this method spells this label "Temporasation:", while
        ' the top-level fields under 21A1 use "Temporisation". A text search for one spelling will
        ' not find the other.
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("Neige:")
        ' All ten "Flags Systeme 1:" lists in this method carry these eight labels in this order,
        ' so slot k has the same label in each. They sit under 21A1, 21A4, 21A6, 21A7, 21A9, 21AA,
        ' 21AB, 21C2, 21C3 and 21C4.
        Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes.Add("Sport:")

        ' "Flags Systeme 2:" lands at index 13 and "Flags Systeme 3:" at 14, directly after one
        ' another with no plain field between.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Flags Systeme 2:")
        ' Every "Flags Systeme 2:" list starts with "-:" rather than the ":" used elsewhere for an
        ' empty slot. The padding loops at the end write the same "-:" text as filler, so a search
        ' for "-:" finds both kinds.
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Regime max:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Anticalage:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Emballement regime turbine:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Pontage en course:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Ton final atteint:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Pontage termine:")
        Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes.Add("Glissement:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Flags Systeme 3:")
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add("Contact de frein:")
        ' "Contact de frein:" appears twice. Add(text) sets only the node text, not its Name key,
        ' so a key lookup finds neither node and a text search finds only the first. The two are
        ' distinguished by index alone.
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add("Contact de frein:")
        ' Every "Flags Systeme 3:" list keeps this order, with "Route glissante:" in slot 2.
        ' "Flags Sortie 3:" under 21A2 also has it in slot 2. That list swaps the second brake
        ' contact for a leading placeholder, so its count and the slot stay the same.
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add("Route glissante:")
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add("Pos PL:")
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add("Anticoup:")
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add("Blocage de roue:")
        ' These two placeholders fill slots 6 and 7 and keep the list at eight entries, with
        ' "Blocage de roue:" still in slot 5. Every "Flags Systeme 3:" list in this method ends
        ' the same way.
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes.Add(":")

        ' These two unlabelled nodes hold indices 15 and 16. That keeps the two "Pressure:" nodes
        ' at 17 and 18 and the four "Temporisation" nodes at 19 to 22.
        Form2.TREE_OBD.Nodes(5).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(5).Nodes.Add(":")

        ' Both pressure nodes share one label; their order is the only thing that tells them
        ' apart.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Pressure:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Pressure:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temporisation 1:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temporisation 2:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temporisation 3:")
        ' "Temporisation 4:" is the last child of node 5, at index 22. Nothing is added under
        ' these four fields or under the two "Pressure:" nodes.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temporisation 4:")

        ' Node 6 appears in both padding tables at the end. Its child count rises from 22 to 23,
        ' adding one "-:" at index 22. Its children 13 and 17 each receive eight "-:" entries. The
        ' layout up to index 21 must stay as built here for that filler to land on "Regime
        ' turbine:" and "Correction 1-2:".
        Form2.TREE_OBD.Nodes.Add("Trame 21A2:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(6).Nodes(0).Nodes.Add("ET2 Current State:")
        ' From "Trame 21A2:" onward, "Gearbox State:" gets only the current and future nodes,
        ' without the sixteen-entry state list built under "Trame 21A1:".
        Form2.TREE_OBD.Nodes(6).Nodes(0).Nodes.Add("ET2 Future State:")

        ' The capital T makes this label differ from "RPM turbine:" under 21A1 for a
        ' case-sensitive text search. It takes index 1 of node 6.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RPM Turbine:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RPM Max:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RPM Top de passage:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RPM Start weakening:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RPM Final weakening:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Time torque weakening:")
        ' This frame's single "Temporisation:" at index 7 is a plain leaf, unlike the four
        ' numbered ones under 21A1.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Temporisation:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Position Pedal Actual:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Position Pedal Fictif:")

        Form2.TREE_OBD.Nodes(6).Nodes.Add("Flags Systeme 2:")
        ' Nodes(6).Nodes(10) is "Flags Systeme 2:" because ten children come before it: "Gearbox
        ' State:" and nine plain fields.
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Regime max:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Anticalage:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Emballement regime turbine:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Pontage en course:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Ton final atteint:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Pontage termine:")
        Form2.TREE_OBD.Nodes(6).Nodes(10).Nodes.Add("Glissement:")

        Form2.TREE_OBD.Nodes(6).Nodes.Add("Flags Sortie 1:")
        ' Nodes(11) is "Flags Sortie 1:", added right after "Flags Systeme 2:" at index 10. "Flags
        ' Sortie 2:" follows at 12.
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("Estompage:")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("Climatisation:")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("OBD:")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("Alimentation EVS:")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("Huile veille:")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("Temperature huile trop chaud:")
        Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes.Add("Voyant:")

        Form2.TREE_OBD.Nodes(6).Nodes.Add("Flags Sortie 2:")
        ' Slots 0, 1, 6 and 7 are placeholders, so the four named flags sit at 2 to 5. The "Flags
        ' Sortie 2:" lists under 21A4 and 21C4 repeat this layout exactly.
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add("Defaut CO EVS:")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add("Pontage impossible:")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add("Inhibit diag:")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add("Init estompage:")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes.Add(":")

        ' "Regime turbine:" is added here as a leaf, but the padding table at the end gives child
        ' 13 of node 6 eight "-:" entries. Any sibling inserted before it would send that filler
        ' to a different node.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Regime turbine:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Coefficient initial:")
        ' The two coefficients are leaves at 14 and 15. Of this trio, only "Regime turbine:" at 13
        ' is padded later.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Coefficient final:")

        Form2.TREE_OBD.Nodes(6).Nodes.Add("Flags Sortie 3:")
        ' Nodes(16) is "Flags Sortie 3:". "Regime turbine:" and the two coefficients take 13 to
        ' 15, after "Flags Sortie 2:" at 12. This list starts with a placeholder and has one brake
        ' contact, while the "Flags Systeme 3:" lists have two. Both layouts keep eight entries.
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add("Route glissante:")
        ' "Pos pl:" is lower case here against "Pos PL:" in the "Flags Systeme 3:" lists, and
        ' "Anti-coup:" carries a hyphen against "Anticoup:". Text matches across the two layouts
        ' fail on both.
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add("Pos pl:")
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add("Anti-coup:")
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add("Blocage de roue:")
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(6).Nodes(16).Nodes.Add(":")

        ' "Correction 1-2:" lands at index 17, the second child of node 6 that the padding at the
        ' end fills with eight "-:" entries. "Correction 2-3:", "2-4:" and "3-4:" follow at 18 to
        ' 20 and stay leaves.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Correction 1-2:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Correction 2-3:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Correction 2-4:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Correction 3-4:")
        ' "Pression:" at 21 is the last child added here. The first padding loop then appends one
        ' "-:" at 22 to bring the count to 23.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Pression:")

        ' Node 7 is in neither padding table, so its children are exactly those below. That is
        ' "Gearbox State:", twenty plain fields and "Flags panne:", 22 in all.
        Form2.TREE_OBD.Nodes.Add("Trame 21A3:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("ET3 Current State:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("ET3 Future State:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("Position pedal:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RPM motor:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RPM turbine:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Glissement moteur turbine:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Coefficient glissement:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Couple moteur injection:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Couple moteur:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Couple turbine top mesure:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Couple turbine top calcule:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Couple turbine calcule:")
        ' "Pression:" appears at 11 and 12, and "Position pedal:" appears at 1 and 15. In each
        ' pair, only the index tells the two apart.
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Pression:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Pression:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Oil pressure:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Pression consigne:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Position pedal:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Ton EVM:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Ton:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Compteur defauts pression:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Compteur defauts correctif:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Ecart de pression:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("Flags panne:")
        ' Nodes(7).Nodes(21) is "Flags panne:", which follows "Gearbox State:" and twenty plain
        ' fields.
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Pression de ligne:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Ton impose:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Limitation auto adaption:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Limitation integrale:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Condition auto adaption:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Pression consigne:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Erreur pression:")
        Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes.Add("Erreur sur terme:")

        ' Node 8 appears twice in the second padding table: its children 10 and 14 each receive
        ' eight "-:" entries at the end. Its flag groups are not named in that table.
        Form2.TREE_OBD.Nodes.Add("Trame 21A4:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(8).Nodes(0).Nodes.Add("ET4 Current State:")
        Form2.TREE_OBD.Nodes(8).Nodes(0).Nodes.Add("ET4 Future State:")
        ' Ten plain leaves take indices 1 to 10, from "RPM moteur:" to "Ton EVLU poids forts:".
        ' That is why the first flag group starts at 11.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("RPM moteur:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("RPM turbine:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Consigne de glissement:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Pression consigne:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Pression d huile:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Ecart regime:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Temperature d huile:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Temperature d eau:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Ton EVLU:")
        ' "Ton EVLU poids forts:" is index 10, the child that the padding at the end gives eight
        ' "-:" entries.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Ton EVLU poids forts:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Flags Systeme 2:")
        ' In "Trame 21A4:" the flag groups sit at 11 (Systeme 2), 12 (Systeme 1) and 13 (panne).
        ' They are followed by the childless "Position selecteur de vitesse:" at 14, "Flags Sortie
        ' 2:" at 15 and "Flags Systeme 3:" at 16.
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Regime max:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Anticalage:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Emballement regime turbine:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Pontage en course:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Ton final atteint:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Pontage termine:")
        Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes.Add("Glissement:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Flags Systeme 1:")
        ' Nodes(12) here is "Flags Systeme 1:", added straight after "Flags Systeme 2:" at 11. The
        ' order differs from the other frames, so the index cannot be copied from them.
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes.Add("Sport:")
        ' "Flags panne:" at 13 completes three consecutive flag groups at 11, 12 and 13. Its eight
        ' labels match the list under 21A3.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Flags panne:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Pression de ligne:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Ton impose:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Limitation auto adaption:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Limitation integrale:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Condition auto adaption:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Pression consigne:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Erreur pression:")
        Form2.TREE_OBD.Nodes(8).Nodes(13).Nodes.Add("Erreur sur terme:")
        ' Index 14 is the other child of node 8 that the padding table fills with eight "-:"
        ' entries. That happens after Nodes(15) and Nodes(16) have been used below.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Position selecteur de vitesse:")

        Form2.TREE_OBD.Nodes(8).Nodes.Add("Flags Sortie 2:")
        ' Nodes(15) counts the childless "Position selecteur de vitesse:" at 14. Giving that node
        ' children would not shift this index; adding a sibling before it would.
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add("Defaut CO EVS:")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add("Pontage impossible:")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add("Inhibit diag:")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add("Init estompage:")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes.Add(":")

        Form2.TREE_OBD.Nodes(8).Nodes.Add("Flags Systeme 3:")
        ' Nodes(16) is "Flags Systeme 3:", the next sibling after "Flags Sortie 2:".
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add("Route glissante:")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add("Pos PL:")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add("Anticoup:")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add("Blocage de roue:")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(8).Nodes(16).Nodes.Add(":")

        ' "Regime turbine derive:" is child 17, the last of this frame.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Regime turbine derive:")

        ' Node 9 is padded twice at the end. Its child count rises from 22 to 25, so "-:" lands at
        ' 22, 23 and 24. Child 7, "1.6 bars:", receives eight "-:" entries.
        Form2.TREE_OBD.Nodes.Add("Trame 21A5:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(9).Nodes(0).Nodes.Add("ET5 Current State:")
        Form2.TREE_OBD.Nodes(9).Nodes(0).Nodes.Add("ET5 Future State:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Pression consigne poids fables:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Pression d huile:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Pression consigne corrige:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Flags panne:")
        ' Nodes(9).Nodes(4) is "Flags panne:", the fifth child of "Trame 21A5:" after "Gearbox
        ' State:" and three pressure fields.
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Pression de ligne:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Ton impose:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Limitation auto adaption:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Limitation integrale:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Condition auto adaption:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Pression consigne:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Erreur pression:")
        Form2.TREE_OBD.Nodes(9).Nodes(4).Nodes.Add("Erreur sur terme:")

        Form2.TREE_OBD.Nodes(9).Nodes.Add("Regime moteur:")
        ' Sixteen pressure labels in steps of 0.8 bar. The n-th one, counting from 1, is n × 0.8,
        ' so the 5th is 4 bars and the 16th is 12.8 bars. They take child indices 6 to 21, after
        ' "Regime moteur:" at 5.
        Form2.TREE_OBD.Nodes(9).Nodes.Add("0.8 bars:")
        ' This is child 7, the only bar label that the padding at the end gives eight "-:"
        ' entries; the other fifteen stay leaves.
        Form2.TREE_OBD.Nodes(9).Nodes.Add("1.6 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("2.4 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("3.2 bars:")
        ' Whole-number values are written without a decimal part ("4 bars:", "8 bars:", "12
        ' bars:"). Building these labels from n × 0.8 needs the same short form to match the text.
        Form2.TREE_OBD.Nodes(9).Nodes.Add("4 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("4.8 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("5.6 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("6.4 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("7.2 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("8 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("8.8 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("9.6 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("10.4 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("11.2 bars:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("12 bars:")
        ' "12.8 bars:" is child 21, the last one added here. The three padding entries follow it
        ' at 22 to 24.
        Form2.TREE_OBD.Nodes(9).Nodes.Add("12.8 bars:")

        ' Node 10 is in neither padding table. It ends with 22 children: "Gearbox State:",
        ' eighteen plain fields and the three flag groups at 19 to 21.
        Form2.TREE_OBD.Nodes.Add("Trame 21A6:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(10).Nodes(0).Nodes.Add("ET6 Current State:")
        Form2.TREE_OBD.Nodes(10).Nodes(0).Nodes.Add("ET6 Future State:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("Position selecteur:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Programme conducteur:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Programme de charge:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Programme LAA:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Programme final:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Correction dynamique:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Distance de sortie:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Position pedal moyenne:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Derivee moyenne:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Derivee instanee:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Position pedale:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Vitesse:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Parametre de conduite:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Parametre de charge:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Difference de coupe:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Difference de couple moyenne:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Derivee instanee position pedale:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("Flags Systeme 1:")
        ' Nodes(10).Nodes(19) is "Flags Systeme 1:". "Gearbox State:" and eighteen plain fields
        ' precede it, and Systeme 2 and 3 follow at 20 and 21.
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes.Add("Sport:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("Flags Systeme 2:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Regime max:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Anticalage:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Emballement regime turbine:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Pontage en course:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Ton final atteint:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Pontage termine:")
        Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes.Add("Glissement:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("Flags Systeme 3:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add("Route glissante:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add("Pos PL:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add("Anticoup:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add("Blocage de roue:")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes.Add(":")

        ' Node 11 has twenty plain fields at 1 to 20 and a single flag group, "Flags Systeme 1:",
        ' at 21. It has no "Flags Systeme 2:" or "3:" and is not padded, so its count stays 22.
        Form2.TREE_OBD.Nodes.Add("Trame 21A7:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(11).Nodes(0).Nodes.Add("ET7 Current State:")
        Form2.TREE_OBD.Nodes(11).Nodes(0).Nodes.Add("ET7 Future State:")

        Form2.TREE_OBD.Nodes(11).Nodes.Add("Programme conducteur:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Programme de charge:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Programme final:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Correction dynamique:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Distance de sortie:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Vitesse vehicule:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Regime turbine:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Glisemment de turbine:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Position pedal:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Derivee instanee position pedal:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Couple moteur:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Couple turbine:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Couple de resitance:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Difference de couple:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Acceleration vehicule:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Difference de couple moyenne:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Parametre de charge:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Parametre de conduite:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Couple a la roue:")

        Form2.TREE_OBD.Nodes(11).Nodes.Add("Flags Systeme 1:")
        ' Nodes(11).Nodes(21) is "Flags Systeme 1:", after "Gearbox State:" and twenty plain
        ' fields ending with "Couple a la roue:".
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes.Add("Sport:")

        ' Node 12 has no flag group. Twenty-one plain leaves take 1 to 21. The padding at the end
        ' raises its count from 22 to 25, with "-:" at 22, 23 and 24.
        Form2.TREE_OBD.Nodes.Add("Trame 21A8:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(12).Nodes(0).Nodes.Add("ET8 Current State:")
        Form2.TREE_OBD.Nodes(12).Nodes(0).Nodes.Add("ET8 Future State:")

        Form2.TREE_OBD.Nodes(12).Nodes.Add("Regime turbine mesure:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Programme LAA:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Programme final:")
        ' "Parametre de conduite:" sits at 4 and "Parametre de charge:" at 5. The same two labels
        ' sit at other positions under 21A6, 21A7 and 21AB, and in reverse order under 21A7. A
        ' field's index must come from this frame's own order.
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Parametre de conduite:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Parametre de charge:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Vitesse:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Derivee instanee:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Acceleration instanee:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Acceleration filtre:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Position pedale:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Variable de FAST OFF:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Variable de blocage de rapport:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Difference de couple:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Correction dynamique:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Distance de sortie de blocage:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Regime moteur maxi 1:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Regime moteur maxi 2:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Temps de freinage:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Deceleration pedant freinage:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Etat de sequence 2-3-4:")

        ' Node 13 is padded twice at the end. Its count goes from 22 to 23, with one "-:" at 22,
        ' and children 15 and 21 each receive eight "-:" entries.
        Form2.TREE_OBD.Nodes.Add("Trame 21A9:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(13).Nodes(0).Nodes.Add("ET9 Current State:")
        Form2.TREE_OBD.Nodes(13).Nodes(0).Nodes.Add("ET9 Future State:")

        ' "Programme de charge:" is added here and again two lines below, at indices 2 and 5. Only
        ' the position separates them.
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Programme de conducteur:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Programme de charge:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Programme final:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Programme de conduite:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Programme de charge:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Vitesse vehicule:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Deceleration pedant freinage:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Temps de freinage:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Difference de couple:")
        ' "Regime maxi 1:" and "Regime maxi 2:" take 11 and 12, the last plain fields before the
        ' flag groups at 13 and 14.
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Regime maxi 1:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Regime maxi 2:")

        Form2.TREE_OBD.Nodes(13).Nodes.Add("Flags Systeme 2:")
        ' Nodes(13).Nodes(13) is "Flags Systeme 2:", after "Gearbox State:" and twelve plain
        ' fields. "Flags Systeme 3:" follows directly at 14.
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Regime max:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Anticalage:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Emballement regime turbine:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Pontage en course:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Ton final atteint:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Pontage termine:")
        Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes.Add("Glissement:")

        Form2.TREE_OBD.Nodes(13).Nodes.Add("Flags Systeme 3:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add("Contact de frein:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add("Route glissante:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add("Pos PL:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add("Anticoup:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add("Blocage de roue:")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(13).Nodes(14).Nodes.Add(":")

        ' "Variable de sortie:" at 15 is a leaf here. It is one of the two children of node 13
        ' that the padding at the end fills with eight "-:" entries.
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Variable de sortie:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Correction dynamique:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Distance pour correction:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Regime turbine mesure:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("2eme temps de freinage:")

        Form2.TREE_OBD.Nodes(13).Nodes.Add("Flags Systeme 1:")
        ' Nodes(13).Nodes(20) is "Flags Systeme 1:". The five plain fields from "Variable de
        ' sortie:" to "2eme temps de freinage:" take 15 to 19.
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(13).Nodes(20).Nodes.Add("Sport:")

        ' This flag node is child 21 and gets no sub-list.
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Flags suppression break:")


        ' Node 14 is padded once at the end: its child 11, "Position selecteur:", receives eight
        ' "-:" entries. Its own count stays 18: "Gearbox State:", eleven plain fields, "Flags
        ' Systeme 1:" and five trailing plain fields.
        Form2.TREE_OBD.Nodes.Add("Trame 21AA:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(14).Nodes(0).Nodes.Add("ET10 Current State:")
        Form2.TREE_OBD.Nodes(14).Nodes(0).Nodes.Add("ET10 Future State:")

        Form2.TREE_OBD.Nodes(14).Nodes.Add("Position pedal:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Vitesse vehicule:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Regime turbine:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Rapport selecte:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Rapport dynamique:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Programme LAA:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Programme final:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Anciene programme:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Correction dynamique:")
        ' "Position selecteur:" sits at 11. Inserting a field before it would send the padding to
        ' a different child and move "Flags Systeme 1:" off index 12.
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Position selecteur:")

        Form2.TREE_OBD.Nodes(14).Nodes.Add("Flags Systeme 1:")
        ' Nodes(14).Nodes(12) is "Flags Systeme 1:", after "Gearbox State:" and eleven plain
        ' fields ending with "Position selecteur:".
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(14).Nodes(12).Nodes.Add("Sport:")

        ' The five fields from here take 13 to 17. They are appended after the group's eight
        ' children and are siblings of the group, not entries in it.
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Parametre de fast off:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Parametre de deceleration:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Bit de demande:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Etat de la sequence:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("Temps de sortie:")

        ' Node 15 has 23 children: "Gearbox State:", "Test a coup:", eighteen plain fields, "Flags
        ' Systeme 1:", a placeholder and "Flags Systeme 2:". Its child 11, "Vitesse:", is padded
        ' at the end with eight "-:" entries.
        Form2.TREE_OBD.Nodes.Add("Trame 21AB:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(15).Nodes(0).Nodes.Add("ET11 Current State:")
        Form2.TREE_OBD.Nodes(15).Nodes(0).Nodes.Add("ET11 Future State:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Test a coup:")
        ' Nodes(15).Nodes(1) is "Test a coup:", the second child of "Trame 21AB:". Its first two
        ' of eight slots are placeholders.
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add("Inhibitation anti a coup:")
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add("A coup sur appui pedal:")
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add("Depontage rappide:")
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add("Depontage normal:")
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add("Pontage:")
        ' "Sens de variation:" fills slot 7, the last of the eight.
        Form2.TREE_OBD.Nodes(15).Nodes(1).Nodes.Add("Sens de variation:")

        Form2.TREE_OBD.Nodes(15).Nodes.Add("Glissement:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Ecart de glissement:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Programme de passage:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Interpollation derivee:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Correction dynamique:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("TON EVLU ET11A:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("TON EVLU ET11B:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Regime turbine:")
        ' "Vitesse:" at 11 is the child that the padding table names for this frame.
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Vitesse:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Position pedale normee:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Position pedale instanee:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Derivee position pedale:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Difference de couple:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Deceleration:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Derive position pedale:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Parametre de conduite:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Parametre de charge:")

        Form2.TREE_OBD.Nodes(15).Nodes.Add("Flags Systeme 1:")
        ' Nodes(20) here counts "Gearbox State:", "Test a coup:" and eighteen plain fields from
        ' "Glissement:" to "Parametre de charge:", at 0 to 19. The eight entries under "Test a
        ' coup:" are its children and do not count.
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(15).Nodes(20).Nodes.Add("Sport:")

        ' This unlabelled node holds index 21, so "Flags Systeme 2:" lands at 22 as addressed on
        ' the next lines. "Flags Systeme 1:" is at 20.
        Form2.TREE_OBD.Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("Flags Systeme 2:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Regime max:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Anticalage:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Emballement regime turbine:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Pontage en course:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Ton final atteint:")
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Pontage termine:")
        ' "Flags Systeme 2:" at 22 is the last child of node 15, which has no "Flags Systeme 3:".
        Form2.TREE_OBD.Nodes(15).Nodes(22).Nodes.Add("Glissement:")


        ' Node 16 has six children: "Gearbox State:" at 0 and five plain fields at 1 to 5. The
        ' padding at the end gives that state node two "-:" children, the same count as the
        ' current and future pair under other frames.
        Form2.TREE_OBD.Nodes.Add("Trame 21AC:")
        ' In "Trame 21AC:", "Gearbox State:" gets no current or future children.
        Form2.TREE_OBD.Nodes(16).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("Position pedale pour lois de passage:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("Vitesse vehicule pour lois de passage:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("Etat commutateur:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("Corrections:")

        Form2.TREE_OBD.Nodes.Add("Trame 21AD:")
        ' "Trame 21AD:" has no "Gearbox State:" node, so its first field is child 0 here, while in
        ' most other frames index 0 is the state node.
        Form2.TREE_OBD.Nodes(17).Nodes.Add("Index de courbe de passage de rapport:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("Pointeur de courbe de passage de rapport:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("Index de courbe de pontage:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("Pointeur de courbe de pontage:")
        ' Eight numbered labels, ET13.11 to ET13.18, taking child indices 4 to 11.
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.11:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.12:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.13:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.14:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.15:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.16:")
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.17:")
        ' "ET13.18:" at 11 is the last child, so node 17 ends with twelve.
        Form2.TREE_OBD.Nodes(17).Nodes.Add("ET13.18:")

        ' Node 18 has fifteen children: "Gearbox State:" at 0 and fourteen plain fields at 1 to
        ' 14, ending with "Couple turbine calcule:". It is in neither padding table.
        Form2.TREE_OBD.Nodes.Add("Trame 21AE:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(18).Nodes(0).Nodes.Add("ET14 Current State:")
        Form2.TREE_OBD.Nodes(18).Nodes(0).Nodes.Add("ET14 Future State:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Position pedale kickee:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Regime turbine mesure:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Delta couple:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Regime turbine:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Pression de consigne:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Pseudo derivee courante:")
        ' "Seul pseudo:" is added here at index 7 and again at index 11.
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Seul pseudo:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Periode de regime turbine:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Pseudo derivee maxi:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Pseudo derivee mini:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Seul pseudo:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Index derivee regime turbine:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Index pseudo derivee turbine:")
        Form2.TREE_OBD.Nodes(18).Nodes.Add("Couple turbine calcule:")

        ' Node 19 has a single child, "Gearbox State:", with its current and future leaves, and
        ' nothing else.
        Form2.TREE_OBD.Nodes.Add("Trame 21AF:")
        Form2.TREE_OBD.Nodes(19).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(19).Nodes(0).Nodes.Add("ET15 Current State:")
        Form2.TREE_OBD.Nodes(19).Nodes(0).Nodes.Add("ET15 Future State:")

        ' Node 20 is padded in both tables at the end. Its count goes from 3 to 8, with "-:" at 3
        ' to 7, and "YEAR:" at 0 receives two "-:" entries. Of the four date frames, this is the
        ' only one whose own child count changes.
        Form2.TREE_OBD.Nodes.Add("Trame 21B0:")
        ' Same YEAR, MONTH, DAY triple as "Trame 2190:". It is repeated under 21C0 and 21CA, each
        ' under its own top-level index.
        Form2.TREE_OBD.Nodes(20).Nodes.Add("YEAR:")
        Form2.TREE_OBD.Nodes(20).Nodes.Add("MONTH:")
        Form2.TREE_OBD.Nodes(20).Nodes.Add("DAY:")

        ' Node 21 carries only the state node, with "PROD1" labels in place of the "ET" numbering.
        Form2.TREE_OBD.Nodes.Add("Trame 21B1:")
        Form2.TREE_OBD.Nodes(21).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(21).Nodes(0).Nodes.Add("PROD1 Current State:")
        Form2.TREE_OBD.Nodes(21).Nodes(0).Nodes.Add("PROD1 Future State:")

        ' Node 22 keeps its three date children, but "YEAR:" at 0 receives two "-:" entries from
        ' the padding at the end.
        Form2.TREE_OBD.Nodes.Add("Trame 21C0:")
        Form2.TREE_OBD.Nodes(22).Nodes.Add("YEAR:")
        Form2.TREE_OBD.Nodes(22).Nodes.Add("MONTH:")
        Form2.TREE_OBD.Nodes(22).Nodes.Add("DAY:")

        ' Node 23 ends with 22 children. These are "Gearbox State:", seven identification fields,
        ' nine configuration groups, "Position pedale brute:", "Flags pedale:" and three plain
        ' fields.
        Form2.TREE_OBD.Nodes.Add("Trame 21C1:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(23).Nodes(0).Nodes.Add("APV1 Current State:")
        Form2.TREE_OBD.Nodes(23).Nodes(0).Nodes.Add("APV1 Future State:")
        ' After "Gearbox State:" at 0, seven identification fields take 1 to 7.
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Numero de client:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Numero de logiciel:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Indice:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Structure calibration:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Indice calibration:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Fonction calibration:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 1:")
        ' Nodes(23).Nodes(8) is "Configuration 1:". Configurations 1 to 9 occupy indices 8 to 16
        ' in order, so Configuration n is at 7 + n; for example Configuration 5 is at 12.
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("Fonction conduite:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("Strategie ASR:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("Suppression passage:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("Shift lock:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("Glissement:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(23).Nodes(8).Nodes.Add("DA:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 2:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Information couple moteur:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Strategie d'interdiction climatisation:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Interdiction climatisation active:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Configuration estompage:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Generation signal:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Estompage de couple:")
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add("Correction dynamique:")
        ' This ":" fills slot 7, so "Configuration 2:" still ends with eight entries after its
        ' seven named ones.
        Form2.TREE_OBD.Nodes(23).Nodes(9).Nodes.Add(":")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 3:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("BF:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("TON EVM:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("Tracage:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("Voyant:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("Sortie du type:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("signal RALAC:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("sortie RALAC:")
        Form2.TREE_OBD.Nodes(23).Nodes(10).Nodes.Add("Temperature d'eau:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 4:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("Bouton:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("Fonction kick:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("Configuration frein:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("PWM couple moteur:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("PWM pedale:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("Position pedale:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("Signal regime moteur:")
        Form2.TREE_OBD.Nodes(23).Nodes(11).Nodes.Add("Capteur vitesse:")


        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 5:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Type bouton eco:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Type bouton 1ere:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Sortie pre post chauffage:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Sortie interdiction clim:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Contact frein F1:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Contact 1ere:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Contact S1:")
        Form2.TREE_OBD.Nodes(23).Nodes(12).Nodes.Add("Contact kick:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 6:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Diagnostic contact PNA:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Diagnostic contact kick:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Huile trop chaude:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Voyant defaut:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Coherence frein:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Diagnostic regulation pression:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Diagnostic capteur pression:")
        Form2.TREE_OBD.Nodes(23).Nodes(13).Nodes.Add("Diagnostic capteur temperature huile:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 7:")
        ' The placeholders at slots 0 and 2 surround "Fonction anti-coup:" at slot 1. Removing
        ' either one would move that label and every later one.
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add("Fonction anti-coup:")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add("Afficheur:")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add("Information afficheur:")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add("Information interdiction climatisation:")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add("Information vitesse vehicule:")
        Form2.TREE_OBD.Nodes(23).Nodes(14).Nodes.Add("Liaison BVA INJECTION:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 8:")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("Coherence vitesse vehicule:")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("Filtrage vitesse:")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("Correlation temperature:")
        ' The placeholder at slot 3 keeps "ARS:" in slot 4 and the three contact labels in 5 to 7.
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("ARS:")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("Contact ECO perf:")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("Contact neige:")
        Form2.TREE_OBD.Nodes(23).Nodes(15).Nodes.Add("Contact PNA:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Configuration 9:")
        ' "Configuration 9:" starts with five placeholders, so its three named entries keep the
        ' last three of its eight slots.
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add("Diagnostic CO EASL:")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add("Diagnostic CO RALAC:")
        Form2.TREE_OBD.Nodes(23).Nodes(16).Nodes.Add("Diagnostic CO sortie clim:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Position pedale brute:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Flags pedale:")
        ' Nodes(23).Nodes(18) is "Flags pedale:"; "Position pedale brute:" took index 17 just
        ' before it. The three plain fields after it take 19 to 21.
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add("Config en RAM:")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add("PAF PL:")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add("PAF:")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add("PL:")
        Form2.TREE_OBD.Nodes(23).Nodes(18).Nodes.Add("Absence regime moteur:")

        Form2.TREE_OBD.Nodes(23).Nodes.Add("Position pedale pf:")
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Position pedale pl:")
        ' "Tension batterie:" at 21 is the last child of node 23; neither padding table names this
        ' frame.
        Form2.TREE_OBD.Nodes(23).Nodes.Add("Tension batterie:")

        ' Node 24 is the largest frame built here without padding, with 24 children. "Gearbox
        ' State:" is at 0, six plain fields follow, "Flags Systeme 1:" is at 7 and sixteen flag
        ' groups take 8 to 23. Every flag group under it has eight entries.
        Form2.TREE_OBD.Nodes.Add("Trame 21C2:")
        Form2.TREE_OBD.Nodes(24).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(24).Nodes(0).Nodes.Add("APV2 Current State:")
        Form2.TREE_OBD.Nodes(24).Nodes(0).Nodes.Add("APV2 Future State:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("Position pedale:")
        Form2.TREE_OBD.Nodes(24).Nodes.Add("Vitesse vehicule:")
        Form2.TREE_OBD.Nodes(24).Nodes.Add("Regime turbine:")
        Form2.TREE_OBD.Nodes(24).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(24).Nodes.Add("Position selecteur:")
        Form2.TREE_OBD.Nodes(24).Nodes.Add("Pression d'huile:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("Flags Systeme 1:")
        ' Nodes(24).Nodes(7) is "Flags Systeme 1:", after "Gearbox State:" and six plain fields.
        ' FLGPP1 to FLGPP8 then take 8 to 15 and FLGPM1 to FLGPM8 take 16 to 23. So FLGPPn sits at
        ' 7 + n and FLGPMn at 15 + n; for example FLGPM5 is at 20.
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(24).Nodes(7).Nodes.Add("Sport:")

        ' "FLGPP1:" is added right after the eight "Flags Systeme 1:" entries. Those are children
        ' of index 7, so this node takes index 8.
        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Potentiometre pedal:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Regulation pression d'huile:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Capteur de pression:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Temperature huile:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Regime moteur HS:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Vitesse HS:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Regime turbine HS:")
        Form2.TREE_OBD.Nodes(24).Nodes(8).Nodes.Add("Coherence frein:")


        ' "FLGPP2:" takes index 9. Its slots alternate a "CO CC ... masse:" label and a "CC ...:"
        ' label for EVLU, EVM, CLIM and voyant.
        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CO CC EVLU masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CC EVLU:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CO CC EVM masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CC EVM:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CO CC CLIM masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CC CLIM:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CO CC voyant masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(9).Nodes.Add("CC voyant:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP3:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("Defaut pos pedale:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("Defaut potentiometre:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("Defaut couple PWM:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("Alimentation capteurs:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("Defaut temperature eau:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("Defaut couple moteur:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("CO estompage:")
        Form2.TREE_OBD.Nodes(24).Nodes(10).Nodes.Add("CC estompage:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP4:")

        ' FLGPP4 lists the same eight actuators as FLGPP5 in the same order, ending with EVS1.
        ' Slot k in one refers to the same actuator as slot k in the other.
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EASL masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EPDE masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EVS6 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EVS5 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EVS4 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EVS3 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EVS2 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(11).Nodes.Add("CO CC EVS1 masse:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP5:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EASL +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EPDE +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EVS6 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EVS5 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EVS4 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EVS3 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EVS2 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(12).Nodes.Add("CC EVS1 +12V:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP6:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("CO PPCH:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("CC PPCH:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("CMF position instable:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("CMF position interdite:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("CMF position intermediare:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("Fonctionnement UCE EEPROM:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("Fonctionnement UCE RAM:")
        Form2.TREE_OBD.Nodes(24).Nodes(13).Nodes.Add("Fonctionnement UCE WATCHDOG:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP7:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Alimentation EVS CC:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Alimentation EVS CO:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Contact kick:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Contact PNA:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Signal regime moteur parasite:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Signal vitesse parasite:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Signal regime turbine parasite:")
        Form2.TREE_OBD.Nodes(24).Nodes(14).Nodes.Add("Defaut pontage:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPP8:")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add("Defaut bus CAN:")
        ' Six placeholders keep "Defaut PN CMF:" in the eighth slot, with "Defaut bus CAN:" in the
        ' first.
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(15).Nodes.Add("Defaut PN CMF:")


        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM1:")
        ' The FLGPM groups repeat the FLGPP label lists group for group and in the same order.
        ' They line up slot for slot only while both sets are edited together.
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Potentiometre pedal:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Regulation pression d'huile:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Capteur de pression:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Temperature huile:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Regime moteur HS:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Vitesse HS:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Regime turbine HS:")
        Form2.TREE_OBD.Nodes(24).Nodes(16).Nodes.Add("Coherence frein:")


        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CO CC EVLU masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CC EVLU:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CO CC EVM masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CC EVM:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CO CC CLIM masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CC CLIM:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CO CC voyant masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(17).Nodes.Add("CC voyant:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM3:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("Defaut pos pedale:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("Defaut potentiometre:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("Defaut couple PWM:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("Alimentation capteurs:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("Defaut temperature eau:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("Defaut couple moteur:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("CO estompage:")
        Form2.TREE_OBD.Nodes(24).Nodes(18).Nodes.Add("CC estompage:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM4:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EASL masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EPDE masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EVS6 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EVS5 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EVS4 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EVS3 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EVS2 masse:")
        Form2.TREE_OBD.Nodes(24).Nodes(19).Nodes.Add("CO CC EVS1 masse:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM5:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EASL +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EPDE +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EVS6 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EVS5 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EVS4 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EVS3 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EVS2 +12V:")
        Form2.TREE_OBD.Nodes(24).Nodes(20).Nodes.Add("CC EVS1 +12V:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM6:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("CO PPCH:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("CC PPCH:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("CMF position instable:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("CMF position interdite:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("CMF position intermediare:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("Fonctionnement UCE EEPROM:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("Fonctionnement UCE RAM:")
        Form2.TREE_OBD.Nodes(24).Nodes(21).Nodes.Add("Fonctionnement UCE WATCHDOG:")

        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM7:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Alimentation EVS CC:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Alimentation EVS CO:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Contact kick:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Contact PNA:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Signal regime moteur parasite:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Signal vitesse parasite:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Signal regime turbine parasite:")
        Form2.TREE_OBD.Nodes(24).Nodes(22).Nodes.Add("Defaut pontage:")

        ' "FLGPM8:" sits at 15 + 8 = 23 and is the last child of node 24. Its slot layout is the
        ' same as "FLGPP8:" at 15.
        Form2.TREE_OBD.Nodes(24).Nodes.Add("FLGPM8:")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add("Defaut bus CAN:")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(24).Nodes(23).Nodes.Add("Defaut PN CMF:")

        ' Node 25 ends with 22 children and is in neither padding table. Each of its flag groups
        ' has eight entries: "Flags Contact:" at 2, "Flags Systeme 1:" at 7, "Entrees logique:" at
        ' 9 and the four "Defaut RAM 3" groups at 18 to 21.
        Form2.TREE_OBD.Nodes.Add("Trame 21C3:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(25).Nodes(0).Nodes.Add("APV3 Current State:")
        Form2.TREE_OBD.Nodes(25).Nodes(0).Nodes.Add("APV3 Future State:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Position selecteur:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Flags Contact:")
        ' Nodes(25).Nodes(2) is "Flags Contact:", after "Gearbox State:" and "Position
        ' selecteur:".
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("Selection neige:")
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("Selection sport:")
        ' This "Flags Contact:" list recurs unchanged under 21C4 at index 9, so slot k carries the
        ' same label in both frames.
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("1ere:")
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("S1:")
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("S2:")
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("S3:")
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("S4:")
        Form2.TREE_OBD.Nodes(25).Nodes(2).Nodes.Add("P-N:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Pression d'huile:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Tension capteur de pression:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Temperature d'huile:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Tension temperature d'huile:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Flags Systeme 1:")
        ' Nodes(25).Nodes(7) is "Flags Systeme 1:". The four pressure and temperature fields take
        ' 3 to 6.
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(25).Nodes(7).Nodes.Add("Sport:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Position pedal:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Entrees logique:")
        ' Nodes(9) is "Entrees logique:", after "Position pedal:" at 8. Its first two of eight
        ' slots are placeholders.
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add(":")
        ' "ASR:" and "PNA:" sit at slots 2 and 3 here, while in "Flags Systeme 1:" the same labels
        ' sit at 3 and 4. The slot, not the label, identifies each entry.
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add("Kick:")
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add("Frein 2-F:")
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add("Frein 1-0:")
        Form2.TREE_OBD.Nodes(25).Nodes(9).Nodes.Add("Tension VREF OK:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Position pedale brute:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Periode PWM position pedale:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Temps bas PWM position pedale:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Periode PWM couple moteur:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Temps bas PWM couple moteur:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Couple moteur injection:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Couple moteur:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Temperature d'eau:")
        Form2.TREE_OBD.Nodes(25).Nodes.Add("Defaut RAM 3a:")
        ' "Defaut RAM 3a:" to "3d:" sit at 18 to 21. Nine plain fields from "Position pedale
        ' brute:" take 10 to 17. The four groups reuse the label lists of FLGPP1, FLGPP3, FLGPP6
        ' and FLGPP7, in that order.
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Potentiometre pedal:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Regulation pression d'huile:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Capteur de pression:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Temperature huile:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Regime moteur HS:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Vitesse HS:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Regime turbine HS:")
        Form2.TREE_OBD.Nodes(25).Nodes(18).Nodes.Add("Coherence frein:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Defaut RAM 3b:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("Defaut pos pedale:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("Defaut potentiometre:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("Defaut couple PWM:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("Alimentation capteurs:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("Defaut temperature eau:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("Defaut couple moteur:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("CO estompage:")
        Form2.TREE_OBD.Nodes(25).Nodes(19).Nodes.Add("CC estompage:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Defaut RAM 3c:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("CO PPCH:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("CC PPCH:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("CMF position instable:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("CMF position interdite:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("CMF position intermediare:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("Fonctionnement UCE EEPROM:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("Fonctionnement UCE RAM:")
        Form2.TREE_OBD.Nodes(25).Nodes(20).Nodes.Add("Fonctionnement UCE WATCHDOG:")

        Form2.TREE_OBD.Nodes(25).Nodes.Add("Defaut RAM 3d:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Alimentation EVS CC:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Alimentation EVS CO:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Contact kick:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Contact PNA:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Signal regime moteur parasite:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Signal vitesse parasite:")
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Signal regime turbine parasite:")
        ' "Defaut RAM 3d:" at 21 is the last child of node 25.
        Form2.TREE_OBD.Nodes(25).Nodes(21).Nodes.Add("Defaut pontage:")

        ' Node 26 ends with 18 children and is in neither padding table. They are the state node,
        ' three flag groups at 1 to 3, three plain fields, "Affichage:" at 7 and "Position
        ' selecteur:" at 8. Then come "Flags Contact:" at 9, "Flags Systeme 1:" at 10 and seven
        ' "Defaut RAM 4" groups at 11 to 17.
        Form2.TREE_OBD.Nodes.Add("Trame 21C4:")
        Form2.TREE_OBD.Nodes(26).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(26).Nodes(0).Nodes.Add("APV4 Current State:")
        Form2.TREE_OBD.Nodes(26).Nodes(0).Nodes.Add("APV4 Future State:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Flags Sortie 1:")
        ' In "Trame 21C4:", "Flags Sortie 1:" is child 1, "EV:" child 2 and "Flags Sortie 2:"
        ' child 3. All three come before any plain field.
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("Estompage:")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("Climatisation:")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("OBD:")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("Alimentation EVS:")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("Huile veille:")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("Temperature huile trop chaud:")
        Form2.TREE_OBD.Nodes(26).Nodes(1).Nodes.Add("Voyant:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("EV:")
        ' The eight "EV:" slots use the same names, in the same order, as "FLGPP4:" and "FLGPP5:"
        ' under 21C2. Slot 0 is "EASL:" and slot 7 is "EVS1:".
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EASL:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EPDE:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EVS6:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EVS5:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EVS4:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EVS3:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EVS2:")
        Form2.TREE_OBD.Nodes(26).Nodes(2).Nodes.Add("EVS1:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Flags Sortie 2:")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add("Defaut CO EVS:")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add("Pontage impossible:")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add("Inhibit diag:")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add("Init estompage:")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(3).Nodes.Add(":")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Pression de consigne:")
        Form2.TREE_OBD.Nodes(26).Nodes.Add("TON EVM:")
        Form2.TREE_OBD.Nodes(26).Nodes.Add("TON EVLU:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Affichage:")
        ' Nodes(7) is "Affichage:", after "Pression de consigne:" and the two TON fields at 4 to
        ' 6. Its eight slots repeat labels: "Etat BVA:" twice, "Postion programme:" twice and
        ' "Position levier:" four times. Only the index identifies a slot.
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Etat BVA:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Etat BVA:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Postion programme:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Postion programme:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Position levier:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Position levier:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Position levier:")
        Form2.TREE_OBD.Nodes(26).Nodes(7).Nodes.Add("Position levier:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Position selecteur:")
        Form2.TREE_OBD.Nodes(26).Nodes.Add("Flags Contact:")
        ' Nodes(9) is "Flags Contact:", after the childless "Position selecteur:" at 8. "Flags
        ' Systeme 1:" follows at 10.
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("Selection neige:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("Selection sport:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("1ere:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("S1:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("S2:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("S3:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("S4:")
        Form2.TREE_OBD.Nodes(26).Nodes(9).Nodes.Add("P-N:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Flags Systeme 1:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("Kick down:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("CMF:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("Under drive:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("ASR:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("PNA:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("Temporasation:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("Neige:")
        Form2.TREE_OBD.Nodes(26).Nodes(10).Nodes.Add("Sport:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4a:")
        ' "Defaut RAM 4a:" to "4g:" occupy 11 to 17. They reuse the label lists of FLGPP2, FLGPP3,
        ' FLGPP6, FLGPP4, FLGPP5, FLGPP7 and FLGPP8, in that order, so the order is not the same
        ' as the FLGPP numbering.
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CO CC EVLU masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CC EVLU:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CO CC EVM masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CC EVM:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CO CC CLIM masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CC CLIM:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CO CC voyant masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(11).Nodes.Add("CC voyant:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4b:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("Defaut pos pedale:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("Defaut potentiometre:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("Defaut couple PWM:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("Alimentation capteurs:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("Defaut temperature eau:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("Defaut couple moteur:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("CO estompage:")
        Form2.TREE_OBD.Nodes(26).Nodes(12).Nodes.Add("CC estompage:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4c:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("CO PPCH:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("CC PPCH:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("CMF position instable:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("CMF position interdite:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("CMF position intermediare:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("Fonctionnement UCE EEPROM:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("Fonctionnement UCE RAM:")
        Form2.TREE_OBD.Nodes(26).Nodes(13).Nodes.Add("Fonctionnement UCE WATCHDOG:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4d:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EASL masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EPDE masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EVS6 masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EVS5 masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EVS4 masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EVS3 masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EVS2 masse:")
        Form2.TREE_OBD.Nodes(26).Nodes(14).Nodes.Add("CO CC EVS1 masse:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4e:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EASL +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EPDE +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EVS6 +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EVS5 +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EVS4 +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EVS3 +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EVS2 +12V:")
        Form2.TREE_OBD.Nodes(26).Nodes(15).Nodes.Add("CC EVS1 +12V:")

        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4f:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Alimentation EVS CC:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Alimentation EVS CO:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Contact kick:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Contact PNA:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Signal regime moteur parasite:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Signal vitesse parasite:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Signal regime turbine parasite:")
        Form2.TREE_OBD.Nodes(26).Nodes(16).Nodes.Add("Defaut pontage:")

        ' "Defaut RAM 4g:" at 17 is the last child of node 26. Like "FLGPP8:", it has one label in
        ' slot 0 and one in slot 7, with six placeholders between.
        Form2.TREE_OBD.Nodes(26).Nodes.Add("Defaut RAM 4g:")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add("Defaut bus CAN:")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add(":")
        Form2.TREE_OBD.Nodes(26).Nodes(17).Nodes.Add("Defaut PN CMF:")

        ' Node 27 has seven children: the state node at 0 and the six "Compteur:" leaves at 1 to
        ' 6. Nothing pads it.
        Form2.TREE_OBD.Nodes.Add("Trame 21C5:")
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(27).Nodes(0).Nodes.Add("APV5 Current State:")
        Form2.TREE_OBD.Nodes(27).Nodes(0).Nodes.Add("APV5 Future State:")

        ' Six "Compteur:" nodes share one label at indices 1 to 6. They can be told apart by
        ' position only.
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Compteur:")
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Compteur:")
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Compteur:")
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Compteur:")
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Compteur:")
        Form2.TREE_OBD.Nodes(27).Nodes.Add("Compteur:")

        ' Node 28 has five children and is in neither padding table.
        Form2.TREE_OBD.Nodes.Add("Trame 21C6:")
        Form2.TREE_OBD.Nodes(28).Nodes.Add("Gearbox State:")
        Form2.TREE_OBD.Nodes(28).Nodes(0).Nodes.Add("APV6 Current State:")
        Form2.TREE_OBD.Nodes(28).Nodes(0).Nodes.Add("APV6 Future State:")

        ' After "Gearbox State:" at 0, four plain fields take 1 to 4.
        Form2.TREE_OBD.Nodes(28).Nodes.Add("Position pedal normee:")
        Form2.TREE_OBD.Nodes(28).Nodes.Add("Regime moteur mesure:")
        Form2.TREE_OBD.Nodes(28).Nodes.Add("Regime moteur courant:")
        Form2.TREE_OBD.Nodes(28).Nodes.Add("Compteur defaut regime:")

        ' Of the four date frames, this one and "Trame 2190:" keep exactly three leaf children.
        ' "Trame 21B0:" and "Trame 21C0:" are changed by the padding that follows.
        Form2.TREE_OBD.Nodes.Add("Trame 21CA:")
        Form2.TREE_OBD.Nodes(29).Nodes.Add("YEAR:")
        Form2.TREE_OBD.Nodes(29).Nodes.Add("MONTH:")
        Form2.TREE_OBD.Nodes(29).Nodes.Add("DAY:")

        Form2.TREE_OBD.Nodes.Add("Trame 21CB:")
        ' "Trame 21CB:" is the last top-level node, index 30, with a single child.
        Form2.TREE_OBD.Nodes(30).Nodes.Add("OIL COUNTER:")
        ' The fills write more children than the ones added above: under 21A2, 21A5, 21A8, 21A9
        ' and 21B0 (node, count), and the bits of their flag bytes (node, child, count). Each gets
        ' its label from the fill.
        For Each need As Integer() In {New Integer() {6, 23}, New Integer() {9, 25}, New Integer() {12, 25}, New Integer() {13, 23}, New Integer() {20, 8}}
            ' Each entry is {top-level index, target child count}. The loop appends "-:" until the
            ' frame has that many children and adds nothing when it already has at least that
            ' many, so re-running the loop on the same tree changes nothing. For example, node 9
            ' has 22 children, so three are added at 22 to 24. Node 20 has 3, so five are added at
            ' 3 to 7.
            While Form2.TREE_OBD.Nodes(need(0)).Nodes.Count < need(1)
                ' Nodes.Add appends at the end, so the filler always follows every named child. It
                ' never changes the index of a node addressed earlier in this method.
                Form2.TREE_OBD.Nodes(need(0)).Nodes.Add("-:")
            End While
        Next
        ' Each entry is {top-level index, child index, target count}. Nine entries fill a child to
        ' eight entries: node 6's "Regime turbine:" and "Correction 1-2:", node 8's "Ton EVLU
        ' poids forts:" and "Position selecteur de vitesse:", node 9's "1.6 bars:", node 13's
        ' "Variable de sortie:" and "Flags suppression break:", node 14's "Position selecteur:"
        ' and node 15's "Vitesse:". Child 0 of nodes 16, 17, 20 and 22 gets two each. Every named
        ' child exists before either loop runs.
        For Each need As Integer() In {New Integer() {6, 13, 8}, New Integer() {6, 17, 8}, New Integer() {8, 10, 8}, New Integer() {8, 14, 8},
                                       New Integer() {9, 7, 8}, New Integer() {13, 15, 8}, New Integer() {13, 21, 8}, New Integer() {14, 11, 8},
                                       New Integer() {15, 11, 8}, New Integer() {16, 0, 2}, New Integer() {17, 0, 2}, New Integer() {20, 0, 2}, New Integer() {22, 0, 2}}
            ' Each pass re-reads the count, so a child that starts empty gets the full number. For
            ' example, "1.6 bars:" goes from 0 to 8, and the "Gearbox State:" of "Trame 21AC:"
            ' from 0 to 2. A child that already holds more than the target keeps all its entries;
            ' nothing is removed.
            While Form2.TREE_OBD.Nodes(need(0)).Nodes(need(1)).Nodes.Count < need(2)
                Form2.TREE_OBD.Nodes(need(0)).Nodes(need(1)).Nodes.Add("-:")
            End While
        Next

        ' Rows here have three cells, one fewer than in Grid_OBD_ID. The first cell is the command
        ' code written as two hex digits, kept as text and not parsed here.
        With Form2.Grid_OBD_Op
            ' Read as a decimal number, "3F" would fail to parse, so this column has to be treated
            ' as hexadecimal text wherever it is read.
            .Rows.Add("45", "Effacement EEPROM", "-")
            ' The third cell starts as "-", the same starting text as the last two cells of the
            ' identification rows.
            .Rows.Add("3F", "Fin de program", "-")

        End With

    End Sub


End Module
