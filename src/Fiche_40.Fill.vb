Partial Module Fiche_40

    ''' <summary>
    ''' Reads frames 3151, 3152, 3153 and 3154 in turn and checks each one on its own. A frame that
    ''' fails its check leaves its tree nodes, grid cells, ecu_key fields and stored bit strings
    ''' exactly as the last call left them. The L light fields are then set from the stored bit
    ''' strings according to the variant chosen in ComboBox_Page.
    ''' </summary>
    Public Sub Fill_Fiche_40_F()
        ' j is the only loop counter in the method. Each For loop below sets it from 0 to 7 again,
        ' so no value carries from one block of grid rows to the next.
        Dim j As Integer

        ' The four frames are read and decoded in a fixed order, 3151 to 3154, and the L fields
        ' are set last. A CDec call that throws on text that is not hex ends the whole method at
        ' that point, so the later frames and the lights are not updated in that call.
        TRAME_3151 = read_trame_3251()
        ' Frames are hex text in which each byte takes two digits plus one separator, so bytes sit
        ' at 1-based positions 15, 18, 21 and so on, stepping by 3. Position 15 holds the frame id
        ' and data starts at 18. For example, data byte k, counting from 0, starts at 18 + 3k.
        If Len(TRAME_3151) > 45 And Mid(TRAME_3151, 15, 2) = "51" Then
            ' The parent node shows the whole raw frame, so each decoded child below can be
            ' checked against the digits it came from.
            Form2.TREE_OBD.Nodes(3).Text = "Trame 3151:" + TRAME_3151
            ' Software, day, year and month are shown as the raw two hex digits, with no
            ' conversion to decimal.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Software:   " + Mid(TRAME_3151, 18, 2)
            ' Day is data byte 1, at 18 + 3×1 = 21. Year and Month follow as data bytes 2 and 3,
            ' at positions 24 and 27.
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Day:   " + Mid(TRAME_3151, 21, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Year:   " + Mid(TRAME_3151, 24, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Month:   " + Mid(TRAME_3151, 27, 2)

            ' Each byte is parsed as hex through the "&h" prefix, for example "1F" gives 31. CDec
            ' throws on text that is not hex. The length check above guarantees that positions 30
            ' to 43 exist.
            renaultno1 = CDec("&h" + Mid(TRAME_3151, 30, 2))
            ' Positions 30, 33, 36, 39 and 42 are data bytes 4 to 8. Each is parsed into its own
            ' field before the fields are combined on the next lines.
            renaultno2 = CDec("&h" + Mid(TRAME_3151, 33, 2))
            renaultno3 = CDec("&h" + Mid(TRAME_3151, 36, 2))
            renaultno4 = CDec("&h" + Mid(TRAME_3151, 39, 2))
            renaultno5 = CDec("&h" + Mid(TRAME_3151, 42, 2))
            renaultno = renaultno1 + renaultno2 + renaultno3 + renaultno4 + renaultno5

            ' Grid row 4 below receives the same combined value, but without this label.
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Renault No:   " + renaultno
            ' From here on the fields go only through Mid. Mid returns a shorter or empty string
            ' rather than throwing when the frame ends before the requested position.
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Program:   " + Mid(TRAME_3151, 45, 2)
            ' Program, Version and Calibration are data bytes 9, 10 and 11. The length check only
            ' guarantees 46 characters, so a frame of 46 or 47 characters gives a complete Program
            ' byte but an empty Version and Calibration. Version needs 49 characters and
            ' Calibration needs 52.
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Version:   " + Mid(TRAME_3151, 48, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(7).Text = "Calibration:   " + Mid(TRAME_3151, 51, 2)

            ' Grid_OBD_ID rows 0 to 7 repeat tree children 0 to 7 in the same order, with the
            ' value in cell 2 and no label. A change to a position in the tree block must be
            ' copied here too.
            Form2.Grid_OBD_ID.Rows(0).Cells(2).Value = Mid(TRAME_3151, 18, 2)
            Form2.Grid_OBD_ID.Rows(1).Cells(2).Value = Mid(TRAME_3151, 21, 2)
            Form2.Grid_OBD_ID.Rows(2).Cells(2).Value = Mid(TRAME_3151, 24, 2)
            Form2.Grid_OBD_ID.Rows(3).Cells(2).Value = Mid(TRAME_3151, 27, 2)
            ' Row 4 takes the combined value itself rather than the labelled node text.
            Form2.Grid_OBD_ID.Rows(4).Cells(2).Value = renaultno
            Form2.Grid_OBD_ID.Rows(5).Cells(2).Value = Mid(TRAME_3151, 45, 2)
            Form2.Grid_OBD_ID.Rows(6).Cells(2).Value = Mid(TRAME_3151, 48, 2)
            Form2.Grid_OBD_ID.Rows(7).Cells(2).Value = Mid(TRAME_3151, 51, 2)
        End If

        ' Frame 3152 follows the same pattern as 3151: the whole block is decoded only when both
        ' the length test and the id test pass.
        TRAME_3152 = read_trame_3252()
        ' Id "52". The flag bytes come in Flgpp/Flgpm pairs at consecutive positions: 18/21,
        ' 24/27, 30/33, 36/39, 42/45 and 48/51.
        If Len(TRAME_3152) > 48 And Mid(TRAME_3152, 15, 2) = "52" Then
            ' Node 4 has twelve children, one for each flag byte in frame order. Child k reads
            ' data byte k at 18 + 3k, so child 7 (Flgpm4) reads 18 + 21 = 39.
            Form2.TREE_OBD.Nodes(4).Text = "Trame 3152:" + TRAME_3152
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "Flgpp1:" + Mid(TRAME_3152, 18, 2)
            ' Child node k shows binval bit k+1, so nodes 0 to 7 map to bits 1 to 8. The same
            ' byte, the one shown in the parent node text, feeds all eight.
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(0).Text = "Pump heating fuel:  " + (binval(Mid(TRAME_3152, 18, 2), 1))
            ' The labels for Flgpm1 at position 21 repeat this list, so the pp and pm bytes of
            ' each pair are shown under matching bit labels.
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(1).Text = "Heater motor:  " + (binval(Mid(TRAME_3152, 18, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(2).Text = "Detector circuit flame:  " + (binval(Mid(TRAME_3152, 18, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(3).Text = "Detector circuit heating fuel:  " + (binval(Mid(TRAME_3152, 18, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(4).Text = "Relay heating fan:  " + (binval(Mid(TRAME_3152, 18, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(5).Text = "Pump circuit heating fuel:  " + (binval(Mid(TRAME_3152, 18, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 18, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 18, 2), 8))

            ' Flgpm1 is data byte 1 and forms pair 1 with Flgpp1. The 40-2 light logic at the end
            ' tests both members of a pair together.
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "Flgpm1:" + Mid(TRAME_3152, 21, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(0).Text = "Pump heating fuel:  " + (binval(Mid(TRAME_3152, 21, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(1).Text = "Heater motor:  " + (binval(Mid(TRAME_3152, 21, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(2).Text = "Detector circuit flame:  " + (binval(Mid(TRAME_3152, 21, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(3).Text = "Detector circuit heating fuel:  " + (binval(Mid(TRAME_3152, 21, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(4).Text = "Relay heating fan:  " + (binval(Mid(TRAME_3152, 21, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(5).Text = "Pump circuit heating fuel:  " + (binval(Mid(TRAME_3152, 21, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 21, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 21, 2), 8))

            ' Pair 2 is data bytes 2 and 3, at positions 24 and 27.
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "Flgpp2:" + Mid(TRAME_3152, 24, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 24, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3152, 24, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(2).Text = "-:  " + (binval(Mid(TRAME_3152, 24, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(3).Text = "Overheating convertor:  " + (binval(Mid(TRAME_3152, 24, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(4).Text = "Overheating motor:  " + (binval(Mid(TRAME_3152, 24, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(5).Text = "Throttle resistance:  " + (binval(Mid(TRAME_3152, 24, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 24, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 24, 2), 8))

            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "Flgpm2:" + Mid(TRAME_3152, 27, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 27, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3152, 27, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(2).Text = "-:  " + (binval(Mid(TRAME_3152, 27, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(3).Text = "Overheating convertor:  " + (binval(Mid(TRAME_3152, 27, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(4).Text = "Overheating motor:  " + (binval(Mid(TRAME_3152, 27, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(5).Text = "-:  " + (binval(Mid(TRAME_3152, 27, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 27, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 27, 2), 8))

            ' Pair 3 is data bytes 4 and 5, at positions 30 and 33.
            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "Flgpp3:" + Mid(TRAME_3152, 30, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 30, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3152, 30, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(2).Text = "-:  " + (binval(Mid(TRAME_3152, 30, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(3).Text = "Communication control unit:  " + (binval(Mid(TRAME_3152, 30, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(4).Text = "RPM sensor:  " + (binval(Mid(TRAME_3152, 30, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(5).Text = "Temperature sensor motor:  " + (binval(Mid(TRAME_3152, 30, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 30, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 30, 2), 8))

            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "Flgpm3:" + Mid(TRAME_3152, 33, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 33, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3152, 33, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(2).Text = "-:  " + (binval(Mid(TRAME_3152, 33, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(3).Text = "Communication control unit:  " + (binval(Mid(TRAME_3152, 33, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(4).Text = "RPM sensor:  " + (binval(Mid(TRAME_3152, 33, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(5).Text = "Temperature sensor motor:  " + (binval(Mid(TRAME_3152, 33, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 33, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 33, 2), 8))

            ' Pair 4 is data bytes 6 and 7, at positions 36 and 39.
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "Flgpp4:" + Mid(TRAME_3152, 36, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(0).Text = "Incoming voltage to high:  " + (binval(Mid(TRAME_3152, 36, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(1).Text = "Voltage 12V battery to high:  " + (binval(Mid(TRAME_3152, 36, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(2).Text = "Static convertor:  " + (binval(Mid(TRAME_3152, 36, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(3).Text = "-:  " + (binval(Mid(TRAME_3152, 36, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(4).Text = "Battery cooling pump x57/fan f40:  " + (binval(Mid(TRAME_3152, 36, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(5).Text = "Temperature element battery:  " + (binval(Mid(TRAME_3152, 36, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 36, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 36, 2), 8))

            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "Flgpm4:" + Mid(TRAME_3152, 39, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(0).Text = "Incoming voltage to high:  " + (binval(Mid(TRAME_3152, 39, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(1).Text = "Voltage 12V battery to high:  " + (binval(Mid(TRAME_3152, 39, 2), 2))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(2).Text = "Static convertor:  " + (binval(Mid(TRAME_3152, 39, 2), 3))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(3).Text = "-:  " + (binval(Mid(TRAME_3152, 39, 2), 4))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(4).Text = "Battery cooling pump x57/fan f40:  " + (binval(Mid(TRAME_3152, 39, 2), 5))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(5).Text = "Temperature element battery:  " + (binval(Mid(TRAME_3152, 39, 2), 6))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 39, 2), 7))
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 39, 2), 8))

            ' Pair 5 is data bytes 8 and 9, at positions 42 and 45. Both lie inside the 49
            ' characters that the length test guarantees.
            Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "Flgpp5:" + Mid(TRAME_3152, 42, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 42, 2), 1))
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3152, 42, 2), 2))

            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(2).Text = "-:  " + (binval(Mid(TRAME_3152, 42, 2), 3))

            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(3).Text = "-:  " + (binval(Mid(TRAME_3152, 42, 2), 4))

            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(4).Text = "Isolation defaut:  " + (binval(Mid(TRAME_3152, 42, 2), 5))

            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(5).Text = "Isolation check not activ:  " + (binval(Mid(TRAME_3152, 42, 2), 6))

            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 42, 2), 7))

            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(7).Text = "Selector:  " + (binval(Mid(TRAME_3152, 42, 2), 8))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Text = "Flgpm5:" + Mid(TRAME_3152, 45, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 45, 2), 1))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3152, 45, 2), 2))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(2).Text = "-:  " + (binval(Mid(TRAME_3152, 45, 2), 3))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(3).Text = "-:  " + (binval(Mid(TRAME_3152, 45, 2), 4))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(4).Text = "Isolation defaut:  " + (binval(Mid(TRAME_3152, 45, 2), 5))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(5).Text = "Isolation check not activ:  " + (binval(Mid(TRAME_3152, 45, 2), 6))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 45, 2), 7))

            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(7).Text = "Selector:  " + (binval(Mid(TRAME_3152, 45, 2), 8))

            ' Flgpp6 at 48 to 49 is the last byte that the length test guarantees to be complete.
            Form2.TREE_OBD.Nodes(4).Nodes(10).Text = "Flgpp6:" + Mid(TRAME_3152, 48, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 48, 2), 1))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(1).Text = "Power relay:  " + (binval(Mid(TRAME_3152, 48, 2), 2))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(2).Text = "Shock detected:  " + (binval(Mid(TRAME_3152, 48, 2), 3))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(3).Text = "-:  " + (binval(Mid(TRAME_3152, 48, 2), 4))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(4).Text = "-:  " + (binval(Mid(TRAME_3152, 48, 2), 5))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(5).Text = "-:  " + (binval(Mid(TRAME_3152, 48, 2), 6))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 48, 2), 7))

            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 48, 2), 8))

            ' Flgpm6 at 51 needs 52 characters. A frame of 49 to 51 characters passes an empty or
            ' one-digit string to binval here, to the grid block and to flgpm6.
            Form2.TREE_OBD.Nodes(4).Nodes(11).Text = "Flgpm6:" + Mid(TRAME_3152, 51, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(0).Text = "-:  " + (binval(Mid(TRAME_3152, 51, 2), 1))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(1).Text = "Power relay:  " + (binval(Mid(TRAME_3152, 51, 2), 2))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(2).Text = "Shock detected:  " + (binval(Mid(TRAME_3152, 51, 2), 3))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(3).Text = "-:  " + (binval(Mid(TRAME_3152, 51, 2), 4))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(4).Text = "-:  " + (binval(Mid(TRAME_3152, 51, 2), 5))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(5).Text = "-:  " + (binval(Mid(TRAME_3152, 51, 2), 6))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(6).Text = "-:  " + (binval(Mid(TRAME_3152, 51, 2), 7))

            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(7).Text = "-:  " + (binval(Mid(TRAME_3152, 51, 2), 8))

            ' Each flag byte fills a block of eight grid rows, where row block*8 + j holds bit
            ' j+1. The fixed offsets must stay multiples of 8 and follow the byte order of the
            ' blocks.
            For j = 0 To 7
                ' Block 0 comes from Flgpp1. For example, j = 3 writes bit 4 of that byte into row
                ' 3.
                Form2.Grid_OBD_FP.Rows(j + (00)).Cells(2).Value = (binval(Mid(TRAME_3152, 18, 2), j + 1))
            Next

            For j = 0 To 7
                ' Block 1 comes from Flgpm1 and fills rows 8 to 15, so j = 0 writes bit 1 into row
                ' 8.
                Form2.Grid_OBD_FP.Rows(j + (08)).Cells(2).Value = (binval(Mid(TRAME_3152, 21, 2), j + 1))
            Next

            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (16)).Cells(2).Value = (binval(Mid(TRAME_3152, 24, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (24)).Cells(2).Value = (binval(Mid(TRAME_3152, 27, 2), j + 1))
            Next
            For j = 0 To 7
                ' The row offset equals 8 × (position − 18) / 3. Here (30 − 18) / 3 = 4 and 4 × 8
                ' = 32, so each block number matches its data byte index.
                Form2.Grid_OBD_FP.Rows(j + (32)).Cells(2).Value = (binval(Mid(TRAME_3152, 30, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (40)).Cells(2).Value = (binval(Mid(TRAME_3152, 33, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (48)).Cells(2).Value = (binval(Mid(TRAME_3152, 36, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (56)).Cells(2).Value = (binval(Mid(TRAME_3152, 39, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (64)).Cells(2).Value = (binval(Mid(TRAME_3152, 42, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (72)).Cells(2).Value = (binval(Mid(TRAME_3152, 45, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_FP.Rows(j + (80)).Cells(2).Value = (binval(Mid(TRAME_3152, 48, 2), j + 1))
            Next
            For j = 0 To 7
                ' The last block fills rows 88 to 95, so Grid_OBD_FP must hold at least 96 rows
                ' for this loop to succeed.
                Form2.Grid_OBD_FP.Rows(j + (88)).Cells(2).Value = (binval(Mid(TRAME_3152, 51, 2), j + 1))
            Next

            'MATRICE  ETAT MOTEUR

            flgpp1 = HexToBin(Mid(TRAME_3152, 18, 2))
            ' These twelve bit strings, including flgpp1 just above, are module-level and assigned
            ' only inside this block. The variant 40-2 light logic below therefore uses the last
            ' frame 3152 that passed its check, which may come from an earlier call.
            flgpm1 = HexToBin(Mid(TRAME_3152, 21, 2))
            ' In the 40-2 lights, pair 2 drives L13D, L15G and L15D, and pair 3 drives L12D, L14D
            ' and L18G.
            flgpp2 = HexToBin(Mid(TRAME_3152, 24, 2))
            flgpm2 = HexToBin(Mid(TRAME_3152, 27, 2))
            flgpp3 = HexToBin(Mid(TRAME_3152, 30, 2))
            flgpm3 = HexToBin(Mid(TRAME_3152, 33, 2))
            ' Pair 4 drives L7G, L7D, L8G, L8D and L9G in the 40-2 lights. Pair 1 drives L2G to
            ' L4D.
            flgpp4 = HexToBin(Mid(TRAME_3152, 36, 2))
            flgpm4 = HexToBin(Mid(TRAME_3152, 39, 2))
            ' Pair 5 drives L6G, L6D and L10D, and pair 6 drives L11G and L11D.
            flgpp5 = HexToBin(Mid(TRAME_3152, 42, 2))
            flgpm5 = HexToBin(Mid(TRAME_3152, 45, 2))
            flgpp6 = HexToBin(Mid(TRAME_3152, 48, 2))
            flgpm6 = HexToBin(Mid(TRAME_3152, 51, 2))

        End If

        ' Frame 3153 fills tree node 5, Grid_OBD_ET, the etain bit strings and part of
        ' Grid_OBD_PL. Nothing is written unless the length and the id byte both pass.
        TRAME_3153 = read_trame_3253()
        ' Id "53". Positions 18 to 36 hold the seven state bytes Etain1 to Etain7, and from 39
        ' onward each byte is a single value rather than a set of flags.
        If Len(TRAME_3153) > 96 And Mid(TRAME_3153, 15, 2) = "53" Then

            ' Each K_ value is scaled and then formatted as text with at least three digits, for
            ' example "2A" times 1 gives "042". This text form is what the tree, the grid and the
            ' ecu_key fields receive.
            K_02 = Format(CDec("&h" + Mid(TRAME_3153, 45, 2)) * 1, "#000")
            ' The value is divided by 255 and the format has no decimals, so only "000" or "001"
            ' can result. For example 0x7F gives 0.498 and shows "000", while 0x80 gives 0.502 and
            ' shows "001".
            K_04 = Format(CDec("&h" + Mid(TRAME_3153, 51, 2)) / (255), "#000")
            ' K_05 is data byte 12, since 54 = 18 + 3×12. In the same way K_02 at 45 is byte 9,
            ' K_04 at 51 is byte 11, K_07 at 63 is byte 15 and K_24 at 87 is byte 23.
            K_05 = Format(CDec("&h" + Mid(TRAME_3153, 54, 2)) * 1, "#000")
            ' Each count adds a step of 0.06 to an offset of 14.6. For example 0x64 (100) gives
            ' 20.6, shown rounded as "021". The full byte range spans 14.6 to 29.9.
            K_07 = Format((CDec("&h" + Mid(TRAME_3153, 63, 2)) * (0.06) + 14.6), "#000")
            ' Quarter-unit steps shown with one decimal. For example 0x2A (42) gives "10.5", and
            ' 0xFF gives 63.75, shown as "63.8".
            K_24 = Format((CDec("&h" + Mid(TRAME_3153, 87, 2)) * 0.25), "#00.0")
            ' K_26, K_27 and K_28 are bytes 24, 25 and 26. A length over 96 means at least 97
            ' characters, so the last pair at 96 and 97 is complete and no CDec in this block
            ' reads past the end.
            K_26 = Format(CDec("&h" + Mid(TRAME_3153, 90, 2)) * 1, "#000")
            K_27 = Format(CDec("&h" + Mid(TRAME_3153, 93, 2)) * 1, "#000")
            K_28 = Format(CDec("&h" + Mid(TRAME_3153, 96, 2)) * 1, "#000")
            ' Node 5 children 0 to 6 hold the state bytes, children 7 to 26 hold the values that
            ' follow, and each child is indexed by its byte position.
            Form2.TREE_OBD.Nodes(5).Text = "Trame 3153:" + TRAME_3153
            ' Children 0 to 6 of node 5 hold Etain1 to Etain7, each with eight bit children read
            ' by binval, in the same layout used for frame 3152.
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Etain1:" + Mid(TRAME_3153, 18, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Text = "Glowplug-:  " + (binval(Mid(TRAME_3153, 18, 2), 1))
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Text = "-:  " + (binval(Mid(TRAME_3153, 18, 2), 2))
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(2).Text = "-:  " + binval(Mid(TRAME_3153, 18, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(3).Text = "Heater pump activ:  " + binval(Mid(TRAME_3153, 18, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(4).Text = "Plug not in place:  " + binval(Mid(TRAME_3153, 18, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(5).Text = "Battery cooling pump:  " + binval(Mid(TRAME_3153, 18, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(6).Text = "Fuel pump activ:  " + binval(Mid(TRAME_3153, 18, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(7).Text = "-:  " + binval(Mid(TRAME_3153, 18, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Etain2:" + Mid(TRAME_3153, 21, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(0).Text = "Rear deicer on:  " + binval(Mid(TRAME_3153, 21, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(1).Text = "Check heating:  " + binval(Mid(TRAME_3153, 21, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(2).Text = "-:  " + binval(Mid(TRAME_3153, 21, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(3).Text = "Isolation defect:  " + binval(Mid(TRAME_3153, 21, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(4).Text = "-:  " + binval(Mid(TRAME_3153, 21, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(5).Text = "-:  " + binval(Mid(TRAME_3153, 21, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(6).Text = "-:  " + binval(Mid(TRAME_3153, 21, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(7).Text = "-:  " + binval(Mid(TRAME_3153, 21, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "Etain3:" + Mid(TRAME_3153, 24, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(0).Text = "-:  " + binval(Mid(TRAME_3153, 24, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(1).Text = "Flgpm:  " + binval(Mid(TRAME_3153, 24, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(2).Text = "PF:  " + binval(Mid(TRAME_3153, 24, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(3).Text = "PL:  " + binval(Mid(TRAME_3153, 24, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(4).Text = "-:  " + binval(Mid(TRAME_3153, 24, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(5).Text = "-:  " + binval(Mid(TRAME_3153, 24, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(6).Text = "-:  " + binval(Mid(TRAME_3153, 24, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(7).Text = "-:  " + binval(Mid(TRAME_3153, 24, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(3).Text = "Etain4:" + Mid(TRAME_3153, 27, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(0).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(1).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(2).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(3).Text = "Minimum level:  " + binval(Mid(TRAME_3153, 27, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(4).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(5).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(6).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(7).Text = "-:  " + binval(Mid(TRAME_3153, 27, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(4).Text = "Etain5:" + Mid(TRAME_3153, 30, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(0).Text = "Static convertor off:  " + binval(Mid(TRAME_3153, 30, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(1).Text = "-:  " + binval(Mid(TRAME_3153, 30, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(2).Text = "-:  " + binval(Mid(TRAME_3153, 30, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(3).Text = "Free motorrun:  " + binval(Mid(TRAME_3153, 30, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(4).Text = "-:  " + binval(Mid(TRAME_3153, 30, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(5).Text = "-:  " + binval(Mid(TRAME_3153, 30, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(6).Text = "Cooling fan battery radiator:  " + binval(Mid(TRAME_3153, 30, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes(7).Text = "-:  " + binval(Mid(TRAME_3153, 30, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(5).Text = "Etain6:" + Mid(TRAME_3153, 33, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(0).Text = "-:  " + binval(Mid(TRAME_3153, 33, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(1).Text = "-:  " + binval(Mid(TRAME_3153, 33, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(2).Text = "Rear deicer button 3 sec.:  " + binval(Mid(TRAME_3153, 33, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(3).Text = "Charging plug available:  " + binval(Mid(TRAME_3153, 33, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(4).Text = "+ACC:  " + binval(Mid(TRAME_3153, 33, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(5).Text = "-:  " + binval(Mid(TRAME_3153, 33, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(6).Text = "-:  " + binval(Mid(TRAME_3153, 33, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Nodes(7).Text = "Display hours:  " + binval(Mid(TRAME_3153, 33, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(6).Text = "Etain7:" + Mid(TRAME_3153, 36, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(0).Text = "Heating asked:  " + binval(Mid(TRAME_3153, 36, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(1).Text = "-:  " + binval(Mid(TRAME_3153, 36, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(2).Text = "Lights burning:  " + binval(Mid(TRAME_3153, 36, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(3).Text = "-:  " + binval(Mid(TRAME_3153, 36, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(4).Text = "Bonnet open:  " + binval(Mid(TRAME_3153, 36, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(5).Text = "Front door open:  " + binval(Mid(TRAME_3153, 36, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(6).Text = "-:  " + binval(Mid(TRAME_3153, 36, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Nodes(7).Text = "-:  " + binval(Mid(TRAME_3153, 36, 2), 8)

            ' Grid_OBD_ET uses the same eight-rows-per-byte layout as Grid_OBD_FP, but with seven
            ' blocks, so rows 0 to 55 are written.
            For j = 0 To 7
                Form2.Grid_OBD_ET.Rows(j + (00)).Cells(2).Value = (binval(Mid(TRAME_3153, 18, 2), j + 1))
            Next

            For j = 0 To 7
                Form2.Grid_OBD_ET.Rows(j + (08)).Cells(2).Value = (binval(Mid(TRAME_3153, 21, 2), j + 1))
            Next

            For j = 0 To 7
                Form2.Grid_OBD_ET.Rows(j + (16)).Cells(2).Value = (binval(Mid(TRAME_3153, 24, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_ET.Rows(j + (24)).Cells(2).Value = (binval(Mid(TRAME_3153, 27, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_ET.Rows(j + (32)).Cells(2).Value = (binval(Mid(TRAME_3153, 30, 2), j + 1))
            Next
            For j = 0 To 7
                Form2.Grid_OBD_ET.Rows(j + (40)).Cells(2).Value = (binval(Mid(TRAME_3153, 33, 2), j + 1))
            Next
            For j = 0 To 7
                ' Etain7 fills the last block, rows 48 to 55.
                Form2.Grid_OBD_ET.Rows(j + (48)).Cells(2).Value = (binval(Mid(TRAME_3153, 36, 2), j + 1))
            Next
            ' These bytes, like those at 57, 60 and 66 to 84, are shown undecoded as raw hex.
            Form2.TREE_OBD.Nodes(5).Nodes(7).Text = "-:" + Mid(TRAME_3153, 39, 2)
            ' From child 7 onward, child k reads or derives from byte k at 18 + 3k. Child 8 reads
            ' 42, child 9 shows K_02 from 45, and child 26 shows K_28 from 96.
            Form2.TREE_OBD.Nodes(5).Nodes(8).Text = "-:" + Mid(TRAME_3153, 42, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Text = "Heater motor speed:  " + K_02
            Form2.TREE_OBD.Nodes(5).Nodes(10).Text = "Heater frequency:  " + K_03
            Form2.TREE_OBD.Nodes(5).Nodes(11).Text = "Flame:  " + K_04
            Form2.TREE_OBD.Nodes(5).Nodes(12).Text = "Temperature heating:  " + K_05
            Form2.TREE_OBD.Nodes(5).Nodes(13).Text = "-:" + Mid(TRAME_3153, 57, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Text = "-:" + Mid(TRAME_3153, 60, 2)
            ' Child 15 matches K_07 at position 63, which is byte 15. Child 23 matches K_24 at 87
            ' in the same way.
            Form2.TREE_OBD.Nodes(5).Nodes(15).Text = "Throttle resistance:" + K_07
            Form2.TREE_OBD.Nodes(5).Nodes(16).Text = "-:" + Mid(TRAME_3153, 66, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Text = "-:" + Mid(TRAME_3153, 69, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(18).Text = "-:" + Mid(TRAME_3153, 72, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Text = "-:" + Mid(TRAME_3153, 75, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(20).Text = "-:" + Mid(TRAME_3153, 78, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Text = "-:" + Mid(TRAME_3153, 81, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(22).Text = "-:" + Mid(TRAME_3153, 84, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(23).Text = "Direction:" + K_24
            Form2.TREE_OBD.Nodes(5).Nodes(24).Text = "Temperature 1:" + K_26
            Form2.TREE_OBD.Nodes(5).Nodes(25).Text = "Temperature 2:" + K_27
            Form2.TREE_OBD.Nodes(5).Nodes(26).Text = "Temperature 3:" + K_28


            ' Etain1 to Etain7 are kept here as bit strings. The 40-1 light mapping below reads
            ' single characters of these strings by position.
            etain1 = HexToBin(Mid(TRAME_3153, 18, 2))
            etain2 = HexToBin(Mid(TRAME_3153, 21, 2))
            etain3 = HexToBin(Mid(TRAME_3153, 24, 2))
            ' The etain strings are assigned only inside this block. If a 3153 frame is rejected,
            ' the 40-1 lights keep using the strings from the last frame that was accepted.
            etain4 = HexToBin(Mid(TRAME_3153, 27, 2))
            etain5 = HexToBin(Mid(TRAME_3153, 30, 2))
            etain6 = HexToBin(Mid(TRAME_3153, 33, 2))
            etain7 = HexToBin(Mid(TRAME_3153, 36, 2))

            ' Grid row numbers and key numbers differ: rows 0 to 5 take K_02 to K_07, and rows 19
            ' to 22 take K_24 and K_26 to K_28. Each grid write is paired with its ecu_key field,
            ' so the two always hold the same text.
            Form2.Grid_OBD_PL.Rows(0).Cells(2).Value = K_02
            Form2.ecu_key_02 = K_02
            Form2.Grid_OBD_PL.Rows(1).Cells(2).Value = K_03
            Form2.ecu_key_03 = K_03
            Form2.Grid_OBD_PL.Rows(2).Cells(2).Value = K_04
            Form2.ecu_key_04 = K_04
            Form2.Grid_OBD_PL.Rows(3).Cells(2).Value = K_05
            Form2.ecu_key_05 = K_05
            Form2.Grid_OBD_PL.Rows(4).Cells(2).Value = K_06
            Form2.ecu_key_06 = K_06
            Form2.Grid_OBD_PL.Rows(5).Cells(2).Value = K_07
            Form2.ecu_key_07 = K_07
            ' Rows 19 to 22 are filled here and rows 10 to 18 are filled from frame 3154. Rows 6
            ' to 9 of Grid_OBD_PL are not written by this method.
            Form2.Grid_OBD_PL.Rows(19).Cells(2).Value = K_24
            Form2.ecu_key_24 = K_24
            Form2.Grid_OBD_PL.Rows(20).Cells(2).Value = K_26
            Form2.ecu_key_26 = K_26
            Form2.Grid_OBD_PL.Rows(21).Cells(2).Value = K_27
            Form2.ecu_key_27 = K_27
            Form2.Grid_OBD_PL.Rows(22).Cells(2).Value = K_28
            Form2.ecu_key_28 = K_28
        End If

        ' Frame 3154 fills tree node 6 and rows 10 to 18 and 23 to 31 of Grid_OBD_PL, along with
        ' their ecu_key fields.
        TRAME_3154 = read_trame_3254()
        ' This frame is accepted on length alone, and no id byte is compared. Length 151 or more
        ' covers every CDec read, the last of which ends at position 142. The raw fields from 144
        ' to 154 go through Mid.
        If Len(TRAME_3154) > 150 Then

            ' K_12 is data byte 1 and K_32 is data byte 3, read unscaled. For example, "05"
            ' becomes "005".
            K_12 = Format(CDec("&h" + Mid(TRAME_3154, 21, 2)), "#000")
            K_32 = Format(CDec("&h" + Mid(TRAME_3154, 27, 2)), "#000")
            ' The two bytes are joined into one hex string before parsing, so the first byte is
            ' the high byte. For example "01" and "2C" give &h012C = 300, shown as "00300". The
            ' five-digit format covers the 16-bit maximum of 65535.
            K_14 = Format(CDec("&h" + Mid(TRAME_3154, 66, 2) + Mid(TRAME_3154, 69, 2)), "#00000")
            ' K_34 uses bytes 18 and 19, K_17 bytes 20 and 21, K_37 bytes 22 and 23, K_18 bytes 24
            ' and 25, and K_38 bytes 27 and 28. K_14 just above uses bytes 16 and 17.
            K_34 = Format(CDec("&h" + Mid(TRAME_3154, 72, 2) + Mid(TRAME_3154, 75, 2)), "#00000")
            K_17 = Format(CDec("&h" + Mid(TRAME_3154, 78, 2) + Mid(TRAME_3154, 81, 2)), "#00000")
            ' K_16 and K_36 come from bytes 38 to 39 and 40 to 41, at the end of the frame. They
            ' are computed here with the other 16-bit counters, but they are shown after the
            ' single-byte counters.
            K_16 = Format(CDec("&h" + Mid(TRAME_3154, 132, 2) + Mid(TRAME_3154, 135, 2)), "#00000")
            K_36 = Format(CDec("&h" + Mid(TRAME_3154, 138, 2) + Mid(TRAME_3154, 141, 2)), "#00000")
            K_37 = Format(CDec("&h" + Mid(TRAME_3154, 84, 2) + Mid(TRAME_3154, 87, 2)), "#00000")
            K_18 = Format(CDec("&h" + Mid(TRAME_3154, 90, 2) + Mid(TRAME_3154, 93, 2)), "#00000")
            K_38 = Format(CDec("&h" + Mid(TRAME_3154, 99, 2) + Mid(TRAME_3154, 102, 2)), "#00000")
            ' K_19 is byte 29 at 105. Byte 30 at 108 is shown raw. K_39 is byte 31, and K_20 to
            ' K_42 are bytes 32 to 37 at 114 to 129.
            K_19 = Format(CDec("&h" + Mid(TRAME_3154, 105, 2)), "#000")
            K_39 = Format(CDec("&h" + Mid(TRAME_3154, 111, 2)), "#000")
            K_20 = Format(CDec("&h" + Mid(TRAME_3154, 114, 2)), "#000")
            K_40 = Format(CDec("&h" + Mid(TRAME_3154, 117, 2)), "#000")
            K_21 = Format(CDec("&h" + Mid(TRAME_3154, 120, 2)), "#000")
            K_41 = Format(CDec("&h" + Mid(TRAME_3154, 123, 2)), "#000")
            K_22 = Format(CDec("&h" + Mid(TRAME_3154, 126, 2)), "#000")
            K_42 = Format(CDec("&h" + Mid(TRAME_3154, 129, 2)), "#000")

            ' Throughout node 6, child k corresponds to data byte k at 18 + 3k, for all 46
            ' children from 0 to 45. A 16-bit value sits at the child of its first byte, and the
            ' child of its second byte is a placeholder.
            Form2.TREE_OBD.Nodes(6).Text = "Trame 3154:" + TRAME_3154
            Form2.TREE_OBD.Nodes(6).Nodes(0).Text = "-:" + Mid(TRAME_3154, 18, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(1).Text = "Capacite surchargee avant:  " + K_12
            Form2.TREE_OBD.Nodes(6).Nodes(2).Text = "-:" + Mid(TRAME_3154, 24, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(3).Text = "Capacite surchargee arriere:  " + K_32
            Form2.TREE_OBD.Nodes(6).Nodes(4).Text = "-:" + Mid(TRAME_3154, 30, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(5).Text = "-:" + Mid(TRAME_3154, 33, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(6).Text = "-:" + Mid(TRAME_3154, 36, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(7).Text = "-:" + Mid(TRAME_3154, 39, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(8).Text = "-:" + Mid(TRAME_3154, 42, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(9).Text = "-:" + Mid(TRAME_3154, 45, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(10).Text = "-:" + Mid(TRAME_3154, 48, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Text = "-:" + Mid(TRAME_3154, 51, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Text = "-:" + Mid(TRAME_3154, 54, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Text = "-:" + Mid(TRAME_3154, 57, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(14).Text = "-:" + Mid(TRAME_3154, 60, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(15).Text = "-:" + Mid(TRAME_3154, 63, 2)
            ' Child 16 shows K_14, built from bytes 16 and 17, so child 17 below stays a
            ' placeholder.
            Form2.TREE_OBD.Nodes(6).Nodes(16).Text = "Nombre de charges recu avant:  " + K_14
            ' Placeholder nodes 17, 19, 21, 23, 25, 28, 39 and 41 carry no value. Each of their
            ' bytes is the low half of the 16-bit counter in the node just above.
            Form2.TREE_OBD.Nodes(6).Nodes(17).Text = "-:"
            Form2.TREE_OBD.Nodes(6).Nodes(18).Text = "Nombre de charges recu arriere:  " + K_34
            Form2.TREE_OBD.Nodes(6).Nodes(19).Text = "-:"
            Form2.TREE_OBD.Nodes(6).Nodes(20).Text = "Capacite surchargee avant:  " + K_17
            Form2.TREE_OBD.Nodes(6).Nodes(21).Text = "-:"
            Form2.TREE_OBD.Nodes(6).Nodes(22).Text = "Capacite surchargee arriere:  " + K_37
            Form2.TREE_OBD.Nodes(6).Nodes(23).Text = "-:"
            Form2.TREE_OBD.Nodes(6).Nodes(24).Text = "Capacite chargee cumulee remplisage eau avant: " + K_18
            Form2.TREE_OBD.Nodes(6).Nodes(25).Text = "-:"
            ' A lone raw byte sits between the 16-bit counters K_18 and K_38. This is why K_38
            ' starts at 99 rather than 96.
            Form2.TREE_OBD.Nodes(6).Nodes(26).Text = "-:" + Mid(TRAME_3154, 96, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(27).Text = "Capacite chargee cumulee remplisage eau arriere: " + K_38
            Form2.TREE_OBD.Nodes(6).Nodes(28).Text = "-:"

            ' From position 105 each counter is a single byte, so its range is 0 to 255 and it is
            ' formatted with three digits.
            Form2.TREE_OBD.Nodes(6).Nodes(29).Text = "Nombre de remplissages batteries avant:  " + K_19
            Form2.TREE_OBD.Nodes(6).Nodes(30).Text = "-:" + Mid(TRAME_3154, 108, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(31).Text = "Nombre de remplissages batteries arriere:  " + K_39
            Form2.TREE_OBD.Nodes(6).Nodes(32).Text = "Nombre de heures batterie avant 35-45:  " + K_20
            Form2.TREE_OBD.Nodes(6).Nodes(33).Text = "Nombre de heures batterie arriere 35-45:  " + K_40
            Form2.TREE_OBD.Nodes(6).Nodes(34).Text = "Nombre de heures batterie avant 45-55:  " + K_21
            Form2.TREE_OBD.Nodes(6).Nodes(35).Text = "Nombre de heures batterie arriere 45-55:  " + K_41
            Form2.TREE_OBD.Nodes(6).Nodes(36).Text = "Nombre de heures batterie avant >55:  " + K_22

            Form2.TREE_OBD.Nodes(6).Nodes(37).Text = "Nombre de heures batterie arriere >55:  " + K_42
            ' K_16 sits at child 38 because its bytes are 38 and 39. K_36 likewise sits at child
            ' 40.
            Form2.TREE_OBD.Nodes(6).Nodes(38).Text = "Nombre de charges recu avant completes:  " + K_16
            Form2.TREE_OBD.Nodes(6).Nodes(39).Text = "-:"
            Form2.TREE_OBD.Nodes(6).Nodes(40).Text = "Nombre de charges recu arriere completes:  " + K_36
            Form2.TREE_OBD.Nodes(6).Nodes(41).Text = "-:"
            ' Bytes 42 to 45 are shown raw. Byte 45 at 153 to 154 needs 154 characters, so a frame
            ' of 151 or 152 characters shows it empty, and one of 153 characters shows a single
            ' digit.
            Form2.TREE_OBD.Nodes(6).Nodes(42).Text = "-:" + Mid(TRAME_3154, 144, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(43).Text = "-:" + Mid(TRAME_3154, 147, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(44).Text = "-:" + Mid(TRAME_3154, 150, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(45).Text = "-:" + Mid(TRAME_3154, 153, 2)

            ' For this frame, rows 10 to 18 take the first set of K_ values and rows 23 to 31 take
            ' the K_3x and K_4x values. Each row is again paired with the ecu_key field of the
            ' same key number.
            Form2.Grid_OBD_PL.Rows(10).Cells(2).Value = K_12
            Form2.ecu_key_12 = K_12
            Form2.Grid_OBD_PL.Rows(11).Cells(2).Value = K_14
            Form2.ecu_key_14 = K_14
            Form2.Grid_OBD_PL.Rows(12).Cells(2).Value = K_16
            Form2.ecu_key_16 = K_16
            Form2.Grid_OBD_PL.Rows(13).Cells(2).Value = K_17
            Form2.ecu_key_17 = K_17
            Form2.Grid_OBD_PL.Rows(14).Cells(2).Value = K_18
            Form2.ecu_key_18 = K_18
            ' Rows 10 to 18 follow ascending key number rather than frame order. That is why row
            ' 12 takes K_16, whose bytes come near the end of the frame.
            Form2.Grid_OBD_PL.Rows(15).Cells(2).Value = K_19
            Form2.ecu_key_19 = K_19
            Form2.Grid_OBD_PL.Rows(16).Cells(2).Value = K_20
            Form2.ecu_key_20 = K_20
            Form2.Grid_OBD_PL.Rows(17).Cells(2).Value = K_21
            Form2.ecu_key_21 = K_21
            Form2.Grid_OBD_PL.Rows(18).Cells(2).Value = K_22
            Form2.ecu_key_22 = K_22
            ' The keys in rows 23 to 31 are those of rows 10 to 18 plus 20. In the tree labels,
            ' each such pair appears as the avant and arriere versions of one count, for example
            ' K_12 and K_32.
            Form2.Grid_OBD_PL.Rows(23).Cells(2).Value = K_32
            Form2.ecu_key_32 = K_32
            Form2.Grid_OBD_PL.Rows(24).Cells(2).Value = K_34
            Form2.ecu_key_34 = K_34
            Form2.Grid_OBD_PL.Rows(25).Cells(2).Value = K_36
            Form2.ecu_key_36 = K_36
            Form2.Grid_OBD_PL.Rows(26).Cells(2).Value = K_37
            Form2.ecu_key_37 = K_37
            Form2.Grid_OBD_PL.Rows(27).Cells(2).Value = K_38
            Form2.ecu_key_38 = K_38
            Form2.Grid_OBD_PL.Rows(28).Cells(2).Value = K_39
            Form2.ecu_key_39 = K_39
            Form2.Grid_OBD_PL.Rows(29).Cells(2).Value = K_40
            Form2.ecu_key_40 = K_40
            Form2.Grid_OBD_PL.Rows(30).Cells(2).Value = K_41
            Form2.ecu_key_41 = K_41
            Form2.Grid_OBD_PL.Rows(31).Cells(2).Value = K_42
            Form2.ecu_key_42 = K_42
        End If

        ' The variant is chosen by the exact combo text. Any text other than "40-1" or "40-2"
        ' leaves every L field as it was. Each L field holds the string "0" or "1", with a G and a
        ' D field for each number from 1 to 20.
        If Form2.ComboBox_Page.Text = "40-1" Then

            ' For 40-1, each light is either a fixed "0"/"1" or one character of an etain bit
            ' string taken by position. The frame 3152 flags play no part here.
            Form2.L1G = "0"
            Form2.L1D = "1"
            Form2.L2G = "0"
            ' Mid returns an empty string when etain6 is unset or shorter than four characters, so
            ' this field can be empty rather than "0" or "1".
            Form2.L2D = Mid(etain6, 4, 1)
            Form2.L3G = Mid(etain7, 5, 1)
            Form2.L3D = "0"
            Form2.L4G = Mid(etain7, 3, 1)
            Form2.L4D = "0"
            Form2.L5G = Mid(etain6, 8, 1)
            Form2.L5D = "0"
            Form2.L6G = "0"
            Form2.L6D = "0"
            Form2.L7G = Mid(etain3, 4, 1)
            Form2.L7D = Mid(etain3, 3, 1)
            ' L8G reads etain6 character 3, which is next to the character 4 read for L2D.
            Form2.L8G = Mid(etain6, 3, 1)
            Form2.L8D = Mid(etain2, 1, 1)
            Form2.L9G = "0"
            Form2.L9D = Mid(etain5, 4, 1)
            Form2.L10G = "0"
            Form2.L10D = Mid(etain7, 6, 1)
            ' L11G reads the same character as L2D (etain6, position 4), so in this variant the
            ' two lights always agree.
            Form2.L11G = Mid(etain6, 4, 1)
            Form2.L11D = Mid(etain1, 5, 1)
            Form2.L12G = Mid(etain1, 6, 1)
            Form2.L12D = "0"
            Form2.L13G = Mid(etain7, 1, 1)
            Form2.L13D = Mid(etain1, 1, 1)
            Form2.L14G = "0"
            Form2.L14D = Mid(etain1, 7, 1)
            Form2.L15G = "0"
            Form2.L15D = Mid(etain2, 2, 1)
            Form2.L16G = "0"
            Form2.L16D = "0"
            Form2.L17G = "0"
            Form2.L17D = "0"
            Form2.L18G = "0"
            Form2.L18D = Mid(etain2, 4, 1)
            Form2.L19G = Mid(etain4, 4, 1)
            ' L19D reads the same character as L9D (etain5, position 4), so the two always match.
            Form2.L19D = Mid(etain5, 4, 1)
            Form2.L20G = "0"
            Form2.L20D = "0"

        End If

        ' This test is separate from the 40-1 block, but the two texts differ, so at most one
        ' block runs in a call.
        If Form2.ComboBox_Page.Text = "40-2" Then
            ' L1G and L1D are always "1" for this variant, whatever the flags say.
            Form2.L1G = "1"
            Form2.L1D = "1"

            ' Every flag-driven light in this variant follows the same two-step pattern on one
            ' character position of a flgpp/flgpm pair. Either byte having "1" at that position
            ' counts as active. An inactive flag gives "0".
            If Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1" Then
                Form2.L2G = "1"
            Else
                Form2.L2G = "0"
            End If

            ' When either flag is set, this second test decides the final value. It gives "0"
            ' while Timer2 is enabled and "1" otherwise, so the assignment just above is always
            ' overwritten. Timer2.Enabled is a Boolean compared with the string "1", which VB
            ' converts to True before comparing. When neither flag is set, no branch runs and L2G
            ' stays "0" from the test above.
            If (Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L2G = "0"
            ElseIf Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1" Then
                Form2.L2G = "1"
            End If

            ' Position 1 of pair 1 drives L2D. If flgpp1 and flgpm1 were never assigned, Mid
            ' returns no "1", so the first test gives "0" and the second test leaves it in place.
            If Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1" Then
                Form2.L2D = "1"
            Else
                Form2.L2D = "0"
            End If

            ' For an active flag, this second test alone decides the value. The first test matters
            ' only for an inactive flag, because it is the only place where the "0" is written in
            ' that case.
            If (Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L2D = "0"
            ElseIf Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1" Then
                Form2.L2D = "1"
            End If

            ' Pair 1 also drives L3G (position 4), L3D (3), L4G (2) and L4D (5). Together with L2G
            ' and L2D, that uses positions 1 to 6, and positions 7 and 8 of pair 1 are never read.
            If Mid(flgpp1, 4, 1) = "1" Or Mid(flgpm1, 4, 1) = "1" Then
                Form2.L3G = "1"
            Else
                Form2.L3G = "0"
            End If

            If (Mid(flgpp1, 4, 1) = "1" Or Mid(flgpm1, 4, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L3G = "0"
            ElseIf Mid(flgpp1, 4, 1) = "1" Or Mid(flgpm1, 4, 1) = "1" Then
                Form2.L3G = "1"
            End If

            If Mid(flgpp1, 3, 1) = "1" Or Mid(flgpm1, 3, 1) = "1" Then
                Form2.L3D = "1"
            Else
                Form2.L3D = "0"
            End If

            If (Mid(flgpp1, 3, 1) = "1" Or Mid(flgpm1, 3, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L3D = "0"
            ElseIf Mid(flgpp1, 3, 1) = "1" Or Mid(flgpm1, 3, 1) = "1" Then
                Form2.L3D = "1"
            End If

            If Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1" Then
                Form2.L4G = "1"
            Else
                Form2.L4G = "0"
            End If

            If (Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L4G = "0"
            ElseIf Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1" Then
                Form2.L4G = "1"
            End If

            If Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1" Then
                Form2.L4D = "1"
            Else
                Form2.L4D = "0"
            End If

            If (Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L4D = "0"
            ElseIf Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1" Then
                Form2.L4D = "1"
            End If

            ' L5, L9D, L10G, L12G, L13G, L14G, L16, L17 and L18D to L20D are forced to "0" for
            ' this variant, regardless of the flags.
            Form2.L5G = "0"
            ' L5G and L5D are fixed at "0" here, whereas in 40-1 L5G follows etain6 character 8.
            Form2.L5D = "0"

            ' Pair 5 drives L6G from position 6, L6D from position 5 and, further down, L10D from
            ' position 8.
            If Mid(flgpp5, 6, 1) = "1" Or Mid(flgpm5, 6, 1) = "1" Then
                Form2.L6G = "1"
            Else
                Form2.L6G = "0"
            End If

            If (Mid(flgpp5, 6, 1) = "1" Or Mid(flgpm5, 6, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L6G = "0"
            ElseIf Mid(flgpp5, 6, 1) = "1" Or Mid(flgpm5, 6, 1) = "1" Then
                Form2.L6G = "1"
            End If

            If Mid(flgpp5, 5, 1) = "1" Or Mid(flgpm5, 5, 1) = "1" Then
                Form2.L6D = "1"
            Else
                Form2.L6D = "0"
            End If

            If (Mid(flgpp5, 5, 1) = "1" Or Mid(flgpm5, 5, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L6D = "0"
            ElseIf Mid(flgpp5, 5, 1) = "1" Or Mid(flgpm5, 5, 1) = "1" Then
                Form2.L6D = "1"
            End If

            ' Pair 4 drives L7G, L7D, L8G, L8D and L9G from positions 1, 2, 3, 6 and 5, so
            ' positions 4, 7 and 8 of pair 4 are not read.
            If Mid(flgpp4, 1, 1) = "1" Or Mid(flgpm4, 1, 1) = "1" Then
                Form2.L7G = "1"
            Else
                Form2.L7G = "0"
            End If

            If (Mid(flgpp4, 1, 1) = "1" Or Mid(flgpm4, 1, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L7G = "0"
            ElseIf Mid(flgpp4, 1, 1) = "1" Or Mid(flgpm4, 1, 1) = "1" Then
                Form2.L7G = "1"
            End If

            If Mid(flgpp4, 2, 1) = "1" Or Mid(flgpm4, 2, 1) = "1" Then
                Form2.L7D = "1"
            Else
                Form2.L7D = "0"
            End If

            If (Mid(flgpp4, 2, 1) = "1" Or Mid(flgpm4, 2, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L7D = "0"
            ElseIf Mid(flgpp4, 2, 1) = "1" Or Mid(flgpm4, 2, 1) = "1" Then
                Form2.L7D = "1"
            End If

            If Mid(flgpp4, 3, 1) = "1" Or Mid(flgpm4, 3, 1) = "1" Then
                Form2.L8G = "1"
            Else
                Form2.L8G = "0"
            End If

            If (Mid(flgpp4, 3, 1) = "1" Or Mid(flgpm4, 3, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L8G = "0"
            ElseIf Mid(flgpp4, 3, 1) = "1" Or Mid(flgpm4, 3, 1) = "1" Then
                Form2.L8G = "1"
            End If

            If Mid(flgpp4, 6, 1) = "1" Or Mid(flgpm4, 6, 1) = "1" Then
                Form2.L8D = "1"
            Else
                Form2.L8D = "0"
            End If

            If (Mid(flgpp4, 6, 1) = "1" Or Mid(flgpm4, 6, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L8D = "0"
            ElseIf Mid(flgpp4, 6, 1) = "1" Or Mid(flgpm4, 6, 1) = "1" Then
                Form2.L8D = "1"
            End If

            If Mid(flgpp4, 5, 1) = "1" Or Mid(flgpm4, 5, 1) = "1" Then
                Form2.L9G = "1"
            Else
                Form2.L9G = "0"
            End If

            If (Mid(flgpp4, 5, 1) = "1" Or Mid(flgpm4, 5, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L9G = "0"
            ElseIf Mid(flgpp4, 5, 1) = "1" Or Mid(flgpm4, 5, 1) = "1" Then
                Form2.L9G = "1"
            End If

            ' The fixed L9D and L10G sit between the flag-driven L9G and L10D, so the assignments
            ' stay in light-number order.
            Form2.L9D = "0"
            Form2.L10G = "0"

            If Mid(flgpp5, 8, 1) = "1" Or Mid(flgpm5, 8, 1) = "1" Then
                Form2.L10D = "1"
            Else
                Form2.L10D = "0"
            End If

            If (Mid(flgpp5, 8, 1) = "1" Or Mid(flgpm5, 8, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L10D = "0"
            ElseIf Mid(flgpp5, 8, 1) = "1" Or Mid(flgpm5, 8, 1) = "1" Then
                Form2.L10D = "1"
            End If

            ' Pair 6 drives only L11G and L11D, from positions 2 and 3.
            If Mid(flgpp6, 2, 1) = "1" Or Mid(flgpm6, 2, 1) = "1" Then
                Form2.L11G = "1"
            Else
                Form2.L11G = "0"
            End If

            If (Mid(flgpp6, 2, 1) = "1" Or Mid(flgpm6, 2, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L11G = "0"
            ElseIf Mid(flgpp6, 2, 1) = "1" Or Mid(flgpm6, 2, 1) = "1" Then
                Form2.L11G = "1"
            End If

            If Mid(flgpp6, 3, 1) = "1" Or Mid(flgpm6, 3, 1) = "1" Then
                Form2.L11D = "1"
            Else
                Form2.L11D = "0"
            End If

            If (Mid(flgpp6, 3, 1) = "1" Or Mid(flgpm6, 3, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L11D = "0"
            ElseIf Mid(flgpp6, 3, 1) = "1" Or Mid(flgpm6, 3, 1) = "1" Then
                Form2.L11D = "1"
            End If

            Form2.L12G = "0"

            ' Pair 3 drives L12D, L14D and L18G from positions 5, 6 and 4.
            If Mid(flgpp3, 5, 1) = "1" Or Mid(flgpm3, 5, 1) = "1" Then
                Form2.L12D = "1"
            Else
                Form2.L12D = "0"
            End If

            If (Mid(flgpp3, 5, 1) = "1" Or Mid(flgpm3, 5, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L12D = "0"
            ElseIf Mid(flgpp3, 5, 1) = "1" Or Mid(flgpm3, 5, 1) = "1" Then
                Form2.L12D = "1"
            End If

            Form2.L13G = "0"

            ' Pair 2 drives L13D, L15G and L15D from positions 6, 5 and 4.
            If Mid(flgpp2, 6, 1) = "1" Or Mid(flgpm2, 6, 1) = "1" Then
                Form2.L13D = "1"
            Else
                Form2.L13D = "0"
            End If

            If (Mid(flgpp2, 6, 1) = "1" Or Mid(flgpm2, 6, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L13D = "0"
            ElseIf Mid(flgpp2, 6, 1) = "1" Or Mid(flgpm2, 6, 1) = "1" Then
                Form2.L13D = "1"
            End If

            Form2.L14G = "0"

            If Mid(flgpp3, 6, 1) = "1" Or Mid(flgpm3, 6, 1) = "1" Then
                Form2.L14D = "1"
            Else
                Form2.L14D = "0"
            End If

            If (Mid(flgpp3, 6, 1) = "1" Or Mid(flgpm3, 6, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L14D = "0"
            ElseIf Mid(flgpp3, 6, 1) = "1" Or Mid(flgpm3, 6, 1) = "1" Then
                Form2.L14D = "1"
            End If

            If Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1" Then
                Form2.L15G = "1"
            Else
                Form2.L15G = "0"
            End If

            If (Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L15G = "0"
            ElseIf Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1" Then
                Form2.L15G = "1"
            End If

            If Mid(flgpp2, 4, 1) = "1" Or Mid(flgpm2, 4, 1) = "1" Then
                Form2.L15D = "1"
            Else
                Form2.L15D = "0"
            End If

            If (Mid(flgpp2, 4, 1) = "1" Or Mid(flgpm2, 4, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L15D = "0"
            ElseIf Mid(flgpp2, 4, 1) = "1" Or Mid(flgpm2, 4, 1) = "1" Then
                Form2.L15D = "1"
            End If

            ' L16 and L17 are fixed at "0" in both variants, since the 40-1 block also writes "0"
            ' to all four fields.
            Form2.L16G = "0"
            Form2.L16D = "0"
            Form2.L17G = "0"
            Form2.L17D = "0"

            If Mid(flgpp3, 4, 1) = "1" Or Mid(flgpm3, 4, 1) = "1" Then
                Form2.L18G = "1"
            Else
                Form2.L18G = "0"
            End If

            If (Mid(flgpp3, 4, 1) = "1" Or Mid(flgpm3, 4, 1) = "1") And Form2.Timer2.Enabled Then
                Form2.L18G = "0"
            ElseIf Mid(flgpp3, 4, 1) = "1" Or Mid(flgpm3, 4, 1) = "1" Then
                Form2.L18G = "1"
            End If

            ' L18D through L20D are fixed here, whereas in 40-1 L18D, L19G and L19D follow etain2,
            ' etain4 and etain5.
            Form2.L18D = "0"
            Form2.L19G = "0"
            Form2.L19D = "0"
            Form2.L20G = "0"
            Form2.L20D = "0"

        End If

    End Sub

End Module
