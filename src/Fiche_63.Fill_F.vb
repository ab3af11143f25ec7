' Reads three diagnostic frames as hex text, cuts fixed character positions out of each and writes
' the results into the TREE_OBD tree and the Grid_OBD_ID grid on Form2. The frames are handled one
' after another in a single routine, and each one is decoded only when it passes its own length
' check. Top-level tree nodes 3, 4 and 5 receive frames 2180, 2190 and 21A1. Every child node and
' grid row is reached by a fixed index, so all of them must already exist before this routine
' runs.
Partial Module Fiche_63
  ''' <summary>
  ''' Each field starts three characters after the previous one, so a two-character Mid lands on a
  ''' single hex pair. The start positions, tree child indices and grid row indices must stay in
  ''' step whenever a field is added or moved.
  ''' </summary>
  Public Sub Fill_Fiche_63_F()
        TRAME_ID = read_trame_id_6E2180()
        ' A frame of 80 characters or fewer is skipped, and nodes 3 and 19 keep their old text.
        ' The last slice reads characters 87 and 88. A frame with 81 to 87 characters therefore
        ' passes this check, and Mid returns a shorter or empty string for the last fields instead
        ' of raising an error.
        If Len(TRAME_ID) > 80 Then
            Form2.TREE_OBD.Nodes(3).Text = "Trame 2180: " & TRAME_ID
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "ECU no:" & Mid(TRAME_ID, 36, 14)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Code diagnostic:" & Mid(TRAME_ID, 48, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Supplier no:" & Mid(TRAME_ID, 51, 8)
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Renault no:" & Mid(TRAME_ID, 57, 14)
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Version program:" & Mid(TRAME_ID, 72, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Indice Version:" & Mid(TRAME_ID, 75, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "No Structure Calibration:" & Mid(TRAME_ID, 78, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(7).Text = "No Version Calibration:" & Mid(TRAME_ID, 81, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(8).Text = "Indice Version Calibration:" & Mid(TRAME_ID, 84, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(9).Text = "No BVA:" & Mid(TRAME_ID, 87, 2)


            ' Column 2 of grid rows 0 to 9 repeats the slices written to tree children 0 to 9
            ' above. Any change to an offset has to be made in both places.
            Form2.Grid_OBD_ID.Rows(0).Cells(2).Value = Mid(TRAME_ID, 36, 14)
            Form2.Grid_OBD_ID.Rows(1).Cells(2).Value = Mid(TRAME_ID, 48, 2)
            Form2.Grid_OBD_ID.Rows(2).Cells(2).Value = Mid(TRAME_ID, 51, 8)
            Form2.Grid_OBD_ID.Rows(3).Cells(2).Value = Mid(TRAME_ID, 57, 14)
            Form2.Grid_OBD_ID.Rows(4).Cells(2).Value = Mid(TRAME_ID, 72, 2)
            Form2.Grid_OBD_ID.Rows(5).Cells(2).Value = Mid(TRAME_ID, 75, 2)
            Form2.Grid_OBD_ID.Rows(6).Cells(2).Value = Mid(TRAME_ID, 78, 2)
            Form2.Grid_OBD_ID.Rows(7).Cells(2).Value = Mid(TRAME_ID, 81, 2)
            Form2.Grid_OBD_ID.Rows(8).Cells(2).Value = Mid(TRAME_ID, 84, 2)
            Form2.Grid_OBD_ID.Rows(9).Cells(2).Value = Mid(TRAME_ID, 87, 2)
        End If

        TRAME_2190 = read_trame_6E2190()
        ' Only the header shows frame data. The YEAR, MONTH and DAY children get their labels, but
        ' no slice of TRAME_2190 is added to them.
        If Len(TRAME_2190) > 10 Then
            Form2.TREE_OBD.Nodes(4).Text = "Trame 2190:" & TRAME_2190
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "YEAR:"
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "MONTH:"
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "DAY:"
        End If

        TRAME_21A1 = read_trame_6E21A1()
        ' A length of 103 or more covers the last slice, which reads characters 102 and 103. A
        ' shorter frame leaves node 5 unchanged.
        If Len(TRAME_21A1) > 102 Then
            Form2.TREE_OBD.Nodes(5).Text = "Trame 21A1:" & TRAME_21A1
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Gearbox State:" & Mid(TRAME_21A1, 36, 2)
            ' "&h" is placed before the pair so that CDec reads it as hex. For example, "05"
            ' becomes 5, and the "#00" format shows it as "05".
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Text = "ET1 Current State:" & Format(CDec("&h" & Mid(TRAME_21A1, 36, 2)), "#00")
            ' This reads only character 37, the second digit of the pair decoded on the line
            ' above.
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Text = "ET1 Future State:" & Format(CDec("&h" & Mid(TRAME_21A1, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Gearbox lever:" & Format(CDec("&h" & Mid(TRAME_21A1, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "Vehicule Speed measured:" & Format(CDec("&h" & Mid(TRAME_21A1, 42, 2)), "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(3).Text = "Vehicule Speed current:" & Format(CDec("&h" & Mid(TRAME_21A1, 45, 2)), "#000")
            ' The raw byte has an offset of 50. For example, the pair "5A" is 90, which gives 40
            ' and displays as "040".
            Form2.TREE_OBD.Nodes(5).Nodes(4).Text = "Oil Temperature:" & Format(CDec("&h" & Mid(TRAME_21A1, 48, 2)) - 50, "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(5).Text = "Torque Turbine calculated:" & Format(CDec("&h" & Mid(TRAME_21A1, 51, 2)) * 2, "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(6).Text = "Position Pedal Norm:" & Format(CDec("&h" & Mid(TRAME_21A1, 54, 2)), "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(7).Text = "Position Pedal Actual:" & Format(CDec("&h" & Mid(TRAME_21A1, 57, 2)), "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(8).Text = "Position Pedal Fictif:" & Format(CDec("&h" & Mid(TRAME_21A1, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(9).Text = "Flags Sortie:" & Mid(TRAME_21A1, 63, 2)

            ' The same flag pair is passed to binval eight times with index 1 to 8, one call for
            ' each child node in order. The sub-nodes for Systeme 1, 2 and 3 below follow the same
            ' pattern.
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(0).Text = "Estompage actif:" & binval(Mid(TRAME_21A1, 63, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(1).Text = "Climatisation:" & binval(Mid(TRAME_21A1, 63, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(2).Text = "OBD:" & binval(Mid(TRAME_21A1, 63, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(3).Text = "Demande de retro:" & binval(Mid(TRAME_21A1, 63, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(4).Text = "Alimentation EVS:" & binval(Mid(TRAME_21A1, 63, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(5).Text = "Huile veille:" & binval(Mid(TRAME_21A1, 63, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(6).Text = "Temperature huile extreme:" & binval(Mid(TRAME_21A1, 63, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Nodes(7).Text = "Voyant:" & binval(Mid(TRAME_21A1, 63, 2), 8)

            ' The byte is scaled by 32. For example, "1F" is 31 and shows 992, and "FF" gives
            ' 8160, which grows past the three digits that the format pads to.
            Form2.TREE_OBD.Nodes(5).Nodes(10).Text = "RPM engine:" & Format(CDec("&h" & Mid(TRAME_21A1, 66, 2)) * 32, "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(11).Text = "RPM turbine:" & Format(CDec("&h" & Mid(TRAME_21A1, 69, 2)) * 32, "#000")

            Form2.TREE_OBD.Nodes(5).Nodes(12).Text = "Flags Systeme 1:" & Mid(TRAME_21A1, 72, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(0).Text = "Kick down:" & binval(Mid(TRAME_21A1, 72, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(1).Text = "CMF:" & binval(Mid(TRAME_21A1, 72, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(2).Text = "Under drive:" & binval(Mid(TRAME_21A1, 72, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(3).Text = "ASR:" & binval(Mid(TRAME_21A1, 72, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(4).Text = "PNA:" & binval(Mid(TRAME_21A1, 72, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(5).Text = "Temporasation:" & binval(Mid(TRAME_21A1, 72, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(6).Text = "Neige:" & binval(Mid(TRAME_21A1, 72, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Nodes(7).Text = "Sport:" & binval(Mid(TRAME_21A1, 72, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(13).Text = "Flags Systeme 2:" & Mid(TRAME_21A1, 75, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(0).Text = "-:" & binval(Mid(TRAME_21A1, 75, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(1).Text = "Regime max:" & binval(Mid(TRAME_21A1, 75, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(2).Text = "Anticalage:" & binval(Mid(TRAME_21A1, 75, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(3).Text = "Emballement regime turbine:" & binval(Mid(TRAME_21A1, 75, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(4).Text = "Tempo securite pontage:" & binval(Mid(TRAME_21A1, 75, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(5).Text = "TON final:" & binval(Mid(TRAME_21A1, 75, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(6).Text = "Tempo initiale termine:" & binval(Mid(TRAME_21A1, 75, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Nodes(7).Text = "Glissement convertiseur:" & binval(Mid(TRAME_21A1, 75, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(14).Text = "Flags Systeme 3:" & Mid(TRAME_21A1, 78, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(0).Text = ":" & binval(Mid(TRAME_21A1, 78, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(1).Text = "Contact de frein:" & binval(Mid(TRAME_21A1, 78, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(2).Text = "Route glissante:" & binval(Mid(TRAME_21A1, 78, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(3).Text = "Pos pied levee:" & binval(Mid(TRAME_21A1, 78, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(4).Text = "Anticoup:" & binval(Mid(TRAME_21A1, 78, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(5).Text = "Blocage de roue:" & binval(Mid(TRAME_21A1, 78, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(6).Text = ":" & binval(Mid(TRAME_21A1, 78, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Nodes(7).Text = ":" & binval(Mid(TRAME_21A1, 78, 2), 8)
            ' Each call of this routine appends two more children labeled ":" to node 5, so the
            ' child count grows every time it runs. The writes below use fixed indices 17 to 22,
            ' not the nodes just added.
            Form2.TREE_OBD.Nodes(5).Nodes.Add(":")
            Form2.TREE_OBD.Nodes(5).Nodes.Add(":")

            ' Multiplying by 0.1 gives one decimal place. For example, "7B" is 123, which shows as
            ' "12.3".
            Form2.TREE_OBD.Nodes(5).Nodes(17).Text = "Pressure consigne:" & Format((CDec("&h" & Mid(TRAME_21A1, 87, 2)) * 0.1), "#00.0")
            ' Here the step is 0.05. For example, "50" is 80, which displays as "04.00" because
            ' the format pads to two integer digits.
            Form2.TREE_OBD.Nodes(5).Nodes(18).Text = "Pressure huile:" & Format((CDec("&h" & Mid(TRAME_21A1, 90, 2)) * 0.05), "#00.00")
            ' The four Temporisation bytes are each multiplied by 5 and padded to four digits. For
            ' example, "0C" is 12, which gives "0060".
            Form2.TREE_OBD.Nodes(5).Nodes(19).Text = "Temporisation 1:" & Format(CDec("&h" & Mid(TRAME_21A1, 93, 2)) * 5, "#0000")
            Form2.TREE_OBD.Nodes(5).Nodes(20).Text = "Temporisation 2:" & Format(CDec("&h" & Mid(TRAME_21A1, 96, 2)) * 5, "#0000")
            Form2.TREE_OBD.Nodes(5).Nodes(21).Text = "Temporisation 3:" & Format(CDec("&h" & Mid(TRAME_21A1, 99, 2)) * 5, "#0000")
            Form2.TREE_OBD.Nodes(5).Nodes(22).Text = "Temporisation 4:" & Format(CDec("&h" & Mid(TRAME_21A1, 102, 2)) * 5, "#0000")

            ' These four assignments keep HexToBin forms of the pairs at 63 (the flag byte), 66
            ' and 69 (the two RPM bytes) and 72 (Systeme 1 flags). This routine assigns them but
            ' never reads them back.
            flgpp1 = HexToBin(Mid(TRAME_21A1, 63, 2))
            etain1 = HexToBin(Mid(TRAME_21A1, 66, 2))
            etain2 = HexToBin(Mid(TRAME_21A1, 69, 2))
            etain3 = HexToBin(Mid(TRAME_21A1, 72, 2))


        End If
    End Sub
End Module
