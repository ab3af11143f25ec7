' Decodes a fixed series of diagnostic replies into the text of Form2's TREE_OBD nodes, then sets
' Form2's L indicator fields for the page chosen in ComboBox_Page. Each reply comes from its own
' read_trame_6E21xx call and is stored in the TRAME_21xx variable named for its frame. The reply
' is a hex text string: fixed character positions are cut out with Mid$, read as hex through CDec
' with an "&h" prefix, then scaled and formatted. Flag bytes appear both as two raw hex characters
' and as eight child entries produced by binval. Each read is followed at once by its display
' block, and the indicator step runs last, using flgpp1, etain1 and etain3 as they stand at that
' moment.
Partial Module Fiche_63
    ''' <summary>
    ''' Reads each diagnostic frame in turn, 21A2 to 21AF and then 21C1 to 21C6, and writes the
    ''' decoded fields into fixed nodes of TREE_OBD. It then sets the warning indicator fields for
    ''' the variant chosen in ComboBox_Page. Each frame is handled on its own: a failed read skips only
    ''' that frame's block, and its nodes keep whatever text they held before. Frame 21A2 is
    ''' top-level node 6 and each following frame is one node higher, ending with 21C6 at node 25.
    ''' The tree must already contain these nodes and every child index written below, because the
    ''' TreeNodeCollection indexer throws ArgumentOutOfRangeException for a missing index.
    ''' </summary>
    Public Sub Fill_Fiche_63_S()
        'Lecture ET2 1ere Trame
        TRAME_21A2 = read_trame_6E21A2()
        ' A reply too short for the last field converted below, such as a negative response,
        ' counts as no data, and the whole block is skipped. Every field is taken at a fixed
        ' character position. Each frame below is checked the same way.
        If Len(TRAME_21A2) > 99 Then
            ' The top node shows the whole reply after its label, so the raw hex can be checked
            ' against the decoded children. Fields start at position 36, and each later one sits
            ' three characters further on (36, 39, 42, ...). Each two-character hex byte is
            ' therefore followed by one character that is never read.
            Form2.TREE_OBD.Nodes(6).Text = "Trame 21A2:" & TRAME_21A2
            ' The parent shows the state byte as its two raw characters. Its two children decode
            ' that same byte in two different ways, so all three nodes must stay under Nodes(0) of
            ' the frame.
            Form2.TREE_OBD.Nodes(6).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A2, 36, 2)
            ' Prefixing "&h" makes CDec read the text as hexadecimal, and "#00" pads to at least
            ' two digits: "05" shows "05" and "3A" (58) shows "58". CDec throws on characters that
            ' are not hex digits, and nothing in this Sub catches it. One malformed field
            ' therefore ends the call, skipping the later frames and the indicator step, while
            ' nodes already written keep their new text.
            Form2.TREE_OBD.Nodes(6).Nodes(0).Nodes(0).Text = "ET2 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A2, 36, 2)), "#00")
            ' Length 1 takes only character 37, the second character of the state byte. For "3A"
            ' this gives CDec("&hA") = 10, shown "10", so this value always lies between 0 and 15.
            Form2.TREE_OBD.Nodes(6).Nodes(0).Nodes(1).Text = "ET2 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A2, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(6).Nodes(1).Text = "Gearbox lever:" & Format(CDec("&h" & Mid$(TRAME_21A2, 39, 2)), "#000")
            ' Speed-type fields are the raw byte times 32: "5A" = 90 gives 2880, shown "2880". The
            ' byte range 00 to FF maps to 0 to 8160 in steps of 32, and "#0000" pads small
            ' results, so "01" shows "0032".
            Form2.TREE_OBD.Nodes(6).Nodes(2).Text = "RPM Turbine:" & Format(CDec("&h" & Mid$(TRAME_21A2, 42, 2)) * 32, "#0000")
            ' Same times-32 scaling, but "#000" pads only to three digits: "0A" = 10 gives 320,
            ' shown "320" rather than "0320". A format pattern never truncates, so 8160 still
            ' shows all four digits.
            Form2.TREE_OBD.Nodes(6).Nodes(3).Text = "RPM Max:" & Format(CDec("&h" & Mid$(TRAME_21A2, 45, 2)) * 32, "#000")

            Form2.TREE_OBD.Nodes(6).Nodes(4).Text = "RPM Top de passage:" & Format(CDec("&h" & Mid$(TRAME_21A2, 48, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(6).Nodes(5).Text = "RPM Start weakening:" & Format(CDec("&h" & Mid$(TRAME_21A2, 51, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(6).Nodes(6).Text = "RPM Final weakening:" & Format(CDec("&h" & Mid$(TRAME_21A2, 54, 2)) * 32, "#0000")
            ' The time field uses the same factor of 32 as the speed fields, so "02" shows "0064"
            ' and the step between readable values is 32.
            Form2.TREE_OBD.Nodes(6).Nodes(7).Text = "Time torque weakening:" & Format(CDec("&h" & Mid$(TRAME_21A2, 57, 2)) * 32, "#0000")
            ' Unscaled bytes are shown in decimal padded to three digits: "1F" = 31 shows "031",
            ' and "FF" shows "255".
            Form2.TREE_OBD.Nodes(6).Nodes(8).Text = "Temporisation:" & Format(CDec("&h" & Mid$(TRAME_21A2, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(6).Nodes(9).Text = "Position Pedal Actual:" & Format(CDec("&h" & Mid$(TRAME_21A2, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(6).Nodes(10).Text = "Position Pedal Fictif:" & Format(CDec("&h" & Mid$(TRAME_21A2, 66, 2)), "#000")
            ' The parent shows the flag byte as two raw hex characters. The same two characters
            ' then go to binval eight times, with positions 1 to 8, one per child node in child
            ' order 0 to 7.
            Form2.TREE_OBD.Nodes(6).Nodes(11).Text = "Flags Systeme 2:" & Mid$(TRAME_21A2, 66, 2)
            ' Children labelled "-" or with an empty label still receive their binval result, so
            ' every flag group keeps exactly eight children, and the tree must provide all eight.
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(0).Text = "-:" & binval(Mid$(TRAME_21A2, 66, 2), 1)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(1).Text = "Regime max:" & binval(Mid$(TRAME_21A2, 66, 2), 2)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(2).Text = "Anticalage:" & binval(Mid$(TRAME_21A2, 66, 2), 3)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(3).Text = "Emballement regime turbine:" & binval(Mid$(TRAME_21A2, 66, 2), 4)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(4).Text = "Tempo securite pontage:" & binval(Mid$(TRAME_21A2, 66, 2), 5)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(5).Text = "TON final:" & binval(Mid$(TRAME_21A2, 66, 2), 6)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(6).Text = "Tempo initiale termine:" & binval(Mid$(TRAME_21A2, 66, 2), 7)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Nodes(7).Text = "Glissement convertiseur:" & binval(Mid$(TRAME_21A2, 66, 2), 8)

            ' Flags Sortie 1 is decoded from the byte at position 69 in the same eight-child way.
            ' Only the labels differ from the group above.
            Form2.TREE_OBD.Nodes(6).Nodes(12).Text = "Flags Sortie 1:" & Mid$(TRAME_21A2, 69, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(0).Text = "Estompage:" & binval(Mid$(TRAME_21A2, 69, 2), 1)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(1).Text = "Climatisation:" & binval(Mid$(TRAME_21A2, 69, 2), 2)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(2).Text = "OBD:" & binval(Mid$(TRAME_21A2, 69, 2), 3)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(3).Text = "-:" & binval(Mid$(TRAME_21A2, 69, 2), 4)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(4).Text = "Alimentation EVS:" & binval(Mid$(TRAME_21A2, 69, 2), 5)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(5).Text = "Huile veille:" & binval(Mid$(TRAME_21A2, 69, 2), 6)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(6).Text = "Temperature huile trop chaud:" & binval(Mid$(TRAME_21A2, 69, 2), 7)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Nodes(7).Text = "Voyant:" & binval(Mid$(TRAME_21A2, 69, 2), 8)

            ' Flags Sortie 2 at position 72 has four unlabelled children (positions 1, 2, 7 and
            ' 8), which are still written so that the child indexes line up with the binval
            ' positions.
            Form2.TREE_OBD.Nodes(6).Nodes(13).Text = "Flags Sortie 2:" & Mid$(TRAME_21A2, 72, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(0).Text = ":" & binval(Mid$(TRAME_21A2, 72, 2), 1)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(1).Text = ":" & binval(Mid$(TRAME_21A2, 72, 2), 2)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(2).Text = "Defaut CO EVS:" & binval(Mid$(TRAME_21A2, 72, 2), 3)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(3).Text = "Pontage impossible:" & binval(Mid$(TRAME_21A2, 72, 2), 4)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(4).Text = "Inhibit diag:" & binval(Mid$(TRAME_21A2, 72, 2), 5)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(5).Text = "Init estompage:" & binval(Mid$(TRAME_21A2, 72, 2), 6)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(6).Text = ":" & binval(Mid$(TRAME_21A2, 72, 2), 7)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Nodes(7).Text = ":" & binval(Mid$(TRAME_21A2, 72, 2), 8)

            ' Regime turbine at position 75 is another times-32 value: "7D" = 125 gives 4000,
            ' shown "4000".
            Form2.TREE_OBD.Nodes(6).Nodes(14).Text = "Regime turbine:" & Format(CDec("&h" & Mid$(TRAME_21A2, 75, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(6).Nodes(15).Text = "Coefficient initial:" & Format(CDec("&h" & Mid$(TRAME_21A2, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(6).Nodes(16).Text = "Coefficient final:" & Format(CDec("&h" & Mid$(TRAME_21A2, 81, 2)), "#000")

            ' Flags Sortie 3 at position 84 follows the same pattern: raw hex on the parent and
            ' binval positions 1 to 8 on children 0 to 7.
            Form2.TREE_OBD.Nodes(6).Nodes(17).Text = "Flags Sortie 3:" & Mid$(TRAME_21A2, 84, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(0).Text = ":" & binval(Mid$(TRAME_21A2, 84, 2), 1)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(1).Text = "Contact de frein:" & binval(Mid$(TRAME_21A2, 84, 2), 2)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(2).Text = "Route glissante:" & binval(Mid$(TRAME_21A2, 84, 2), 3)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(3).Text = "Pos pl:" & binval(Mid$(TRAME_21A2, 84, 2), 4)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(4).Text = "Anti-coup:" & binval(Mid$(TRAME_21A2, 84, 2), 5)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(5).Text = "Blocage de roue:" & binval(Mid$(TRAME_21A2, 84, 2), 6)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(6).Text = ":" & binval(Mid$(TRAME_21A2, 84, 2), 7)
            Form2.TREE_OBD.Nodes(6).Nodes(17).Nodes(7).Text = ":" & binval(Mid$(TRAME_21A2, 84, 2), 8)

            ' The four correction bytes and the pressure byte are unscaled decimals. Here
            ' "Pression" is a plain count, whereas frames 21A3 to 21A5 multiply their pressure
            ' fields by 0.1.
            Form2.TREE_OBD.Nodes(6).Nodes(18).Text = "Correction 1-2:" & Format(CDec("&h" & Mid$(TRAME_21A2, 87, 2)), "#000")
            Form2.TREE_OBD.Nodes(6).Nodes(19).Text = "Correction 2-3:" & Format(CDec("&h" & Mid$(TRAME_21A2, 90, 2)), "#000")
            Form2.TREE_OBD.Nodes(6).Nodes(20).Text = "Correction 2-4:" & Format(CDec("&h" & Mid$(TRAME_21A2, 93, 2)), "#000")
            Form2.TREE_OBD.Nodes(6).Nodes(21).Text = "Correction 3-4:" & Format(CDec("&h" & Mid$(TRAME_21A2, 96, 2)), "#000")
            ' Position 99 with length 2 reads characters 99 and 100, so this field needs a reply
            ' of at least 100 characters, which is what Len > 99 guarantees.
            Form2.TREE_OBD.Nodes(6).Nodes(22).Text = "Pression:" & Format(CDec("&h" & Mid$(TRAME_21A2, 99, 2)), "#000")
        End If


        'Lecture ET3

        TRAME_21A3 = read_trame_6E21A3()
        ' Len > 93 means at least 94 characters, which is enough for Mid$ at position 93 with
        ' length 2, the last field of this frame that goes through CDec. Len of a Nothing string
        ' is 0, so a Nothing reply is skipped exactly like an empty one.
        If Len(TRAME_21A3) > 93 Then
            Form2.TREE_OBD.Nodes(7).Text = "Trame 21A3:" & TRAME_21A3
            Form2.TREE_OBD.Nodes(7).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A3, 36, 2)
            ' Every frame repeats this state decoding at positions 36 and 37, each under its own
            ' label. A new frame block must keep the same parent and two children under Nodes(0).
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(0).Text = "ET3 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A3, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(1).Text = "ET3 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A3, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(7).Nodes(1).Text = "Position pedal:" & Format(CDec("&h" & Mid$(TRAME_21A3, 39, 2)), "#000")
            ' Engine speed uses the times-32 scaling: "4B" = 75 gives 2400.
            Form2.TREE_OBD.Nodes(7).Nodes(2).Text = "RPM motor:" & Format(CDec("&h" & Mid$(TRAME_21A3, 42, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(7).Nodes(3).Text = "RPM turbine:" & Format(CDec("&h" & Mid$(TRAME_21A3, 45, 2)) * 32, "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(4).Text = "Glissement moteur turbine:" & Format(CDec("&h" & Mid$(TRAME_21A3, 48, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(7).Nodes(5).Text = "Coefficient glissement:" & Format(CDec("&h" & Mid$(TRAME_21A3, 51, 2)), "#0000")
            ' Torque fields here are the raw byte times 2 with no offset: "64" = 100 gives 200,
            ' shown "0200". The range is 0 to 510 in steps of 2.
            Form2.TREE_OBD.Nodes(7).Nodes(6).Text = "Couple moteur injection:" & Format(CDec("&h" & Mid$(TRAME_21A3, 54, 2)) * 2, "#0000")
            Form2.TREE_OBD.Nodes(7).Nodes(7).Text = "Couple moteur:" & Format(CDec("&h" & Mid$(TRAME_21A3, 57, 2)) * 2, "#0000")
            Form2.TREE_OBD.Nodes(7).Nodes(8).Text = "Couple turbine top mesure:" & Format(CDec("&h" & Mid$(TRAME_21A3, 60, 2)) * 2, "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(9).Text = "Couple turbine top calcule:" & Format(CDec("&h" & Mid$(TRAME_21A3, 63, 2)) * 2, "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(10).Text = "Couple turbine calcule:" & Format(CDec("&h" & Mid$(TRAME_21A3, 66, 2)) * 2, "#000")
            ' Pressure fields are scaled by 0.1 and formatted with "#00.0", giving one decimal
            ' place and at least two integer digits. "7D" = 125 gives 12.5, shown "12.5", and "05"
            ' gives 0.5, shown "00.5". The top value is 25.5.
            Form2.TREE_OBD.Nodes(7).Nodes(11).Text = "Pression:" & Format(CDec("&h" & Mid$(TRAME_21A3, 66, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(7).Nodes(12).Text = "Pression:" & Format(CDec("&h" & Mid$(TRAME_21A3, 69, 2)) * 0.1, "#00.0")

            ' Oil pressure in this frame is unscaled and shown as a three-digit count, unlike the
            ' 0.1-scaled pressure fields on either side of it.
            Form2.TREE_OBD.Nodes(7).Nodes(13).Text = "Oil pressure:" & Format(CDec("&h" & Mid$(TRAME_21A3, 72, 2)), "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(14).Text = "Pression consigne:" & Format(CDec("&h" & Mid$(TRAME_21A3, 75, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(7).Nodes(15).Text = "Position pedal:" & Format(CDec("&h" & Mid$(TRAME_21A3, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(16).Text = "Ton EVM:" & Format(CDec("&h" & Mid$(TRAME_21A3, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(17).Text = "Ton:" & Format(CDec("&h" & Mid$(TRAME_21A3, 84, 2)), "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(18).Text = "Compteur defauts pression:" & Format(CDec("&h" & Mid$(TRAME_21A3, 87, 2)), "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(19).Text = "Compteur defauts correctif:" & Format(CDec("&h" & Mid$(TRAME_21A3, 90, 2)), "#000")
            Form2.TREE_OBD.Nodes(7).Nodes(20).Text = "Ecart de pression:" & Format(CDec("&h" & Mid$(TRAME_21A3, 93, 2)), "#000")
            ' Fault flags at position 96 are shown as raw hex on the parent and split by binval
            ' into eight children, labelled Pression de ligne to Erreur sur terme for positions 1
            ' to 8.
            Form2.TREE_OBD.Nodes(7).Nodes(21).Text = "Flags panne:" & Mid$(TRAME_21A3, 96, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(0).Text = "Pression de ligne:" & binval(Mid$(TRAME_21A3, 96, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(1).Text = "Ton impose:" & binval(Mid$(TRAME_21A3, 96, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(2).Text = "Limitation auto adaption:" & binval(Mid$(TRAME_21A3, 96, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(3).Text = "Limitation integrale:" & binval(Mid$(TRAME_21A3, 96, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(4).Text = "Condition auto adaption:" & binval(Mid$(TRAME_21A3, 96, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(5).Text = "Pression consigne:" & binval(Mid$(TRAME_21A3, 96, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(6).Text = "Erreur pression:" & binval(Mid$(TRAME_21A3, 96, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(21).Nodes(7).Text = "Erreur sur terme:" & binval(Mid$(TRAME_21A3, 96, 2), 8)

        End If
        'Lecture ET4
        TRAME_21A4 = read_trame_6E21A4()
        ' Needs at least 109 characters, so that the last field, at position 108, has both of its
        ' characters.
        If Len(TRAME_21A4) > 108 Then
            Form2.TREE_OBD.Nodes(8).Text = "Trame 21A4:" & TRAME_21A4
            Form2.TREE_OBD.Nodes(8).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A4, 36, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(0).Nodes(0).Text = "ET4 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A4, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(8).Nodes(0).Nodes(1).Text = "ET4 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A4, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(8).Nodes(1).Text = "RPM moteur:" & Format(CDec("&h" & Mid$(TRAME_21A4, 39, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(8).Nodes(2).Text = "RPM turbine:" & Format(CDec("&h" & Mid$(TRAME_21A4, 42, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(8).Nodes(3).Text = "Consigne de glissement:" & Format(CDec("&h" & Mid$(TRAME_21A4, 45, 2)), "#000")
            ' Scaled by 0.1 as in 21A3: "32" = 50 shows "05.0".
            Form2.TREE_OBD.Nodes(8).Nodes(4).Text = "Pression consigne:" & Format(CDec("&h" & Mid$(TRAME_21A4, 48, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(8).Nodes(5).Text = "Pression d huile:" & Format(CDec("&h" & Mid$(TRAME_21A4, 51, 2)) * 0.1, "#00.0")
            ' Temperatures subtract 50 from the byte, so the range is -50 to 205. "5A" = 90 shows
            ' "040", and "1E" = 30 gives -20, which "#000" shows as "-020" because the sign goes
            ' before the padded digits.
            Form2.TREE_OBD.Nodes(8).Nodes(6).Text = "Temperature d huile:" & Format(CDec("&h" & Mid$(TRAME_21A4, 54, 2)) - 50, "#000")
            Form2.TREE_OBD.Nodes(8).Nodes(7).Text = "Temperature d eau:" & Format(CDec("&h" & Mid$(TRAME_21A4, 57, 2)) - 50, "#000")
            Form2.TREE_OBD.Nodes(8).Nodes(8).Text = "Ton EVLU:" & Format(CDec("&h" & Mid$(TRAME_21A4, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(8).Nodes(9).Text = "Ton EVLU poids forts:" & Format(CDec("&h" & Mid$(TRAME_21A4, 63, 2)), "#000")

            ' Tree order and offset order differ in this frame: node 11 reads position 69, node 12
            ' reads position 96, and nodes 13 to 16 read positions 99 to 108. A child's index
            ' therefore does not tell its position in the reply.
            Form2.TREE_OBD.Nodes(8).Nodes(10).Text = "Flags Systeme 2:" & Mid$(TRAME_21A4, 66, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(0).Text = "-:" & binval(Mid$(TRAME_21A4, 66, 2), 1)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(1).Text = "Regime max:" & binval(Mid$(TRAME_21A4, 66, 2), 2)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(2).Text = "Anticalage:" & binval(Mid$(TRAME_21A4, 66, 2), 3)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(3).Text = "Emballement regime turbine:" & binval(Mid$(TRAME_21A4, 66, 2), 4)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(4).Text = "Tempo securite pontage:" & binval(Mid$(TRAME_21A4, 66, 2), 5)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(5).Text = "TON final:" & binval(Mid$(TRAME_21A4, 66, 2), 6)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(6).Text = "Tempo initiale termine:" & binval(Mid$(TRAME_21A4, 66, 2), 7)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Nodes(7).Text = "Glissement convertiseur:" & binval(Mid$(TRAME_21A4, 66, 2), 8)

            ' Flags Systeme 1 at position 69 uses the same eight-child layout. Kick down through
            ' Sport map to binval positions 1 to 8 in order.
            Form2.TREE_OBD.Nodes(8).Nodes(11).Text = "Flags Systeme 1:" & Mid$(TRAME_21A4, 69, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(0).Text = "Kick down:" & binval(Mid$(TRAME_21A4, 69, 2), 1)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(1).Text = "CMF:" & binval(Mid$(TRAME_21A4, 69, 2), 2)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(2).Text = "Under drive:" & binval(Mid$(TRAME_21A4, 69, 2), 3)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(3).Text = "ASR:" & binval(Mid$(TRAME_21A4, 69, 2), 4)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(4).Text = "PNA:" & binval(Mid$(TRAME_21A4, 69, 2), 5)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(5).Text = "Temporasation:" & binval(Mid$(TRAME_21A4, 69, 2), 6)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(6).Text = "Neige:" & binval(Mid$(TRAME_21A4, 69, 2), 7)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Nodes(7).Text = "Sport:" & binval(Mid$(TRAME_21A4, 69, 2), 8)

            Form2.TREE_OBD.Nodes(8).Nodes(12).Text = "Flags panne:" & Mid$(TRAME_21A4, 96, 2)
            ' The fault-flag labels are the same as in 21A3, so a given child index means the same
            ' binval position in both frames.
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(0).Text = "Pression de ligne:" & binval(Mid$(TRAME_21A4, 96, 2), 1)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(1).Text = "Ton impose:" & binval(Mid$(TRAME_21A4, 96, 2), 2)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(2).Text = "Limitation auto adaption:" & binval(Mid$(TRAME_21A4, 96, 2), 3)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(3).Text = "Limitation integrale:" & binval(Mid$(TRAME_21A4, 96, 2), 4)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(4).Text = "Condition auto adaption:" & binval(Mid$(TRAME_21A4, 96, 2), 5)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(5).Text = "Pression consigne:" & binval(Mid$(TRAME_21A4, 96, 2), 6)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(6).Text = "Erreur pression:" & binval(Mid$(TRAME_21A4, 96, 2), 7)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Nodes(7).Text = "Erreur sur terme:" & binval(Mid$(TRAME_21A4, 96, 2), 8)

            ' Selector position is an unscaled byte shown as a three-digit decimal, for example
            ' "03" as "003".
            Form2.TREE_OBD.Nodes(8).Nodes(13).Text = "Position selecteur de vitesse:" & Format(CDec("&h" & Mid$(TRAME_21A4, 99, 2)), "#000")
            ' Flags Sortie 2 at position 102 mirrors the group of the same name in 21A2, including
            ' its four unlabelled children.
            Form2.TREE_OBD.Nodes(8).Nodes(14).Text = "Flags Sortie 2:" & Mid$(TRAME_21A4, 102, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(0).Text = ":" & binval(Mid$(TRAME_21A4, 102, 2), 1)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(1).Text = ":" & binval(Mid$(TRAME_21A4, 102, 2), 2)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(2).Text = "Defaut CO EVS:" & binval(Mid$(TRAME_21A4, 102, 2), 3)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(3).Text = "Pontage impossible:" & binval(Mid$(TRAME_21A4, 102, 2), 4)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(4).Text = "Inhibit diag:" & binval(Mid$(TRAME_21A4, 102, 2), 5)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(5).Text = "Init estompage:" & binval(Mid$(TRAME_21A4, 102, 2), 6)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(6).Text = ":" & binval(Mid$(TRAME_21A4, 102, 2), 7)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Nodes(7).Text = ":" & binval(Mid$(TRAME_21A4, 102, 2), 8)

            Form2.TREE_OBD.Nodes(8).Nodes(15).Text = "Flags Systeme 3:" & Mid$(TRAME_21A4, 105, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(0).Text = ":" & binval(Mid$(TRAME_21A4, 105, 2), 1)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(1).Text = "Contact de frein:" & binval(Mid$(TRAME_21A4, 105, 2), 2)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(2).Text = "Route glissante:" & binval(Mid$(TRAME_21A4, 105, 2), 3)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(3).Text = "Pos pied levee:" & binval(Mid$(TRAME_21A4, 105, 2), 4)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(4).Text = "Anticoup:" & binval(Mid$(TRAME_21A4, 105, 2), 5)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(5).Text = "Blocage de roue:" & binval(Mid$(TRAME_21A4, 105, 2), 6)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(6).Text = ":" & binval(Mid$(TRAME_21A4, 105, 2), 7)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Nodes(7).Text = ":" & binval(Mid$(TRAME_21A4, 105, 2), 8)

            ' The last field of the frame, at position 108, reads characters 108 and 109, which is
            ' why the guard requires Len > 108.
            Form2.TREE_OBD.Nodes(8).Nodes(16).Text = "Regime turbine derive:" & Format(CDec("&h" & Mid$(TRAME_21A4, 108, 2)) * 32, "#0000")
        End If
        'Lecture ET5
        TRAME_21A5 = read_trame_6E21A5()
        ' Same 109-character minimum as 21A4, again set by the field at position 108.
        If Len(TRAME_21A5) > 108 Then
            Form2.TREE_OBD.Nodes(9).Text = "Trame 21A5:" & TRAME_21A5
            Form2.TREE_OBD.Nodes(9).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A5, 36, 2)
            Form2.TREE_OBD.Nodes(9).Nodes(0).Nodes(0).Text = "ET5 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A5, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(9).Nodes(0).Nodes(1).Text = "ET5 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A5, 37, 1)), "#00")
            ' Five pressure values, each scaled by 0.1 with one decimal: "64" = 100 shows "10.0".
            Form2.TREE_OBD.Nodes(9).Nodes(1).Text = "Pression consigne poids fables:" & Format(CDec("&h" & Mid$(TRAME_21A5, 39, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(9).Nodes(2).Text = "Pression d huile:" & Format(CDec("&h" & Mid$(TRAME_21A5, 42, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(9).Nodes(3).Text = "Pression consigne corrige:" & Format(CDec("&h" & Mid$(TRAME_21A5, 45, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(9).Nodes(4).Text = "Pression consigne:" & Format(CDec("&h" & Mid$(TRAME_21A5, 48, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(9).Nodes(5).Text = "Pression d huile:" & Format(CDec("&h" & Mid$(TRAME_21A5, 51, 2)) * 0.1, "#00.0")
            Form2.TREE_OBD.Nodes(9).Nodes(6).Text = "Temperature d huile:" & Format(CDec("&h" & Mid$(TRAME_21A5, 54, 2)) - 50, "#000")

            ' In this frame the fault-flag byte is at position 57, not 96 as in 21A3 and 21A4. The
            ' eight labels and their binval positions are unchanged.
            Form2.TREE_OBD.Nodes(9).Nodes(7).Text = "Flags panne:" & Mid$(TRAME_21A5, 57, 2)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(0).Text = "Pression de ligne:" & binval(Mid$(TRAME_21A5, 57, 2), 1)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(1).Text = "Ton impose:" & binval(Mid$(TRAME_21A5, 57, 2), 2)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(2).Text = "Limitation auto adaption:" & binval(Mid$(TRAME_21A5, 57, 2), 3)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(3).Text = "Limitation integrale:" & binval(Mid$(TRAME_21A5, 57, 2), 4)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(4).Text = "Condition auto adaption:" & binval(Mid$(TRAME_21A5, 57, 2), 5)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(5).Text = "Pression consigne:" & binval(Mid$(TRAME_21A5, 57, 2), 6)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(6).Text = "Erreur pression:" & binval(Mid$(TRAME_21A5, 57, 2), 7)
            Form2.TREE_OBD.Nodes(9).Nodes(7).Nodes(7).Text = "Erreur sur terme:" & binval(Mid$(TRAME_21A5, 57, 2), 8)

            ' Engine speed at position 60 is times 32: "50" = 80 gives 2560.
            Form2.TREE_OBD.Nodes(9).Nodes(8).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21A5, 60, 2)) * 32, "#0000")
            ' Sixteen unscaled bytes at positions 63 to 108, one every three characters, fill
            ' nodes 9 to 24. The labels step by 0.8 from 0.8 to 12.8, and each value is a
            ' three-digit decimal, so "40" = 64 shows "064".
            Form2.TREE_OBD.Nodes(9).Nodes(9).Text = "0.8 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(10).Text = "1.6 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 66, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(11).Text = "2.4 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(12).Text = "3.2 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 72, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(13).Text = "4.0 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 75, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(14).Text = "4.8 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(15).Text = "5.6 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(16).Text = "6.4 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 84, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(17).Text = "7.2 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 87, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(18).Text = "8.0 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 90, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(19).Text = "8.8 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 93, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(20).Text = "9.6 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 96, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(21).Text = "10.4 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 99, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(22).Text = "11.2 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 102, 2)), "#000")
            Form2.TREE_OBD.Nodes(9).Nodes(23).Text = "12.0 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 105, 2)), "#000")
            ' Position 108 closes the table and sets the Len > 108 guard for this frame.
            Form2.TREE_OBD.Nodes(9).Nodes(24).Text = "12.8 bars:" & Format(CDec("&h" & Mid$(TRAME_21A5, 108, 2)), "#000")




        End If
        'Lecture ET6
        TRAME_21A6 = read_trame_6E21A6()
        ' The guard covers the converted field at position 90, which needs at least 91 characters.
        If Len(TRAME_21A6) > 90 Then

            Form2.TREE_OBD.Nodes(10).Text = "Trame 21A6:" & TRAME_21A6
            Form2.TREE_OBD.Nodes(10).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A6, 36, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(0).Nodes(0).Text = "ET6 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A6, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(10).Nodes(0).Nodes(1).Text = "ET6 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A6, 37, 1)), "#00")
            ' The selector byte and the program fields that follow are unscaled bytes shown in
            ' decimal.
            Form2.TREE_OBD.Nodes(10).Nodes(1).Text = "Position selecteur:" & Format(CDec("&h" & Mid$(TRAME_21A6, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(2).Text = "Programme conducteur:" & Format(CDec("&h" & Mid$(TRAME_21A6, 42, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(3).Text = "Programme de charge:" & Format(CDec("&h" & Mid$(TRAME_21A6, 45, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(4).Text = "Programme LAA:" & Format(CDec("&h" & Mid$(TRAME_21A6, 48, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(5).Text = "Programme final:" & Format(CDec("&h" & Mid$(TRAME_21A6, 51, 2)), "#000")

            Form2.TREE_OBD.Nodes(10).Nodes(6).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21A6, 54, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(7).Text = "Distance de sortie:" & Format(CDec("&h" & Mid$(TRAME_21A6, 57, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(8).Text = "Position pedal moyenne:" & Format(CDec("&h" & Mid$(TRAME_21A6, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(9).Text = "Derivee moyenne:" & Format(CDec("&h" & Mid$(TRAME_21A6, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(10).Text = "Derivee instanee:" & Format(CDec("&h" & Mid$(TRAME_21A6, 66, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(11).Text = "Position pedale:" & Format(CDec("&h" & Mid$(TRAME_21A6, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(12).Text = "Vitesse:" & Format(CDec("&h" & Mid$(TRAME_21A6, 72, 2)), "#000")
            ' Engine speed is the only times-32 field in this frame: "50" = 80 gives 2560, shown
            ' "2560".
            Form2.TREE_OBD.Nodes(10).Nodes(13).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21A6, 75, 2)) * 32, "#0000")

            Form2.TREE_OBD.Nodes(10).Nodes(14).Text = "Parametre de conduite:" & Format(CDec("&h" & Mid$(TRAME_21A6, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(15).Text = "Parametre de charge:" & Format(CDec("&h" & Mid$(TRAME_21A6, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(16).Text = "Difference de coupe:" & Format(CDec("&h" & Mid$(TRAME_21A6, 84, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(17).Text = "Difference de couple moyenne:" & Format(CDec("&h" & Mid$(TRAME_21A6, 87, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(18).Text = "Derivee instanee position pedale:" & Format(CDec("&h" & Mid$(TRAME_21A6, 90, 2)), "#000")

            ' The flag groups in this frame read positions 93 and 96, after the last decimal
            ' field. Each group is displayed as raw hex with eight binval children.
            Form2.TREE_OBD.Nodes(10).Nodes(19).Text = "Flags Systeme 1:" & Mid$(TRAME_21A6, 93, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(0).Text = "Kick down:" & binval(Mid$(TRAME_21A6, 93, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(1).Text = "CMF:" & binval(Mid$(TRAME_21A6, 93, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(2).Text = "Under drive:" & binval(Mid$(TRAME_21A6, 93, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(3).Text = "ASR:" & binval(Mid$(TRAME_21A6, 93, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(4).Text = "PNA:" & binval(Mid$(TRAME_21A6, 93, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(5).Text = "Temporasation:" & binval(Mid$(TRAME_21A6, 93, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(6).Text = "Neige:" & binval(Mid$(TRAME_21A6, 93, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Nodes(7).Text = "Sport:" & binval(Mid$(TRAME_21A6, 93, 2), 8)

            Form2.TREE_OBD.Nodes(10).Nodes(20).Text = "Flags Systeme 2:" & Mid$(TRAME_21A6, 93, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(0).Text = "-:" & binval(Mid$(TRAME_21A6, 93, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(1).Text = "Regime max:" & binval(Mid$(TRAME_21A6, 93, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(2).Text = "Anticalage:" & binval(Mid$(TRAME_21A6, 93, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(3).Text = "Emballement regime turbine:" & binval(Mid$(TRAME_21A6, 93, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(4).Text = "Tempo securite pontage:" & binval(Mid$(TRAME_21A6, 93, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(5).Text = "TON final:" & binval(Mid$(TRAME_21A6, 93, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(6).Text = "Tempo initiale termine:" & binval(Mid$(TRAME_21A6, 93, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Nodes(7).Text = "Glissement convertiseur:" & binval(Mid$(TRAME_21A6, 93, 2), 8)

            ' Flags Systeme 3 uses the brake, slippery-road, foot-lifted, anti-jerk and wheel-lock
            ' labels at binval positions 2 to 6, with positions 1, 7 and 8 unlabelled.
            Form2.TREE_OBD.Nodes(10).Nodes(21).Text = "Flags Systeme 3:" & Mid$(TRAME_21A6, 96, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(0).Text = ":" & binval(Mid$(TRAME_21A6, 96, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(1).Text = "Contact de frein:" & binval(Mid$(TRAME_21A6, 96, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(2).Text = "Route glissante:" & binval(Mid$(TRAME_21A6, 96, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(3).Text = "Pos pied levee:" & binval(Mid$(TRAME_21A6, 96, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(4).Text = "Anticoup:" & binval(Mid$(TRAME_21A6, 96, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(5).Text = "Blocage de roue:" & binval(Mid$(TRAME_21A6, 96, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(6).Text = ":" & binval(Mid$(TRAME_21A6, 96, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Nodes(7).Text = ":" & binval(Mid$(TRAME_21A6, 96, 2), 8)


        End If
        'Lecture ET7
        TRAME_21A7 = read_trame_6E21A7()
        ' Needs 97 characters, because the Flags Systeme 1 header at position 96 goes through
        ' CDec.
        If Len(TRAME_21A7) > 96 Then

            Form2.TREE_OBD.Nodes(11).Text = "Trame 21A7:" & TRAME_21A7
            Form2.TREE_OBD.Nodes(11).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A7, 36, 2)
            Form2.TREE_OBD.Nodes(11).Nodes(0).Nodes(0).Text = "ET7 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A7, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(11).Nodes(0).Nodes(1).Text = "ET7 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A7, 37, 1)), "#00")
            ' The program and distance fields are unscaled decimals; only the two speeds at
            ' positions 57 and 60 use the factor of 32.
            Form2.TREE_OBD.Nodes(11).Nodes(1).Text = "Programme conducteur:" & Format(CDec("&h" & Mid$(TRAME_21A7, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(2).Text = "Programme de charge:" & Format(CDec("&h" & Mid$(TRAME_21A7, 42, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(3).Text = "Programme final:" & Format(CDec("&h" & Mid$(TRAME_21A7, 45, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(4).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21A7, 48, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(5).Text = "Distance de sortie:" & Format(CDec("&h" & Mid$(TRAME_21A7, 51, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(6).Text = "Vitesse vehicule:" & Format(CDec("&h" & Mid$(TRAME_21A7, 54, 2)), "#000")
            ' Times 32 as elsewhere: "64" = 100 gives 3200.
            Form2.TREE_OBD.Nodes(11).Nodes(7).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21A7, 57, 2)) * 32, "#0000")

            Form2.TREE_OBD.Nodes(11).Nodes(8).Text = "Regime turbine:" & Format(CDec("&h" & Mid$(TRAME_21A7, 60, 2)) * 32, "#0000")
            ' The slip and torque fields in this frame are unscaled, unlike 21A3, where torques
            ' are doubled. Here "64" shows "100".
            Form2.TREE_OBD.Nodes(11).Nodes(9).Text = "Glisemment de turbine:" & Format(CDec("&h" & Mid$(TRAME_21A7, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(10).Text = "Position pedal:" & Format(CDec("&h" & Mid$(TRAME_21A7, 66, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(11).Text = "Derivee instanee position pedal:" & Format(CDec("&h" & Mid$(TRAME_21A7, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(12).Text = "Couple moteur:" & Format(CDec("&h" & Mid$(TRAME_21A7, 72, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(13).Text = "Couple turbine:" & Format(CDec("&h" & Mid$(TRAME_21A7, 75, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(14).Text = "Couple de resitance:" & Format(CDec("&h" & Mid$(TRAME_21A7, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(15).Text = "Difference de couple:" & Format(CDec("&h" & Mid$(TRAME_21A7, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(16).Text = "Acceleration vehicule:" & Format(CDec("&h" & Mid$(TRAME_21A7, 84, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(17).Text = "Difference de couple moyenne:" & Format(CDec("&h" & Mid$(TRAME_21A7, 87, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(18).Text = "Parametre de charge:" & Format(CDec("&h" & Mid$(TRAME_21A7, 90, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(19).Text = "Couple a la roue:" & Format(CDec("&h" & Mid$(TRAME_21A7, 93, 2)), "#000")

            ' Unlike most flag parents, this one shows the byte in decimal through CDec and
            ' "#000": "A5" shows "165" rather than "A5". Its children still receive the raw two
            ' characters through binval.
            Form2.TREE_OBD.Nodes(11).Nodes(21).Text = "Flags Systeme 1:" & Format(CDec("&h" & Mid$(TRAME_21A7, 96, 2)), "#000")
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(0).Text = "Kick down:" & binval(Mid$(TRAME_21A7, 96, 2), 1)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(1).Text = "CMF:" & binval(Mid$(TRAME_21A7, 96, 2), 2)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(2).Text = "Under drive:" & binval(Mid$(TRAME_21A7, 96, 2), 3)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(3).Text = "ASR:" & binval(Mid$(TRAME_21A7, 96, 2), 4)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(4).Text = "PNA:" & binval(Mid$(TRAME_21A7, 96, 2), 5)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(5).Text = "Temporasation:" & binval(Mid$(TRAME_21A7, 96, 2), 6)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(6).Text = "Neige:" & binval(Mid$(TRAME_21A7, 96, 2), 7)
            Form2.TREE_OBD.Nodes(11).Nodes(21).Nodes(7).Text = "Sport:" & binval(Mid$(TRAME_21A7, 96, 2), 8)

        End If
        'Lecture ET8
        TRAME_21A8 = read_trame_6E21A8()
        If Len(TRAME_21A8) > 108 Then

            ' Frame 21A8 fills nodes 1 to 24 in position order, from 39 to 108, three characters
            ' apart.
            Form2.TREE_OBD.Nodes(12).Text = "Trame 21A8:" & TRAME_21A8
            Form2.TREE_OBD.Nodes(12).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A8, 36, 2)
            Form2.TREE_OBD.Nodes(12).Nodes(0).Nodes(0).Text = "ET8 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A8, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(12).Nodes(0).Nodes(1).Text = "ET8 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A8, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(12).Nodes(1).Text = "Programme conducteur:" & Format(CDec("&h" & Mid$(TRAME_21A8, 39, 2)), "#000")
            ' Only the two speed fields, at positions 42 and 57, are scaled by 32; every other
            ' field is a plain decimal byte.
            Form2.TREE_OBD.Nodes(12).Nodes(2).Text = "Regime turbine mesure:" & Format(CDec("&h" & Mid$(TRAME_21A8, 42, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(12).Nodes(3).Text = "Programme LAA:" & Format(CDec("&h" & Mid$(TRAME_21A8, 45, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(4).Text = "Programme final:" & Format(CDec("&h" & Mid$(TRAME_21A8, 48, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(5).Text = "Parametre de conduite:" & Format(CDec("&h" & Mid$(TRAME_21A8, 51, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(6).Text = "Parametre de charge:" & Format(CDec("&h" & Mid$(TRAME_21A8, 54, 2)), "#000")

            ' "1E" = 30 gives 960, which "#0000" shows as "0960".
            Form2.TREE_OBD.Nodes(12).Nodes(7).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21A8, 57, 2)) * 32, "#0000")
            Form2.TREE_OBD.Nodes(12).Nodes(8).Text = "Vitesse:" & Format(CDec("&h" & Mid$(TRAME_21A8, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(9).Text = "Derivee instanee:" & Format(CDec("&h" & Mid$(TRAME_21A8, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(10).Text = "Acceleration instanee:" & Format(CDec("&h" & Mid$(TRAME_21A8, 66, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(11).Text = "Acceleration filtre:" & Format(CDec("&h" & Mid$(TRAME_21A8, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(12).Text = "Position pedale:" & Format(CDec("&h" & Mid$(TRAME_21A8, 72, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(13).Text = "Variable de FAST OFF:" & Format(CDec("&h" & Mid$(TRAME_21A8, 75, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(14).Text = "Variable de blocage de rapport:" & Format(CDec("&h" & Mid$(TRAME_21A8, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(15).Text = "Difference de couple:" & Format(CDec("&h" & Mid$(TRAME_21A8, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(16).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21A8, 84, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(17).Text = "Distance de sortie de blocage:" & Format(CDec("&h" & Mid$(TRAME_21A8, 87, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(18).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21A8, 90, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(19).Text = "Distance de sortie de blocage:" & Format(CDec("&h" & Mid$(TRAME_21A8, 93, 2)), "#000")
            ' The maximum engine speed values are shown unscaled, without the factor of 32 used
            ' for the speed at position 57.
            Form2.TREE_OBD.Nodes(12).Nodes(20).Text = "Regime moteur maxi 1:" & Format(CDec("&h" & Mid$(TRAME_21A8, 96, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(21).Text = "Regime moteur maxi 2:" & Format(CDec("&h" & Mid$(TRAME_21A8, 99, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(22).Text = "Temps de freinage:" & Format(CDec("&h" & Mid$(TRAME_21A8, 102, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(23).Text = "Deceleration pedant freinage:" & Format(CDec("&h" & Mid$(TRAME_21A8, 105, 2)), "#000")
            Form2.TREE_OBD.Nodes(12).Nodes(24).Text = "Etat de sequence 2-3-4:" & Format(CDec("&h" & Mid$(TRAME_21A8, 108, 2)), "#000")
        End If
        'Lecture ET9
        TRAME_21A9 = read_trame_6E21A9()
        ' The guard needs 100 characters, set by the final decimal field at position 99.
        If Len(TRAME_21A9) > 99 Then
            Form2.TREE_OBD.Nodes(13).Text = "Trame 21A9:" & TRAME_21A9
            Form2.TREE_OBD.Nodes(13).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21A9, 36, 2)
            Form2.TREE_OBD.Nodes(13).Nodes(0).Nodes(0).Text = "ET9 Current State:" & Format(CDec("&h" & Mid$(TRAME_21A9, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(13).Nodes(0).Nodes(1).Text = "ET9 Future State:" & Format(CDec("&h" & Mid$(TRAME_21A9, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(13).Nodes(1).Text = "Programme conducteur:" & Format(CDec("&h" & Mid$(TRAME_21A9, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(2).Text = "Programme de charge:" & Format(CDec("&h" & Mid$(TRAME_21A9, 42, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(3).Text = "Programme final:" & Format(CDec("&h" & Mid$(TRAME_21A9, 45, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(4).Text = "Programme de conduite:" & Format(CDec("&h" & Mid$(TRAME_21A9, 48, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(5).Text = "Programme de charge:" & Format(CDec("&h" & Mid$(TRAME_21A9, 51, 2)), "#000")
            ' This engine speed is unscaled, so "50" shows "080", where a times-32 field would
            ' show 2560.
            Form2.TREE_OBD.Nodes(13).Nodes(6).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21A9, 54, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(7).Text = "Vitesse vehicule:" & Format(CDec("&h" & Mid$(TRAME_21A9, 57, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(8).Text = "Deceleration pedant freinage:" & Format(CDec("&h" & Mid$(TRAME_21A9, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(9).Text = "Temps de freinage:" & Format(CDec("&h" & Mid$(TRAME_21A9, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(10).Text = "Difference de couple:" & Format(CDec("&h" & Mid$(TRAME_21A9, 66, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(11).Text = "Regime maxi 1:" & Format(CDec("&h" & Mid$(TRAME_21A9, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(12).Text = "Regime maxi 2:" & Format(CDec("&h" & Mid$(TRAME_21A9, 72, 2)), "#000")
            ' Flags Systeme 2 in this frame comes from position 75, whereas 21A2 and 21A4 take it
            ' from position 66. The eight labels are the same.
            Form2.TREE_OBD.Nodes(13).Nodes(13).Text = "Flags Systeme 2:" & Mid$(TRAME_21A9, 75, 2)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(0).Text = "-:" & binval(Mid$(TRAME_21A9, 75, 2), 1)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(1).Text = "Regime max:" & binval(Mid$(TRAME_21A9, 75, 2), 2)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(2).Text = "Anticalage:" & binval(Mid$(TRAME_21A9, 75, 2), 3)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(3).Text = "Emballement regime turbine:" & binval(Mid$(TRAME_21A9, 75, 2), 4)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(4).Text = "Tempo securite pontage:" & binval(Mid$(TRAME_21A9, 75, 2), 5)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(5).Text = "TON final:" & binval(Mid$(TRAME_21A9, 75, 2), 6)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(6).Text = "Tempo initiale termine:" & binval(Mid$(TRAME_21A9, 75, 2), 7)
            Form2.TREE_OBD.Nodes(13).Nodes(13).Nodes(7).Text = "Glissement convertiseur:" & binval(Mid$(TRAME_21A9, 75, 2), 8)

            Form2.TREE_OBD.Nodes(13).Nodes(15).Text = "Flags Systeme 3:" & Mid$(TRAME_21A9, 78, 2)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(0).Text = ":" & binval(Mid$(TRAME_21A9, 78, 2), 1)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(1).Text = "Contact de frein:" & binval(Mid$(TRAME_21A9, 78, 2), 2)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(2).Text = "Route glissante:" & binval(Mid$(TRAME_21A9, 78, 2), 3)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(3).Text = "Pos pied levee:" & binval(Mid$(TRAME_21A9, 78, 2), 4)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(4).Text = "Anticoup:" & binval(Mid$(TRAME_21A9, 78, 2), 5)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(5).Text = "Blocage de roue:" & binval(Mid$(TRAME_21A9, 78, 2), 6)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(6).Text = ":" & binval(Mid$(TRAME_21A9, 78, 2), 7)
            Form2.TREE_OBD.Nodes(13).Nodes(15).Nodes(7).Text = ":" & binval(Mid$(TRAME_21A9, 78, 2), 8)
            ' From here the decimal fields continue at positions 81 to 93, between the two flag
            ' groups.
            Form2.TREE_OBD.Nodes(13).Nodes(16).Text = "Variable de sortie:" & Format(CDec("&h" & Mid$(TRAME_21A9, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(17).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21A9, 84, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(18).Text = "Distance pour correction:" & Format(CDec("&h" & Mid$(TRAME_21A9, 87, 2)), "#000")
            ' Measured turbine speed here is an unscaled decimal byte, while 21A8 shows the same
            ' label multiplied by 32.
            Form2.TREE_OBD.Nodes(13).Nodes(19).Text = "Regime turbine mesure:" & Format(CDec("&h" & Mid$(TRAME_21A9, 90, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(20).Text = "2eme temps de freinage:" & Format(CDec("&h" & Mid$(TRAME_21A9, 93, 2)), "#000")
            ' The parent text is decimal, as in 21A7: "0C" shows "012". The binval children still
            ' get the raw hex pair.
            Form2.TREE_OBD.Nodes(13).Nodes(21).Text = "Flags Systeme 1:" & Format(CDec("&h" & Mid$(TRAME_21A9, 96, 2)), "#000")
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(0).Text = "Kick down:" & binval(Mid$(TRAME_21A9, 96, 2), 1)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(1).Text = "CMF:" & binval(Mid$(TRAME_21A9, 96, 2), 2)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(2).Text = "Under drive:" & binval(Mid$(TRAME_21A9, 96, 2), 3)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(3).Text = "ASR:" & binval(Mid$(TRAME_21A9, 96, 2), 4)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(4).Text = "PNA:" & binval(Mid$(TRAME_21A9, 96, 2), 5)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(5).Text = "Temporasation:" & binval(Mid$(TRAME_21A9, 96, 2), 6)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(6).Text = "Neige:" & binval(Mid$(TRAME_21A9, 96, 2), 7)
            Form2.TREE_OBD.Nodes(13).Nodes(21).Nodes(7).Text = "Sport:" & binval(Mid$(TRAME_21A9, 96, 2), 8)

            ' The last field, at position 99, is shown as a single decimal value rather than split
            ' into flags.
            Form2.TREE_OBD.Nodes(13).Nodes(22).Text = "Flags suppression break:" & Format(CDec("&h" & Mid$(TRAME_21A9, 99, 2)), "#000")

        End If
        'Lecture ET10
        TRAME_21AA = read_trame_6E21AA()
        ' At least 85 characters cover the last field, at position 84.
        If Len(TRAME_21AA) > 84 Then
            Form2.TREE_OBD.Nodes(14).Text = "Trame 21AA:" & TRAME_21AA
            Form2.TREE_OBD.Nodes(14).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21AA, 36, 2)
            Form2.TREE_OBD.Nodes(14).Nodes(0).Nodes(0).Text = "ET10 Current State:" & Format(CDec("&h" & Mid$(TRAME_21AA, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(14).Nodes(0).Nodes(1).Text = "ET10 Future State:" & Format(CDec("&h" & Mid$(TRAME_21AA, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(14).Nodes(1).Text = "Position pedal:" & Format(CDec("&h" & Mid$(TRAME_21AA, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(2).Text = "Vitesse vehicule:" & Format(CDec("&h" & Mid$(TRAME_21AA, 42, 2)), "#000")
            ' Speeds are times 32 but padded only to three digits: "1E" = 30 gives 960, shown
            ' "960".
            Form2.TREE_OBD.Nodes(14).Nodes(3).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21AA, 45, 2)) * 32, "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(4).Text = "Regime turbine:" & Format(CDec("&h" & Mid$(TRAME_21AA, 48, 2)) * 32, "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(5).Text = "Rapport selecte:" & Format(CDec("&h" & Mid$(TRAME_21AA, 51, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(6).Text = "Rapport dynamique:" & Format(CDec("&h" & Mid$(TRAME_21AA, 54, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(7).Text = "Programme LAA:" & Format(CDec("&h" & Mid$(TRAME_21AA, 57, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(8).Text = "Programme final:" & Format(CDec("&h" & Mid$(TRAME_21AA, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(9).Text = "Anciene programme:" & Format(CDec("&h" & Mid$(TRAME_21AA, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(10).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21AA, 66, 2)), "#000")
            ' A decimal parent again: "80" shows "128", while its children decode the hex pair
            ' "80" through binval.
            Form2.TREE_OBD.Nodes(14).Nodes(11).Text = "Flags Systeme 1:" & Format(CDec("&h" & Mid$(TRAME_21AA, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(0).Text = "Kick down:" & binval(Mid$(TRAME_21AA, 69, 2), 1)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(1).Text = "CMF:" & binval(Mid$(TRAME_21AA, 69, 2), 2)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(2).Text = "Under drive:" & binval(Mid$(TRAME_21AA, 69, 2), 3)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(3).Text = "ASR:" & binval(Mid$(TRAME_21AA, 69, 2), 4)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(4).Text = "PNA:" & binval(Mid$(TRAME_21AA, 69, 2), 5)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(5).Text = "Temporasation:" & binval(Mid$(TRAME_21AA, 69, 2), 6)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(6).Text = "Neige:" & binval(Mid$(TRAME_21AA, 69, 2), 7)
            Form2.TREE_OBD.Nodes(14).Nodes(11).Nodes(7).Text = "Sport:" & binval(Mid$(TRAME_21AA, 69, 2), 8)

            ' The fast-off, deceleration, request and sequence bytes are shown unscaled as
            ' three-digit decimals.
            Form2.TREE_OBD.Nodes(14).Nodes(12).Text = "Parametre de fast off:" & Format(CDec("&h" & Mid$(TRAME_21AA, 72, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(13).Text = "Parametre de deceleration:" & Format(CDec("&h" & Mid$(TRAME_21AA, 75, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(14).Text = "Bit de demande:" & Format(CDec("&h" & Mid$(TRAME_21AA, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(14).Nodes(15).Text = "Etat de la sequence:" & Format(CDec("&h" & Mid$(TRAME_21AA, 81, 2)), "#000")
            ' Temps de sortie at position 84 is the last field and the basis of the Len > 84
            ' guard.
            Form2.TREE_OBD.Nodes(14).Nodes(16).Text = "Temps de sortie:" & Format(CDec("&h" & Mid$(TRAME_21AA, 84, 2)), "#000")


        End If
        'Lecture ET11
        TRAME_21AB = read_trame_6E21AB()
        ' 21AB uses the same positions, scales and child layout as 21AA, one top-level node
        ' higher.
        If Len(TRAME_21AB) > 84 Then
            Form2.TREE_OBD.Nodes(15).Text = "Trame 21AB:" & TRAME_21AB
            Form2.TREE_OBD.Nodes(15).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21AB, 36, 2)
            Form2.TREE_OBD.Nodes(15).Nodes(0).Nodes(0).Text = "ET10 Current State:" & Format(CDec("&h" & Mid$(TRAME_21AB, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(15).Nodes(0).Nodes(1).Text = "ET10 Future State:" & Format(CDec("&h" & Mid$(TRAME_21AB, 37, 1)), "#00")
            Form2.TREE_OBD.Nodes(15).Nodes(1).Text = "Position pedal:" & Format(CDec("&h" & Mid$(TRAME_21AB, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(2).Text = "Vitesse vehicule:" & Format(CDec("&h" & Mid$(TRAME_21AB, 42, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(3).Text = "Regime moteur:" & Format(CDec("&h" & Mid$(TRAME_21AB, 45, 2)) * 32, "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(4).Text = "Regime turbine:" & Format(CDec("&h" & Mid$(TRAME_21AB, 48, 2)) * 32, "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(5).Text = "Rapport selecte:" & Format(CDec("&h" & Mid$(TRAME_21AB, 51, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(6).Text = "Rapport dynamique:" & Format(CDec("&h" & Mid$(TRAME_21AB, 54, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(7).Text = "Programme LAA:" & Format(CDec("&h" & Mid$(TRAME_21AB, 57, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(8).Text = "Programme final:" & Format(CDec("&h" & Mid$(TRAME_21AB, 60, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(9).Text = "Anciene programme:" & Format(CDec("&h" & Mid$(TRAME_21AB, 63, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(10).Text = "Correction dynamique:" & Format(CDec("&h" & Mid$(TRAME_21AB, 66, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(11).Text = "Flags Systeme 1:" & Format(CDec("&h" & Mid$(TRAME_21AB, 69, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(0).Text = "Kick down:" & binval(Mid$(TRAME_21AB, 69, 2), 1)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(1).Text = "CMF:" & binval(Mid$(TRAME_21AB, 69, 2), 2)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(2).Text = "Under drive:" & binval(Mid$(TRAME_21AB, 69, 2), 3)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(3).Text = "ASR:" & binval(Mid$(TRAME_21AB, 69, 2), 4)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(4).Text = "PNA:" & binval(Mid$(TRAME_21AB, 69, 2), 5)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(5).Text = "Temporasation:" & binval(Mid$(TRAME_21AB, 69, 2), 6)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(6).Text = "Neige:" & binval(Mid$(TRAME_21AB, 69, 2), 7)
            Form2.TREE_OBD.Nodes(15).Nodes(11).Nodes(7).Text = "Sport:" & binval(Mid$(TRAME_21AB, 69, 2), 8)

            Form2.TREE_OBD.Nodes(15).Nodes(12).Text = "Parametre de fast off:" & Format(CDec("&h" & Mid$(TRAME_21AB, 72, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(13).Text = "Parametre de deceleration:" & Format(CDec("&h" & Mid$(TRAME_21AB, 75, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(14).Text = "Bit de demande:" & Format(CDec("&h" & Mid$(TRAME_21AB, 78, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(15).Text = "Etat de la sequence:" & Format(CDec("&h" & Mid$(TRAME_21AB, 81, 2)), "#000")
            Form2.TREE_OBD.Nodes(15).Nodes(16).Text = "Temps de sortie:" & Format(CDec("&h" & Mid$(TRAME_21AB, 84, 2)), "#000")


        End If
        'Lecture ET12
        TRAME_21AC = read_trame_6E21AC()
        ' State-only frames need 37 characters: Len > 36 lets Mid$ at position 36 take both
        ' characters of the state byte. Only the frame header and the two state children are
        ' written.
        If Len(TRAME_21AC) > 36 Then
            Form2.TREE_OBD.Nodes(16).Text = "Trame 21AC:" & TRAME_21AC
            Form2.TREE_OBD.Nodes(16).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21AC, 36, 2)
            Form2.TREE_OBD.Nodes(16).Nodes(0).Nodes(0).Text = "ET11 Current State:" & Format(CDec("&h" & Mid$(TRAME_21AC, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(16).Nodes(0).Nodes(1).Text = "ET11 Future State:" & Format(CDec("&h" & Mid$(TRAME_21AC, 37, 1)), "#00")
        End If
        'Lecture ET13
        TRAME_21AD = read_trame_6E21AD()
        If Len(TRAME_21AD) > 36 Then
            ' Same state-only pattern as the previous frame, one top-level node higher.
            Form2.TREE_OBD.Nodes(17).Text = "Trame 21AD:" & TRAME_21AD
            Form2.TREE_OBD.Nodes(17).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21AD, 36, 2)
            Form2.TREE_OBD.Nodes(17).Nodes(0).Nodes(0).Text = "ET12 Current State:" & Format(CDec("&h" & Mid$(TRAME_21AD, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(17).Nodes(0).Nodes(1).Text = "ET12 Future State:" & Format(CDec("&h" & Mid$(TRAME_21AD, 37, 1)), "#00")
        End If
        'Lecture ET14
        TRAME_21AE = read_trame_6E21AE()
        If Len(TRAME_21AE) > 36 Then
            Form2.TREE_OBD.Nodes(18).Text = "Trame 21AE:" & TRAME_21AE
            Form2.TREE_OBD.Nodes(18).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21AE, 36, 2)
            Form2.TREE_OBD.Nodes(18).Nodes(0).Nodes(0).Text = "ET13 Current State:" & Format(CDec("&h" & Mid$(TRAME_21AE, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(18).Nodes(0).Nodes(1).Text = "ET13 Future State:" & Format(CDec("&h" & Mid$(TRAME_21AE, 37, 1)), "#00")
        End If

        'Lecture ET15
        TRAME_21AF = read_trame_6E21AF()
        If Len(TRAME_21AF) > 36 Then
            Form2.TREE_OBD.Nodes(19).Text = "Trame 21AF:" & TRAME_21AF
            Form2.TREE_OBD.Nodes(19).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21AF, 36, 2)
            Form2.TREE_OBD.Nodes(19).Nodes(0).Nodes(0).Text = "ET14 Current State:" & Format(CDec("&h" & Mid$(TRAME_21AF, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(19).Nodes(0).Nodes(1).Text = "ET14 Future State:" & Format(CDec("&h" & Mid$(TRAME_21AF, 37, 1)), "#00")
        End If
        'Lecture APV1
        TRAME_21C1 = read_trame_6E21C1()
        ' 21C1 needs 58 characters for its last field, at position 57. Its seven fields after the
        ' state are unscaled decimal bytes at positions 39 to 57.
        If Len(TRAME_21C1) > 57 Then
            Form2.TREE_OBD.Nodes(20).Text = "Trame 21C1:" & TRAME_21C1
            Form2.TREE_OBD.Nodes(20).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21C1, 36, 2)
            Form2.TREE_OBD.Nodes(20).Nodes(0).Nodes(0).Text = "APV1 Current State:" & Format(CDec("&h" & Mid$(TRAME_21C1, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(20).Nodes(0).Nodes(1).Text = "APV1 Future State:" & Format(CDec("&h" & Mid$(TRAME_21C1, 37, 1)), "#00")
            ' Each of these bytes is shown on its own node in decimal, for example "0A" as "010".
            Form2.TREE_OBD.Nodes(20).Nodes(1).Text = "Numero de client:" & Format(CDec("&h" & Mid$(TRAME_21C1, 39, 2)), "#000")
            Form2.TREE_OBD.Nodes(20).Nodes(2).Text = "Numero de logiciel:" & Format(CDec("&h" & Mid$(TRAME_21C1, 42, 2)), "#000")
            Form2.TREE_OBD.Nodes(20).Nodes(3).Text = "Indice:" & Format(CDec("&h" & Mid$(TRAME_21C1, 45, 2)), "#000")
            Form2.TREE_OBD.Nodes(20).Nodes(4).Text = "Structure calibration:" & Format(CDec("&h" & Mid$(TRAME_21C1, 48, 2)), "#000")
            Form2.TREE_OBD.Nodes(20).Nodes(5).Text = "Calibration:" & Format(CDec("&h" & Mid$(TRAME_21C1, 51, 2)), "#000")
            Form2.TREE_OBD.Nodes(20).Nodes(6).Text = "Indice calibration:" & Format(CDec("&h" & Mid$(TRAME_21C1, 54, 2)), "#000")
            Form2.TREE_OBD.Nodes(20).Nodes(7).Text = "Fonction calibration:" & Format(CDec("&h" & Mid$(TRAME_21C1, 57, 2)), "#000")
        End If
        'Lecture APV2
        TRAME_21C2 = read_trame_6E21C2()
        ' APV2 to APV6 are state-only frames with the same 37-character minimum as 21AC to 21AF.
        If Len(TRAME_21C2) > 36 Then
            Form2.TREE_OBD.Nodes(21).Text = "Trame 21C2:" & TRAME_21C2
            Form2.TREE_OBD.Nodes(21).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21C2, 36, 2)
            Form2.TREE_OBD.Nodes(21).Nodes(0).Nodes(0).Text = "APV2 Current State:" & Format(CDec("&h" & Mid$(TRAME_21C2, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(21).Nodes(0).Nodes(1).Text = "APV2 Future State:" & Format(CDec("&h" & Mid$(TRAME_21C2, 37, 1)), "#00")
        End If
        'Lecture APV3
        TRAME_21C3 = read_trame_6E21C3()
        If Len(TRAME_21C3) > 36 Then
            Form2.TREE_OBD.Nodes(22).Text = "Trame 21C3:" & TRAME_21C3
            Form2.TREE_OBD.Nodes(22).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21C3, 36, 2)
            Form2.TREE_OBD.Nodes(22).Nodes(0).Nodes(0).Text = "APV3 Current State:" & Format(CDec("&h" & Mid$(TRAME_21C3, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(22).Nodes(0).Nodes(1).Text = "APV3 Future State:" & Format(CDec("&h" & Mid$(TRAME_21C3, 37, 1)), "#00")
        End If
        'Lecture APV4
        TRAME_21C4 = read_trame_6E21C4()
        If Len(TRAME_21C4) > 36 Then
            Form2.TREE_OBD.Nodes(23).Text = "Trame 21C4:" & TRAME_21C4
            Form2.TREE_OBD.Nodes(23).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21C4, 36, 2)
            Form2.TREE_OBD.Nodes(23).Nodes(0).Nodes(0).Text = "APV4 Current State:" & Format(CDec("&h" & Mid$(TRAME_21C4, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(23).Nodes(0).Nodes(1).Text = "APV4 Future State:" & Format(CDec("&h" & Mid$(TRAME_21C4, 37, 1)), "#00")
        End If
        'Lecture APV5
        TRAME_21C5 = read_trame_6E21C5()
        If Len(TRAME_21C5) > 36 Then
            Form2.TREE_OBD.Nodes(24).Text = "Trame 21C5:" & TRAME_21C5
            Form2.TREE_OBD.Nodes(24).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21C5, 36, 2)
            Form2.TREE_OBD.Nodes(24).Nodes(0).Nodes(0).Text = "APV5 Current State:" & Format(CDec("&h" & Mid$(TRAME_21C5, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(24).Nodes(0).Nodes(1).Text = "APV5 Future State:" & Format(CDec("&h" & Mid$(TRAME_21C5, 37, 1)), "#00")
        End If
        'Lecture APV6
        TRAME_21C6 = read_trame_6E21C6()
        If Len(TRAME_21C6) > 36 Then
            Form2.TREE_OBD.Nodes(25).Text = "Trame 21C6:" & TRAME_21C6
            Form2.TREE_OBD.Nodes(25).Nodes(0).Text = "Gearbox State:" & Mid$(TRAME_21C6, 36, 2)
            Form2.TREE_OBD.Nodes(25).Nodes(0).Nodes(0).Text = "APV6 Current State:" & Format(CDec("&h" & Mid$(TRAME_21C6, 36, 2)), "#00")
            Form2.TREE_OBD.Nodes(25).Nodes(0).Nodes(1).Text = "APV6 Future State:" & Format(CDec("&h" & Mid$(TRAME_21C6, 37, 1)), "#00")
        End If

        ' The indicator fields are strings. "0" and "1" are written literally, and the others copy
        ' one character from a flag string. ComboBox_Page.Text must equal "63-1" or "63-2" exactly.
        ' Any other text leaves every indicator with its previous value, since neither block runs.
        If Form2.ComboBox_Page.Text = "63-1" Then
            ' For 63-1, every indicator pair from L1 to L19 is fixed, and L1D is the only "1".
            ' Only L20 depends on live data.
            Form2.L1G = "0"
            Form2.L1D = "1"
            Form2.L2G = "0"
            Form2.L2D = "0"
            Form2.L3G = "0"
            Form2.L3D = "0"
            Form2.L4G = "0"
            Form2.L4D = "0"
            Form2.L5G = "0"
            Form2.L5D = "0"
            Form2.L6G = "0"
            Form2.L6D = "0"
            Form2.L7G = "0"
            Form2.L7D = "0"
            Form2.L8G = "0"
            Form2.L8D = "0"
            Form2.L9G = "0"
            Form2.L9D = "0"
            Form2.L10G = "0"
            Form2.L10D = "0"
            Form2.L11G = "0"
            Form2.L11D = "0"
            Form2.L12G = "0"
            Form2.L12D = "0"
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
            ' L20G takes character 8 of flgpp1 and L20D takes character 3. With flgpp1 =
            ' "00100001", both become "1". If flgpp1 is shorter than the position, Mid$ returns an
            ' empty string and the field becomes "".
            Form2.L20G = Mid$(flgpp1, 8, 1)
            Form2.L20D = Mid$(flgpp1, 3, 1)
        End If

        ' This test is made independently of the 63-1 test. The two strings differ, so at most one
        ' block runs per call.
        If Form2.ComboBox_Page.Text = "63-2" Then
            Form2.L1G = "0"
            Form2.L1D = "1"
            ' L2G, L4G and L5G read characters 5, 4 and 1 of etain3, and L5D repeats character 1,
            ' so both sides of L5 always match in this variant. With etain3 = "10011", L2G, L4G,
            ' L5G and L5D are all "1".
            Form2.L2G = Mid$(etain3, 5, 1)
            Form2.L2D = "0"
            Form2.L3G = "0"
            Form2.L3D = "0"
            Form2.L4G = Mid$(etain3, 4, 1)
            Form2.L4D = "0"
            Form2.L5G = Mid$(etain3, 1, 1)
            Form2.L5D = Mid$(etain3, 1, 1)
            ' L6G comes from the first character of etain1, and L9G from character 7 of flgpp1.
            ' Apart from L1D, every other L field in this variant is "0".
            Form2.L6G = Mid$(etain1, 1, 1)
            Form2.L6D = "0"
            Form2.L7G = "0"
            Form2.L7D = "0"
            Form2.L8G = "0"
            Form2.L8D = "0"
            Form2.L9G = Mid$(flgpp1, 7, 1)
            Form2.L9D = "0"
            Form2.L10G = "0"
            Form2.L10D = "0"
            Form2.L11G = "0"
            Form2.L11D = "0"
            Form2.L12G = "0"
            Form2.L12D = "0"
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
        End If

    End Sub
End Module
