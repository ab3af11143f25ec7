' Reads three reply frames, decodes fixed character positions of each into the nodes of
' Form2.TREE_OBD, and sets the lamp fields of Form2 to "0" or "1". The frames land in the
' module-level TRAME_3150, TRAME_3151 and TRAME_3152 variables, and every later step reads those
' strings, so the three read calls must come first. Each field is two characters taken at offsets
' that step by three. FLGPM1, FLGPM2, FLGPP1 and FLGPP2 from frame 3151 are shown as tree children
' and also turned into bit strings that drive the lamps. Every flag-driven lamp ends at "0" while
' Form2.Timer2 is enabled; the other lamps get fixed values or a direct field test.
Partial Module Fiche_19


    Public Sub Fill_Fiche_19_F_X56()

        ' Read and convert trames
        TRAME_3150 = read_trame_id1_043150()
        TRAME_3151 = read_trame_043151() 'the name of the fonction is the adr of the first bytte sent in the demand trame
        TRAME_3152 = read_trame_043152()

        ' Clearing first means the box shows only the frame from this call, not text left from
        ' earlier calls.
        Form2.TextBox_Frame.Text = ""
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text + TRAME_3150 + vbCrLf

        ' ID R1  43150

        If Len(TRAME_3150) > 10 Then

            ' Manufacturer reply
            Form2.TREE_OBD.Nodes(3).Text = "Trame 3150: (identification) " & TRAME_3150
            ' Nodes(3) and its seven children must already exist in the tree, because indexing a
            ' missing node throws instead of adding one. Offsets step by three, so one character
            ' separates each two-character field from the next.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Program:  " & Mid$(TRAME_3150, 39, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Version:  " & Mid$(TRAME_3150, 42, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Calibration:  " & Mid$(TRAME_3150, 45, 2)
            ' This field takes 14 characters, positions 48 to 61, spanning several fields and
            ' their separators. Positions 62 to 68 are skipped before the day field.
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "NRenault:  " & Mid$(TRAME_3150, 48, 14)
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Day:  " & Mid$(TRAME_3150, 69, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Month:  " & Mid$(TRAME_3150, 72, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Year:  " & Mid$(TRAME_3150, 75, 2)

        End If

        ' The guard only asks for 11 characters, but the reads go up to position 64. Mid$ returns
        ' a shorter or empty string past the end, so a short frame yields blank fields instead of
        ' an error.
        If Len(TRAME_3151) > 10 Then
            Form2.TREE_OBD.Nodes(4).Text = "Trame 3151:" & TRAME_3151
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "Program:  " & Mid$(TRAME_3151, 39, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "FLGPM1:" & Mid$(TRAME_3151, 42, 2)
            ' Each flag byte gets eight children, one for each binval index from 1 to 8, and the
            ' parent node shows the raw two characters. FLGPP1 and FLGPP2 below reuse the labels
            ' of FLGPM1 and FLGPM2.
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(0).Text = "Motor DAV CO:  " & binval(Mid$(TRAME_3151, 42, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(1).Text = "-:  " & binval(Mid$(TRAME_3151, 42, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(2).Text = "-:  " & binval(Mid$(TRAME_3151, 42, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(3).Text = "Speed signals different:" & binval(Mid$(TRAME_3151, 42, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(4).Text = "Speed error:" & binval(Mid$(TRAME_3151, 42, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(5).Text = "Speed intermittent:" & binval(Mid$(TRAME_3151, 42, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(6).Text = "Speed signal error:" & binval(Mid$(TRAME_3151, 42, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(7).Text = "No speed:" & binval(Mid$(TRAME_3151, 42, 2), 8)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "FLGPM2:" & Mid$(TRAME_3151, 45, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(0).Text = "-:" & binval(Mid$(TRAME_3151, 45, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(1).Text = "-:" & binval(Mid$(TRAME_3151, 45, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(2).Text = "-:" & binval(Mid$(TRAME_3151, 45, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(3).Text = "-:" & binval(Mid$(TRAME_3151, 45, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(4).Text = "Calculator defect:" & binval(Mid$(TRAME_3151, 45, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(5).Text = "-:" & binval(Mid$(TRAME_3151, 45, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(6).Text = "-:" & binval(Mid$(TRAME_3151, 45, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(7).Text = "Motor DAV CC:" & binval(Mid$(TRAME_3151, 45, 2), 8)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "FLGPP1:" & Mid$(TRAME_3151, 48, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(0).Text = "Motor DAV CO:  " & binval(Mid$(TRAME_3151, 48, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(1).Text = "-:  " & binval(Mid$(TRAME_3151, 48, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(2).Text = "-:  " & binval(Mid$(TRAME_3151, 48, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(3).Text = "Speed signals different:" & binval(Mid$(TRAME_3151, 48, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(4).Text = "Speed error:" & binval(Mid$(TRAME_3151, 48, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(5).Text = "Speed intermittent:" & binval(Mid$(TRAME_3151, 48, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(6).Text = "Speed signal error:" & binval(Mid$(TRAME_3151, 48, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(7).Text = "No speed:" & binval(Mid$(TRAME_3151, 48, 2), 8)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "FLGPP2:" & Mid$(TRAME_3151, 51, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(0).Text = "-:" & binval(Mid$(TRAME_3151, 51, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(1).Text = "-:" & binval(Mid$(TRAME_3151, 51, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(2).Text = "-:" & binval(Mid$(TRAME_3151, 51, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(3).Text = "-:" & binval(Mid$(TRAME_3151, 51, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(4).Text = "Calculator defect:" & binval(Mid$(TRAME_3151, 51, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(5).Text = "-:" & binval(Mid$(TRAME_3151, 51, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(6).Text = "-:" & binval(Mid$(TRAME_3151, 51, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(7).Text = "Motor DAV CC:" & binval(Mid$(TRAME_3151, 51, 2), 8)
            ' The four trailing fields are shown raw, with no name and no bit breakdown.
            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "-:  " & Mid$(TRAME_3151, 54, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "-:  " & Mid$(TRAME_3151, 57, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "-:  " & Mid$(TRAME_3151, 60, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "-:  " & Mid$(TRAME_3151, 63, 2)
        End If

        ' This guard covers the highest position read, 43, so both conversions below get their
        ' full two characters.
        If Len(TRAME_3152) > 42 Then
            Form2.TREE_OBD.Nodes(5).Text = "Trame 3152:" & TRAME_3152
            ' The "&h" prefix makes CDec parse the two characters as hexadecimal. For "3C",
            ' driving speed is 60 × 1, shown as "0060" because "#0000" pads to at least four
            ' digits. The same byte in the engine field would give 60 × 50 = 3000.
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Driving speed:" & Format(CDec("&h" & Mid$(TRAME_3152, 39, 2)) * 1, "#0000")
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Engine speed:" & Format(CDec("&h" & Mid$(TRAME_3152, 42, 2)) * 50, "#0000")
        End If

        ' Convert flags in binary string for more convenient processing
        flgpm1 = HexToBin(Mid$(TRAME_3151, 42, 2))
        flgpm2 = HexToBin(Mid$(TRAME_3151, 45, 2))
        flgpp1 = HexToBin(Mid$(TRAME_3151, 48, 2))
        flgpp2 = HexToBin(Mid$(TRAME_3151, 51, 2))

        ' Led simulation

        Form2.L1G = "0"
        ' Lamp 1 gets the same pattern on every call, left off and right on, whatever the frames
        ' hold.
        Form2.L1D = "1"

        ' A lamp lights when its bit is set in either flag byte. While Timer2 is enabled, the else
        ' branch forces it off instead. If neither bit is set, the lamp is off.
        If Mid$(flgpp2, 5, 1) = 1 Or Mid$(flgpm2, 5, 1) = 1 Then Form2.L2G = "1" Else Form2.L2G = "0"
        If (Mid$(flgpp2, 5, 1) = "1" Or Mid$(flgpm2, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L2G = "0"
        Else
            If Mid$(flgpp2, 5, 1) = "1" Or Mid$(flgpm2, 5, 1) = "1" Then Form2.L2G = "1"
        End If
        Form2.L2D = "0"

        Form2.L3G = "0"
        ' Lamp 3 left depends only on the program field of frame 3151 being "00". Timer2 does not
        ' override it.
        If Mid$(TRAME_3151, 39, 2) = "00" Then Form2.L3G = "1"
        Form2.L3D = "0"

        Form2.L4G = "0"
        Form2.L4D = "0"

        Form2.L5G = "0"
        Form2.L5D = "0"

        ' This follows the same three-step pattern as lamp 2. The first line sets the lamp from
        ' the bit, then an enabled Timer2 turns a lit lamp back to "0". Lamp 6 left uses character
        ' 4 of the FLGPP1/FLGPM1 bit strings.
        If Mid$(flgpp1, 4, 1) = 1 Or Mid$(flgpm1, 4, 1) = 1 Then Form2.L6G = "1" Else Form2.L6G = "0"
        If (Mid$(flgpp1, 4, 1) = "1" Or Mid$(flgpm1, 4, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L6G = "0"
        Else
            If Mid$(flgpp1, 4, 1) = "1" Or Mid$(flgpm1, 4, 1) = "1" Then Form2.L6G = "1"
        End If
        Form2.L6D = "0"

        ' Lamp 7 left and lamp 9 right (below) both test character 8 of the same strings, so they
        ' always end with the same value.
        If Mid$(flgpp1, 8, 1) = 1 Or Mid$(flgpm1, 8, 1) = 1 Then Form2.L7G = "1" Else Form2.L7G = "0"
        If (Mid$(flgpp1, 8, 1) = "1" Or Mid$(flgpm1, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L7G = "0"
        Else
            If Mid$(flgpp1, 8, 1) = "1" Or Mid$(flgpm1, 8, 1) = "1" Then Form2.L7G = "1"
        End If
        Form2.L7D = "0"

        ' Lamps 8 and 9 take both sides from FLGPP1/FLGPM1 bits, unlike lamps 2, 6 and 7, whose
        ' right side is a constant "0".
        If Mid$(flgpp1, 7, 1) = 1 Or Mid$(flgpm1, 7, 1) = 1 Then Form2.L8G = "1" Else Form2.L8G = "0"
        If (Mid$(flgpp1, 7, 1) = "1" Or Mid$(flgpm1, 7, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L8G = "0"
        Else
            If Mid$(flgpp1, 7, 1) = "1" Or Mid$(flgpm1, 7, 1) = "1" Then Form2.L8G = "1"
        End If

        ' Lamp 8 right and lamp 10 left both test character 5, so they always match.
        If Mid$(flgpp1, 5, 1) = 1 Or Mid$(flgpm1, 5, 1) = 1 Then Form2.L8D = "1" Else Form2.L8D = "0"
        If (Mid$(flgpp1, 5, 1) = "1" Or Mid$(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L8D = "0"
        Else
            If Mid$(flgpp1, 5, 1) = "1" Or Mid$(flgpm1, 5, 1) = "1" Then Form2.L8D = "1"
        End If

        If Mid$(flgpp1, 6, 1) = 1 Or Mid$(flgpm1, 6, 1) = 1 Then Form2.L9G = "1" Else Form2.L9G = "0"
        If (Mid$(flgpp1, 6, 1) = "1" Or Mid$(flgpm1, 6, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9G = "0"
        Else
            If Mid$(flgpp1, 6, 1) = "1" Or Mid$(flgpm1, 6, 1) = "1" Then Form2.L9G = "1"
        End If

        If Mid$(flgpp1, 8, 1) = 1 Or Mid$(flgpm1, 8, 1) = 1 Then Form2.L9D = "1" Else Form2.L9D = "0"
        If (Mid$(flgpp1, 8, 1) = "1" Or Mid$(flgpm1, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9D = "0"
        Else
            If Mid$(flgpp1, 8, 1) = "1" Or Mid$(flgpm1, 8, 1) = "1" Then Form2.L9D = "1"
        End If

        If Mid$(flgpp1, 5, 1) = 1 Or Mid$(flgpm1, 5, 1) = 1 Then Form2.L10G = "1" Else Form2.L10G = "0"
        If (Mid$(flgpp1, 5, 1) = "1" Or Mid$(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L10G = "0"
        Else
            If Mid$(flgpp1, 5, 1) = "1" Or Mid$(flgpm1, 5, 1) = "1" Then Form2.L10G = "1"
        End If

        ' Lamp 10 right and both sides of lamp 11 are constant off.
        Form2.L10D = "0"

        Form2.L11G = "0"
        Form2.L11D = "0"

        ' Lamp 12 draws on both flag pairs: its left side comes from character 1 of FLGPP1/FLGPM1
        ' and its right side from character 8 of FLGPP2/FLGPM2.
        If Mid$(flgpp1, 1, 1) = 1 Or Mid$(flgpm1, 1, 1) = 1 Then Form2.L12G = "1" Else Form2.L12G = "0"
        If (Mid$(flgpp1, 1, 1) = "1" Or Mid$(flgpm1, 1, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12G = "0"
        Else
            If Mid$(flgpp1, 1, 1) = "1" Or Mid$(flgpm1, 1, 1) = "1" Then Form2.L12G = "1"
        End If

        If Mid$(flgpp2, 8, 1) = 1 Or Mid$(flgpm2, 8, 1) = 1 Then Form2.L12D = "1" Else Form2.L12D = "0"
        If (Mid$(flgpp2, 8, 1) = "1" Or Mid$(flgpm2, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12D = "0"
        Else
            If Mid$(flgpp2, 8, 1) = "1" Or Mid$(flgpm2, 8, 1) = "1" Then Form2.L12D = "1"
        End If

        ' Lamps 13 to 20 take no input from the frames and are reset to off on every call.
        Form2.L13G = "0"
        Form2.L13D = "0"

        Form2.L14G = "0"
        Form2.L14D = "0"

        Form2.L15G = "0"
        Form2.L15D = "0"

        Form2.L16G = "0"
        Form2.L16D = "0"

        Form2.L17G = "0"
        Form2.L17D = "0"

        Form2.L18G = "0"
        Form2.L18D = "0"

        Form2.L19G = "0"
        Form2.L19D = "0"

        Form2.L20G = "0"
        Form2.L20D = "0"

    End Sub

End Module
