''' <summary>
''' Drives one diagnostic page for address 34. Init_Fiche_41 calls the link setup with 10400 and
''' "34", reads the keyword reply and starts the form timers. Tree_Fiche_41 builds a fixed node tree
''' and an operations grid. Fill_Fiche_41_F reads four frames, writes their bytes into that tree by
''' node index and character position, and turns status bytes into Form2's L fields. OUTPUT_FICHE_41
''' and key_fiche_41 send fixed frames on a grid click or key code. Tree_Fiche_41 must run before
''' Fill_Fiche_41_F and OUTPUT_FICHE_41, because both index nodes and rows by position and a missing
''' index throws. The TRAME_ strings and etain1 to etain8 persist between calls.
''' </summary>
Module Fiche_41
    ''' <summary>
    ''' Runs the start-up steps in a fixed order: set the timer intervals, stop the two clock
    ''' timers, build word1, pass it to dialog, wait, then read one reply line into keywords. Only
    ''' after that read does it re-enable all four timers and fill the header text boxes. The
    ''' Thread.Sleep calls block the calling thread, so nothing else on that thread runs for at
    ''' least 350 ms plus the time the link calls take.
    ''' </summary>
    Public Sub Init_Fiche_41()
        ' Both intervals are in milliseconds, so Timer4A ticks every 2.5 s and Timer5A every 5 s
        ' once enabled. They are set here, before the enables further down, so the first tick
        ' already uses these values.
        Form2.Timer4A.Interval = 2500                                                       'sekund
        Form2.Timer5A.Interval = 5000                                                       'tree read interval
        ' Timer1 and Timer2 stay off while the session is started. Timer4A and Timer5A are enabled
        ' only after the keyword reply has been read, so no timed action runs before that point.
        Form2.Timer1.Enabled = False                                                        'clock
        Form2.Timer2.Enabled = False
        ' The value init_a builds from the address is kept in word1 and handed on unchanged as the
        ' third argument of dialog.
        word1 = init_a("34")
        ' 10400 and "34" must match the baud rate and address shown in TextBox_Bd and TextBox_Ad
        ' below. Those boxes are filled with fixed text, not read back from the link.
        dialog(10400, "34", word1)
        ' Thread.Sleep blocks this thread for 300 ms before wait_00 runs.
        System.Threading.Thread.Sleep(300)
        wait_00()
        ' read_line_obd2 is given "> " as its argument, and whatever text it returns is stored in
        ' keywords and later shown in TextBox_Kw with no check of its content or length.
        keywords = read_line_obd2("> ")
        System.Threading.Thread.Sleep(50)
        ' Enabling the timers only after the reply has been read means no tick can interleave with
        ' the start-up exchange above.
        Form2.Timer4A.Enabled = True                                                        'sekund
        Form2.Timer5A.Enabled = True                                                        'tree read interval
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True
        ' These boxes are only display. They are written last, so they change only after the
        ' start-up exchange has returned.
        Form2.TextBox_Ad.Text = "34"
        Form2.TextBox_Kw.Text = keywords                                                   'zeigt Daten Keyword
        Form2.TextBox_Bd.Text = "10400,N,8,1"
        Form2.ComboBox_Soft.Text = "CHAR"
    End Sub
    ''' <summary>
    ''' Builds the display tree and the operations grid by appending to whatever the controls
    ''' already hold. Nothing is cleared first, so both controls must start empty. A second call
    ''' appends a second set of nodes and rows, while every fixed index used by Fill_Fiche_41_F and
    ''' OUTPUT_FICHE_41 still points into the first set. Each Nodes(i).Nodes.Add below relies on the
    ''' parent already having exactly i children.
    ''' </summary>
    Public Sub Tree_Fiche_41()
        ' Fill_Fiche_41 reaches the top-level nodes by position, with the frames at 3 to 6. The
        ' three header nodes must therefore stay first and in this order, since adding or removing
        ' one shifts every frame node.
        Form2.TREE_OBD.Nodes.Add("Addres: 34")
        ' These keyword texts are fixed. They are not updated from the keywords read in
        ' Init_Fiche_41, which only go to TextBox_Kw.
        Form2.TREE_OBD.Nodes.Add("Keyword1: F2")
        Form2.TREE_OBD.Nodes.Add("Keyword1: 86")
        '..............................................................................................................................
        Form2.TREE_OBD.Nodes.Add("Trame 3150:")                                                                             'Index=3
        ' Fill_Fiche_41_F writes these seven children in this order: 0 to 3 get one byte each as
        ' text, 4 gets the joined number, and 5 and 6 get one byte each.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Software:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Year:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Renault No.:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        '-----------------------------------------------------------------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 3151:")                                                                         'Index=4
        ' Fill_Fiche_41 writes children 0 to 16 of this node. Child 0 is a plain byte, 1 to 4 are
        ' status bytes with eight bit children each, and 5 to 16 are plain bytes. The count added
        ' here must match.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        ' Nodes(4).Nodes(1) in the next lines is this node, because it is the second child added.
        ' The same holds for Nodes(2) to Nodes(4) below, so a status node must be added before its
        ' eight bit children are.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Battery voltage to high:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Serial link:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Charging impossible:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Ventilation short circuit:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Temperature charger:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Output current:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Battery voltage to high mem:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Ventilation short circuit mem:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Temperature charger mem:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Output current mem:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Ventilation rotor blocked:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Ventilation short circuit:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Maximum time phase 1:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Ventilation rotor blocked mem:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Ventilation short circuit mem:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Maximum time phase 1 blink:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("-:")
        ' These twelve nodes are children 5 to 16. Fill_Fiche_41_F gives each one raw byte, from
        ' character 39 up to character 72 in steps of 3.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("-:")
        '-----------------------------------------------------------------------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")                                                                          'Index=5
        ' Fill_Fiche_41 writes children 0 to 21 of this node. Only 16, 17, 19 and 21 get eight bit
        ' children; 18 and 20 have none, so only their byte value is shown. Inserting a node
        ' before 16 would move every bit group.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        ' Children 1, 2 and 4 receive scaled current values. Children 6, 7 and 10 receive the byte
        ' in decimal. All the other children of this frame show the raw hex pair.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Output current:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Sektor current:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Traction current:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Battery voltage traction:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Charger temperature:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Battery temperature:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")

        ' This is child 16. Its eight bit children, together with those of 17, 19 and 21, are the
        ' only ones in this frame, and etain5 to etain8 are taken from the same four bytes.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("VENTILATION CONFIRMED:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("VENTILATION FAST:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("CHARGING LIGHT:")
        Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain:")                                                                     'index=17
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("10A BRIDGE:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("CHARGING WITH VOLTAGE:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("HALTED:")
        Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes.Add("CHARGING WITH CURRENT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")                                                                          'index=20
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etain:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("UCL CHARGER INIT:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes.Add("-:")
        ' These four nodes become children 22 to 25. Fill_Fiche_41_F writes only up to child 21,
        ' so these keep their "-:" text.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("-:")
        '---------------------------------------------------------------------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 3153:")                                                                         'Index=6
        ' Fill_Fiche_41 writes all 24 children, indexes 0 to 23, so the count here must stay at
        ' 24.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Heures θ batterie 35°C < θ < 45°C:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Heures θ batterie 45°C < θ < 55°C:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Heures θ batterie > 55°C:")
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
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("-:")
        '..............................................................................................................................
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")
        ' Column 2 of this row holds the date text that OUTPUT_FICHE_41 sends. "-" is only the
        ' starting content and is sent as is if nobody edits it.
        Form2.Grid_OBD_Op.Rows.Add("4001", "Repair date prog YY MM DD", "-")
        ' Rows 3 to 5 send the same three frames that key_fiche_41 sends for G01* to G03*, so a
        ' change to one of these frames must be made in both places.
        Form2.Grid_OBD_Op.Rows.Add("610003", "High speed fan", "-")
        Form2.Grid_OBD_Op.Rows.Add("610103", "Slow speed fan", "-")
        Form2.Grid_OBD_Op.Rows.Add("610203", "Signal light", "-")
    End Sub
    ''' <summary>
    ''' Reads the four frames in turn, 3150, 3151, 3152 and 3153, and writes each one into its
    ''' top-level node only if its length check (and for 3152 and 3153 the "31" check) passes. A
    ''' failed check leaves that node's text from the previous call unchanged. The Form2 L fields at
    ''' the end are then filled from etain1 to etain8, whichever frame last set them.
    ''' </summary>
    Public Sub Fill_Fiche_41_F()
        '....... Trame 3150..........................................................................................................
        TRAME_ID = read_trame_id_343150()
        ' Len > 48 means at least 49 characters, which reaches the last CDec pair at 48–49.
        ' Program and Version read further, at 51 and 54. Mid does not fail past the end of the
        ' text, so on a reply of 49 to 55 characters those two nodes get short or empty text.
        If Len(TRAME_ID) > 48 Then
            ' The whole reply is appended to the header, so the raw frame stays visible next to
            ' the decoded children.
            Form2.TREE_OBD.Nodes(3).Text = "Trame 3150: (identification) " & TRAME_ID
            ' Fields are taken by fixed character position. The code expects one byte every three
            ' characters, so data byte n (counting from 0) starts at 24 + 3n; byte 4 starts at 36.
            ' If the frame text layout changes, every Mid below shifts with it.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Software:   " & Mid(TRAME_ID, 24, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Day:   " & Mid(TRAME_ID, 27, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Year:   " & Mid(TRAME_ID, 30, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Month:   " & Mid(TRAME_ID, 33, 2)

            ' CDec turns each "&h"-prefixed pair into its decimal value, so "1F" becomes 31. A
            ' pair that is not valid hex makes CDec throw, and this routine does not catch that.
            renaultno1 = CDec("&h" & Mid(TRAME_ID, 36, 2))
            renaultno2 = CDec("&h" & Mid(TRAME_ID, 39, 2))
            renaultno3 = CDec("&h" & Mid(TRAME_ID, 42, 2))
            renaultno4 = CDec("&h" & Mid(TRAME_ID, 45, 2))
            renaultno5 = CDec("&h" & Mid(TRAME_ID, 48, 2))
            ' The & joins the decimal text of each byte instead of adding the values, and no byte
            ' is padded to a fixed width. Bytes 07 0A 00 1F 05 give "7" & "10" & "0" & "31" & "5"
            ' = "7100315", so the number of digits depends on the values.
            renaultno = renaultno1 & renaultno2 & renaultno3 & renaultno4 & renaultno5
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Renault No:   " & renaultno
            ' These two are copied as raw hex pairs, like Software, Day, Year and Month. Only the
            ' number at child 4 is converted.
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Program:   " & Mid(TRAME_ID, 51, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Version:   " & Mid(TRAME_ID, 54, 2)
        End If
        '....... Trame 3151.............................................................................................................
        TRAME_3151 = read_trame_3151()
        ' Len > 30 covers characters up to 31, that is bytes 1 and 2 at 27 and 30. The later Mid
        ' calls in this block read up to character 73 and give short or empty text on a reply that
        ' stops earlier.
        If Len(TRAME_3151) > 30 Then
            ' The frame text follows the colon directly here, without the added "(identification)
            ' " wording used for 3150.
            Form2.TREE_OBD.Nodes(4).Text = "Trame 3151:" & TRAME_3151
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "-:" & Mid(TRAME_3151, 24, 2)
            ' Character 27 is data byte 1 (24 + 3×1). Each status node shows its byte as a hex
            ' pair and then its bits on the children below. The same pair is stored in etain1 at
            ' the end of this block.
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "Etain:" & Mid(TRAME_3151, 27, 2)
            ' binval positions 1 to 8 go to children 0 to 7 in order. The child labels created in
            ' Tree_Fiche_41 must follow the same positions, or a label will show another bit's
            ' value.
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3151, 27, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(1).Text = "Battery voltage to high:  " & binval(Mid(TRAME_3151, 27, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(2).Text = "-:  " & binval(Mid(TRAME_3151, 27, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(3).Text = "Serial link:" & binval(Mid(TRAME_3151, 27, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(4).Text = "Charging impossible:  " & binval(Mid(TRAME_3151, 27, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(5).Text = "Ventilation short circuit:  " & binval(Mid(TRAME_3151, 27, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(6).Text = "Temperature charger:  " & binval(Mid(TRAME_3151, 27, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(7).Text = "Output current:  " & binval(Mid(TRAME_3151, 27, 2), 8)

            ' Bytes 2, 3 and 4 sit at 30, 33 and 36, and they feed etain2, etain3 and etain4 in
            ' the same order.
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "Etain:" & Mid(TRAME_3151, 30, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3151, 30, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(1).Text = "Battery voltage to high mem:  " & binval(Mid(TRAME_3151, 30, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(2).Text = "-:  " & binval(Mid(TRAME_3151, 30, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 30, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(4).Text = "-:  " & binval(Mid(TRAME_3151, 30, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(5).Text = "Ventilation short circuit mem:  " & binval(Mid(TRAME_3151, 30, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(6).Text = "Temperature charger mem:  " & binval(Mid(TRAME_3151, 30, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(7).Text = "Output current mem:  " & binval(Mid(TRAME_3151, 30, 2), 8)

            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "Etain:" & Mid(TRAME_3151, 33, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3151, 33, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(1).Text = "-:  " & binval(Mid(TRAME_3151, 33, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(2).Text = "Ventilation rotor blocked:  " & binval(Mid(TRAME_3151, 33, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 33, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(4).Text = "Ventilation short circuit:  " & binval(Mid(TRAME_3151, 33, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(5).Text = "-:  " & binval(Mid(TRAME_3151, 33, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(6).Text = "Maximum time phase 1:  " & binval(Mid(TRAME_3151, 33, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(7).Text = "-:  " & binval(Mid(TRAME_3151, 33, 2), 8)

            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "Etain:" & Mid(TRAME_3151, 36, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3151, 36, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(1).Text = "-:  " & binval(Mid(TRAME_3151, 36, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(2).Text = "Ventilation rotor blocked mem:  " & binval(Mid(TRAME_3151, 36, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 36, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(4).Text = "Ventilation short circuit mem:  " & binval(Mid(TRAME_3151, 36, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(5).Text = "-:  " & binval(Mid(TRAME_3151, 36, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(6).Text = "Maximum time phase 1 blink:  " & binval(Mid(TRAME_3151, 36, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(7).Text = "-:  " & binval(Mid(TRAME_3151, 36, 2), 8)
            ' Plain bytes 5 to 16 follow at 24 + 3n: byte 5 at 39 and byte 16 at 24 + 48 = 72,
            ' each shown raw after "-:".
            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "-:" & Mid(TRAME_3151, 39, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "-:" & Mid(TRAME_3151, 42, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "-:" & Mid(TRAME_3151, 45, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "-:" & Mid(TRAME_3151, 48, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Text = "-:" & Mid(TRAME_3151, 51, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Text = "-:" & Mid(TRAME_3151, 54, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Text = "-:" & Mid(TRAME_3151, 57, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Text = "-:" & Mid(TRAME_3151, 60, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Text = "-:" & Mid(TRAME_3151, 63, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Text = "-:" & Mid(TRAME_3151, 66, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(15).Text = "-:" & Mid(TRAME_3151, 69, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(16).Text = "-:" & Mid(TRAME_3151, 72, 2)

            ' These four HexToBin results, and etain5 to etain8 below, drive the indicator lights
            ' at the end of this routine. They are assigned only when their frame passes its
            ' length check, so after a failed read the lights keep the bits of the last good
            ' frame.
            etain1 = HexToBin(Mid(TRAME_3151, 27, 2))
            etain2 = HexToBin(Mid(TRAME_3151, 30, 2))
            etain3 = HexToBin(Mid(TRAME_3151, 33, 2))
            etain4 = HexToBin(Mid(TRAME_3151, 36, 2))
        End If
        '....... Trame 3152.............................................................................................................
        TRAME_3152 = read_trame_3152()
        ' Unlike the 3150 and 3151 checks, this one also requires "31" at position 18. A reply
        ' without it is not displayed, and etain5 to etain8 keep their old values.
        If Len(TRAME_3152) > 84 And Mid(TRAME_3152, 18, 2) = "31" Then
            ' Because VB's And evaluates both sides, Mid runs even on a short reply. That is
            ' harmless, since Mid returns shorter text instead of failing. Len > 84 covers every
            ' CDec read here, the last one being at 54.
            Form2.TREE_OBD.Nodes(5).Text = "Trame 3152:" & TRAME_3152
            ' Child 0 and every child built from a plain Mid show the byte as its two hex
            ' characters, with no conversion.
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "-:   " & Mid(TRAME_3152, 24, 2)
            ' The raw byte is multiplied by 0.136, so 0x64 = 100 gives 13.6. "#00.0" keeps at
            ' least two integer digits and one decimal, so 0x28 = 40 gives 5.44, shown as "05.4".
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Output current:   " & Format(Convert.ToDouble((CDec("&h" & Mid(TRAME_3152, 27, 2)))) * 0.136, "#00.0")
            ' This scale is 0.125, not the 0.136 used for the two other currents: 0x50 = 80 gives
            ' "10.0".
            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "Sektor current:   " & Format(Convert.ToDouble(CDec("&h" & Mid(TRAME_3152, 30, 2))) * 0.125, "#00.0")
            Form2.TREE_OBD.Nodes(5).Nodes(3).Text = "-:   " & Mid(TRAME_3152, 33, 2)
            ' This uses the same 0.136 scale as Output current: 0xFF = 255 gives 34.68, shown as
            ' "34.7". The Double result is rounded by Format, not truncated.
            Form2.TREE_OBD.Nodes(5).Nodes(4).Text = "Traction current:   " & Format(Convert.ToDouble(CDec("&h" & Mid(TRAME_3152, 36, 2))) * 0.136, "#00.0")
            Form2.TREE_OBD.Nodes(5).Nodes(5).Text = "-:   " & Mid(TRAME_3152, 39, 2)
            ' The voltage and the two temperatures are the raw byte in decimal, with no scaling or
            ' offset, padded to three digits: 0x2A = 42 is shown as "042".
            Form2.TREE_OBD.Nodes(5).Nodes(6).Text = "Battery voltage traction:   " & Format(CDec("&h" & Mid(TRAME_3152, 42, 2)) * 1, "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(7).Text = "Charger temperature:   " & Format(CDec("&h" & Mid(TRAME_3152, 45, 2)) * 1, "#000")
            ' Bytes 8 and 9, at 48 and 51, lie between the charger and battery temperatures and
            ' are shown raw.
            Form2.TREE_OBD.Nodes(5).Nodes(8).Text = "-:   " & Mid(TRAME_3152, 48, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Text = "-:   " & Mid(TRAME_3152, 51, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(10).Text = "Battery temperature:   " & Format(CDec("&h" & Mid(TRAME_3152, 54, 2)) * 1, "#000")
            Form2.TREE_OBD.Nodes(5).Nodes(11).Text = "-:   " & Mid(TRAME_3152, 57, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Text = "-:   " & Mid(TRAME_3152, 60, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Text = "-:   " & Mid(TRAME_3152, 63, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Text = "-:   " & Mid(TRAME_3152, 66, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(15).Text = "-:   " & Mid(TRAME_3152, 69, 2)
            ' Byte 16 at 72 is shown raw on the node and then split into bits on its children. The
            ' same pair becomes etain5 further down.
            Form2.TREE_OBD.Nodes(5).Nodes(16).Text = "Etain:   " & Mid(TRAME_3152, 72, 2)

            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3152, 72, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(1).Text = "VENTILATION CONFIRMED:  " & binval(Mid(TRAME_3152, 72, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(2).Text = "VENTILATION FAST:  " & binval(Mid(TRAME_3152, 72, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(3).Text = "-:" & binval(Mid(TRAME_3152, 72, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(4).Text = "-:  " & binval(Mid(TRAME_3152, 72, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(5).Text = "-:  " & binval(Mid(TRAME_3152, 72, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(6).Text = "CHARGING LIGHT:  " & binval(Mid(TRAME_3152, 72, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Nodes(7).Text = "-:  " & binval(Mid(TRAME_3152, 72, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(17).Text = "Etain:   " & Mid(TRAME_3152, 75, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3152, 75, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(1).Text = "-:  " & binval(Mid(TRAME_3152, 75, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(2).Text = "10A BRIDGE:  " & binval(Mid(TRAME_3152, 75, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(3).Text = "-:" & binval(Mid(TRAME_3152, 75, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(4).Text = "-:  " & binval(Mid(TRAME_3152, 75, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(5).Text = "-:  " & binval(Mid(TRAME_3152, 75, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(6).Text = "-:  " & binval(Mid(TRAME_3152, 75, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(17).Nodes(7).Text = "-:  " & binval(Mid(TRAME_3152, 75, 2), 8)

            Form2.TREE_OBD.Nodes(5).Nodes(18).Text = "Etain:   " & Mid(TRAME_3152, 78, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Text = "Etain:   " & Mid(TRAME_3152, 81, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(0).Text = "-:  " & binval(Mid(TRAME_3152, 81, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(1).Text = "-:  " & binval(Mid(TRAME_3152, 81, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(2).Text = "-:  " & binval(Mid(TRAME_3152, 81, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(3).Text = "-:" & binval(Mid(TRAME_3152, 81, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(4).Text = "CHARGING WITH VOLTAGE:  " & binval(Mid(TRAME_3152, 81, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(5).Text = "-:  " & binval(Mid(TRAME_3152, 81, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(6).Text = "HALTED:  " & binval(Mid(TRAME_3152, 81, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(19).Nodes(7).Text = "CHARGING WITH CURRENT:  " & binval(Mid(TRAME_3152, 81, 2), 8)

            ' Byte 20 at 84 and byte 18 at 78 are shown only as raw pairs. They have no bit
            ' children and are not stored in any etain variable.
            Form2.TREE_OBD.Nodes(5).Nodes(20).Text = "Etain:   " & Mid(TRAME_3152, 84, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Text = "Etain:   " & Mid(TRAME_3152, 87, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(0).Text = "UCL CHARGER INIT:  " & binval(Mid(TRAME_3152, 87, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(1).Text = "-:  " & binval(Mid(TRAME_3152, 87, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(2).Text = "-:  " & binval(Mid(TRAME_3152, 87, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(3).Text = "-:" & binval(Mid(TRAME_3152, 87, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(4).Text = "-:  " & binval(Mid(TRAME_3152, 87, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(5).Text = "-:  " & binval(Mid(TRAME_3152, 87, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(6).Text = "-:  " & binval(Mid(TRAME_3152, 87, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(21).Nodes(7).Text = "-:  " & binval(Mid(TRAME_3152, 87, 2), 8)

            ' etain5 to etain8 come from bytes 16, 17, 19 and 21, the same four bytes that have
            ' bit children in the tree.
            etain5 = HexToBin(Mid(TRAME_3152, 72, 2))
            etain6 = HexToBin(Mid(TRAME_3152, 75, 2))
            etain7 = HexToBin(Mid(TRAME_3152, 81, 2))
            etain8 = HexToBin(Mid(TRAME_3152, 87, 2))

        End If
        '....... Trame 3153.............................................................................................................
        TRAME_3153 = read_trame_3153()
        ' This is the same "31" check as for 3152, but only 21 characters are required. Every
        ' value here is plain text from Mid with no CDec, so a reply shorter than the positions
        ' read gives empty fields instead of an error.
        If Len(TRAME_3153) > 20 And Mid(TRAME_3153, 18, 2) = "31" Then
            Form2.TREE_OBD.Nodes(6).Text = "Trame 3153:" & TRAME_3153
            Form2.TREE_OBD.Nodes(6).Nodes(0).Text = "-:" & Mid(TRAME_3153, 24, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(1).Text = "-:" & Mid(TRAME_3153, 27, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(2).Text = "-:" & Mid(TRAME_3153, 30, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(3).Text = "-:" & Mid(TRAME_3153, 33, 2)
            ' The hour counts are shown as the raw hex pair, not converted, so a byte of 1A
            ' appears as "1A" and not 26.
            Form2.TREE_OBD.Nodes(6).Nodes(4).Text = "Heures θ batterie 35°C < θ < 45°C:  " & Mid(TRAME_3153, 36, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(5).Text = "Heures θ batterie 45°C < θ < 55°C:  " & Mid(TRAME_3153, 39, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(6).Text = "Heures θ batterie > 55°C:  " & Mid(TRAME_3153, 42, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(7).Text = "-:" & Mid(TRAME_3153, 24, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(8).Text = "-:" & Mid(TRAME_3153, 27, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(9).Text = "-:" & Mid(TRAME_3153, 30, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(10).Text = "-:" & Mid(TRAME_3153, 33, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Text = "-:" & Mid(TRAME_3153, 36, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Text = "-:" & Mid(TRAME_3153, 39, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Text = "-:" & Mid(TRAME_3153, 42, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(14).Text = "-:" & Mid(TRAME_3153, 45, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(15).Text = "-:" & Mid(TRAME_3153, 48, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(16).Text = "-:" & Mid(TRAME_3153, 51, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Text = "-:" & Mid(TRAME_3153, 54, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(18).Text = "-:" & Mid(TRAME_3153, 57, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(19).Text = "-:" & Mid(TRAME_3153, 60, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(20).Text = "-:" & Mid(TRAME_3153, 63, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(21).Text = "-:" & Mid(TRAME_3153, 66, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(22).Text = "-:" & Mid(TRAME_3153, 69, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(23).Text = "-:" & Mid(TRAME_3153, 72, 2)
        End If
        '....................addres: 61.............................................
        Form2.L1G = "0"
        Form2.L1D = "1"
        ' Character 5 of etain1 drives both L2G and L6D, so those two lights always show the same
        ' value.
        Form2.L2G = Mid(etain1, 5, 1)
        Form2.L2D = Mid(etain1, 7, 1)
        Form2.L3G = Mid(etain1, 2, 1)
        Form2.L3D = "0"
        Form2.L4G = Mid(etain1, 4, 1)
        Form2.L4D = Mid(etain1, 8, 1)
        Form2.L5G = "0"
        ' Only characters 3 and 7 of etain3 are used. etain2 and etain4 feed no light here.
        Form2.L5D = Mid(etain3, 7, 1)
        Form2.L6G = Mid(etain3, 3, 1)
        Form2.L6D = Mid(etain1, 5, 1)
        Form2.L7G = "0"
        Form2.L7D = "0"
        Form2.L8G = "0"
        Form2.L8D = "0"
        Form2.L9G = "0"
        Form2.L9D = "0"
        Form2.L10G = "0"
        Form2.L10D = "0"
        ' L11G is the only light taken from the first character of its string, here etain8.
        Form2.L11G = Mid(etain8, 1, 1)
        Form2.L11D = "0"
        Form2.L12G = Mid(etain7, 5, 1)
        Form2.L12D = Mid(etain7, 8, 1)
        Form2.L13G = Mid(etain7, 7, 1)
        Form2.L13D = "0"
        Form2.L14G = "0"
        ' etain5 supplies L14D, L15G and L16G from characters 7, 3 and 2.
        Form2.L14D = Mid(etain5, 7, 1)
        Form2.L15G = Mid(etain5, 3, 1)
        Form2.L15D = "0"
        Form2.L16G = Mid(etain5, 2, 1)
        Form2.L16D = "0"
        Form2.L17G = "0"
        Form2.L17D = "0"
        ' etain6 feeds only L18G, from character 3.
        Form2.L18G = Mid(etain6, 3, 1)
        Form2.L18D = "0"
        Form2.L19G = "0"
        Form2.L19D = "0"
        Form2.L20G = "0"
        Form2.L20D = "0"
    End Sub
    ''' <summary>
    ''' Handles a DataGridView cell event. Each If is tested on its own, but a click has a single
    ''' row index, so at most one frame is sent per call. Clicks in any other column, or in rows
    ''' beyond 5, send nothing.
    ''' </summary>
    Public Sub OUTPUT_FICHE_41(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' Only clicks in column 4 send anything. The row numbers below follow the order in which
        ' Tree_Fiche_41 adds the Grid_OBD_Op rows.
        If e.ColumnIndex = 4 And e.RowIndex = 0 Then                    'address: 34 - 45 -
            ' The fixed frames in this routine are sent exactly as written. Only row 2 builds its
            ' trailer with cs at run time.
            write_trame("024547")
        End If
        ' In each fixed frame in this module, the last byte equals the low byte of the sum of the
        ' bytes before it: 02 + 3F = 41 and 04 + 61 + 00 + 03 = 68. A changed byte keeps that
        ' relation only if the last byte is recomputed.
        If e.ColumnIndex = 4 And e.RowIndex = 1 Then                    'address: 34 - 3F-
            write_trame("023F41")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 2 Then                    'address: 34 - 40-
            ' p1 holds the cell value converted to String. The cell is read by fixed row 2 and
            ' column 2, not through e, so it matches the row clicked only because the If above
            ' limits this to row 2.
            Dim p1 As String
            p1 = ""
            ' The date text is sent as typed, with no check of its length or format. The cs
            ' trailer is computed over the prefix plus that same text, so it always covers exactly
            ' what is sent.
            p1 = Form2.Grid_OBD_Op.Rows(2).Cells(2).Value

            ' cs is called with the same string that precedes it, and its result is appended as
            ' the trailer.
            write_trame("064000" & p1 & cs("064000" & p1))
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 3 Then                    'address: 34 - 61-
            ' Same frame as G01* in key_fiche_41.
            write_trame("0461000368")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 4 Then                    'address: 34 - 61-
            write_trame("0461010369")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 5 Then                    'address: 34 - 61-
            write_trame("046102036A")
        End If
    End Sub
    ''' <summary>
    ''' Checks Form2.key_c for G01*, G02* and G03*. Any other value is left unchanged and nothing is
    ''' sent. A matching code is consumed by setting key_c to " ".
    ''' </summary>
    Public Sub key_fiche_41()
        ' G01* to G03* send the same frames as grid rows 3 to 5. key_c is cleared before sending,
        ' so a later call does not act on the same key again.
        If Form2.key_c = "G01*" Then
            ' The beep comes before key_c is cleared and before the frame is written, so it sounds
            ' even if write_trame then fails.
            Beep()
            Form2.key_c = " "
            write_trame("0461000368")
        End If
        ' Because the block above has already set key_c to " ", this test and the next one fail in
        ' the same call, so one call sends at most one frame.
        If Form2.key_c = "G02*" Then
            Beep()
            Form2.key_c = " "
            write_trame("0461010369")
        End If

        If Form2.key_c = "G03*" Then
            Beep()
            Form2.key_c = " "
            write_trame("046102036A")
        End If
    End Sub


End Module
