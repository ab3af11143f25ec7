''' <summary>
''' Runs one diagnostic profile against address "01" on Form2, using globals declared outside this
''' module. Init_Fiche_53 pauses four timers, performs the connection exchange, and shows the
''' keywords and identification frame it gets back. Tree_Fiche_53 builds the tree nodes and grid
''' rows that later code writes into by fixed index, so it must run on an empty tree before
''' Fill_Fiche_53_F. Fill_Fiche_53_F reads three frames, slices them into fixed-offset text fields
''' for the tree, the identification grid and the L… flag properties, and logs the raw frames.
''' OUTPUT_FICHE_53 sends a fixed frame chosen by the clicked row of the operations grid.
''' </summary>
Module Fiche_53



    ''' <summary>
    ''' Opens the link and fills the header text boxes. The frames are read in a fixed order: init,
    ''' then keywords, then identification. The shared globals word1, keywords and idcom hold the
    ''' results.
    ''' </summary>
    Public Sub Init_Fiche_53()
        ' WinForms timer intervals are in milliseconds, so these two timers tick every 2 s and
        ' every 4 s once they are enabled again below.
        Form2.Timer4A.Interval = 2000
        Form2.Timer5A.Interval = 4000
        ' All four timers are stopped before the exchange, so none of their Tick handlers can fire
        ' while the init, keyword and identification reads are in progress.
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False
        '---------------------------  connexion -------------------------------
        word1 = init_a("01") ' init adds
        ' The 10400 passed here is the same rate shown later as "10400,N,8,1" in TextBox_Bd. The
        ' init string built by init_a for address "01" is sent with it.
        dialog(10400, "01", word1) ' send init adds order 01  and init the com
        ' Blocks the calling thread for 300 ms before wait_00 and the keyword read, giving the
        ' exchange started by dialog time to produce output.
        System.Threading.Thread.Sleep(300)
        wait_00()
        ' The reply read here is kept in the global keywords and later shown both in TextBox_Kw
        ' and in the dialog log.
        keywords = read_line_obd2("> ") 'lecture kw
        System.Threading.Thread.Sleep(50)
        ' The same identification reader is called again by Fill_Fiche_53_F. This first result is
        ' only displayed in the dialog log, not parsed.
        idcom = read_trame_id_0151()
        ' Timers restart only after all three reads have returned. If a read is moved after these
        ' lines, a Tick handler could run during it.
        Form2.Timer4A.Enabled = True
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True
        Form2.ComboBox_Soft.Text = "Bosch 5.0"
        Form2.TextBox_Ad.Text = "01"
        Form2.TextBox_Kw.Text = keywords
        ' Appends a line break, the keywords, another line break and the identification frame to
        ' whatever the dialog box already holds. Earlier text is never cleared here.
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbCrLf
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & keywords
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbCrLf
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & idcom
        Form2.TextBox_Bd.Text = "10400,N,8,1"
    End Sub


    ''' <summary>
    ''' Builds the display skeleton. Top-level nodes end up at indexes 0 to 5, in the order added,
    ''' and Fill_Fiche_53_F addresses them by those numbers. Adding, removing or reordering any Add
    ''' here shifts every later index and makes Fill write into the wrong node.
    ''' </summary>
    Public Sub Tree_Fiche_53()

        'controle defaut
        Form2.TREE_OBD.Nodes.Add("Addres: 01")
        ' These keyword labels are fixed text. They are not taken from the keywords read in
        ' Init_Fiche_53.
        Form2.TREE_OBD.Nodes.Add("Keyword1: DC")
        Form2.TREE_OBD.Nodes.Add("Keyword2: 83")
        ' Becomes top-level index 3. Fill replaces its text with the label followed by the raw
        ' identification frame.
        Form2.TREE_OBD.Nodes.Add("Trame 51: (identification)")

        ' Fifteen children, indexes 0 to 14, in the same order as the Mid offsets in
        ' Fill_Fiche_53_F. Child n receives the nth field.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification Calculateur:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification Fourniseur:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification SAV:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification MPR:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Indice MPR:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification du logiciel:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Reference Bosch:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Your fabrication:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Mois fabrication:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Anneé fabrication:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Your sav:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Mois sav:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Anneé sav:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Nclient:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Signature programme:")


        ' Rows 0 to 14 mirror the fifteen identification children above. Fill writes each
        ' extracted field into Cells(2), the third column, which starts as "-".
        Form2.Grid_OBD_ID.Rows.Add("0", "Identification Calculateur", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("1", "Identification Fourniseur", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("2", "Identification SAV", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("3", "Identification MPR", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("4", "Indice MPR", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("5", "Identification du logiciel", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("6", "Reference Bosch", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("7", "Your fabrication", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("8", "Mois fabrication", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("9", "Anneé fabrication", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("10", "Your sav", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("11", "Mois sav", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("12", "Anneé sav", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("13", "Nclient", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("14", "Signature programme", "-", "-")

        ' Becomes top-level index 4. Its fifteen children form three identical groups of five:
        ' fault list, states, reference speed, voltage and counter.
        Form2.TREE_OBD.Nodes.Add("Trame 58: (Defaut M)")
        ' Child index 0. Its code sub-list is added immediately after, through Nodes(0), so this
        ' Add must stay before those lines.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut memoire1:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$01: EV admission AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$02: EV echappement AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$03: EV admission AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$04: EV echappement AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$05: Tension alimentation EV")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$06: Roue dentee")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$07: Moteur pompe defecteux")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$08: Signal capteur AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$09: Liaison capteur AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$0A: Signal capteur AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$0B: Liaison capteur AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$0C: Signal capteur ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$0D: Liaison capteur ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$0E: Signal capteur ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$0F: Liaison capteur ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$10: Sous tension Surtension")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$11: Calculateur")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$12: Liaison pompe moteur")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$13: Liaison contacteur feux stop")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$14: EV admission ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$15: EV echappement ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$16: EV echappement ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("$17: EV admission ARD")

        ' Child index 1, the first states group. Its eight sub-nodes are fixed labels that Fill
        ' never updates.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etats:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Etat contacteur stop:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Etat regulateur ABS:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")

        ' Indexes 2, 3 and 4. Fill writes a raw field into 2 and 4 and a scaled value into 3.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Vitesse de reference:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Tension 1:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Compteur memoire1:")

        ' Child index 5 starts the second group. The sub-list below is attached through Nodes(5),
        ' which exists only because exactly five children were added before it.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut memoire2:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$01: EV admission AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$02: EV echappement AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$03: EV admission AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$04: EV echappement AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$05: Tension alimentation EV")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$06: Roue dentee")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$07: Moteur pompe defecteux")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$08: Signal capteur AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$09: Liaison capteur AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$0A: Signal capteur AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$0B: Liaison capteur AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$0C: Signal capteur ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$0D: Liaison capteur ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$0E: Signal capteur ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$0F: Liaison capteur ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$10: Sous tension Surtension")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$11: Calculateur")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$12: Liaison pompe moteur")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$13: Liaison contacteur feux stop")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$14: EV admission ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$15: EV echappement ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$16: EV echappement ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("$17: EV admission ARD")

        ' Child index 6, the second states node.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etats:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Etat contacteur stop:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Etat regulateur ABS:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")

        ' Indexes 7, 8 and 9, filled from frame offsets 39, 42 and 45.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Vitesse de reference:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Tension 2:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Compteur memoire2:")

        ' Child index 10 starts the third group, again relying on the ten preceding Adds.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut memoire3:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$01: EV admission AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$02: EV echappement AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$03: EV admission AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$04: EV echappement AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$05: Tension alimentation EV")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$06: Roue dentee")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$07: Moteur pompe defecteux")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$08: Signal capteur AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$09: Liaison capteur AVG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$0A: Signal capteur AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$0B: Liaison capteur AVD")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$0C: Signal capteur ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$0D: Liaison capteur ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$0E: Signal capteur ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$0F: Liaison capteur ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$10: Sous tension Surtension")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$11: Calculateur")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$12: Liaison pompe moteur")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$13: Liaison contacteur feux stop")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$14: EV admission ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$15: EV echappement ARG")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$16: EV echappement ARD")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("$17: EV admission ARD")
        ' Child index 11, the third states node.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etats:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("Etat contacteur stop:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("Etat regulateur ABS:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        ' Indexes 12, 13 and 14, the last three the fill routine writes.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Vitesse de reference:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Tension 3:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Compteur memoire3:")


        'controle parametrique
        Form2.TREE_OBD.Nodes.Add("Trame 71: (system)")
        ' These nine children of top-level node 5 are fixed labels. Fill_Fiche_53_F only rewrites
        ' the parent text for this frame.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vitesse roue AVG:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vitesse roue AVD:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vitesse roue ARG:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vitesse roue ARD:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Tension alimentation +APC:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etat contacteur de stop:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Information ratation de pompe:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Etat du relais EV:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vitesse vehicule:")
        'Affectation GRID_PL
        Form2.Grid_OBD_PL.Rows.Add("#01", "Front Wheel Left Speed", "-", "km/h")
        Form2.Grid_OBD_PL.Rows.Add("#02", "Front Wheel Right Speed", "-", "km/h")
        Form2.Grid_OBD_PL.Rows.Add("#03", "Rear Wheel Left Speed", "-", "km/h")
        Form2.Grid_OBD_PL.Rows.Add("#04", "Rear Wheel Right Speed", "-", "km/h")
        Form2.Grid_OBD_PL.Rows.Add("#06", "Power Supply +APC", "-", "Volt")

        ' Row order matters. OUTPUT_FICHE_53 picks the frame to send from e.RowIndex, and its
        ' hard-coded strings for rows 2 to 4 carry this grid's first-column codes for those rows,
        ' prefixed with "0C".
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")
        Form2.Grid_OBD_Op.Rows.Add("7100220022000000220022", "POMPE OFF", "-")
        Form2.Grid_OBD_Op.Rows.Add("7100300032000000300032", "MONTE AVG", "-")
        Form2.Grid_OBD_Op.Rows.Add("710030FF3200000030FF32", "CHUTE AVG", "-")
        Form2.Grid_OBD_Op.Rows.Add("7100340036000000340036", "MONTE AVD", "-")
        Form2.Grid_OBD_Op.Rows.Add("710034FF3600000034FF36", "CHUTE AVD", "-")
        Form2.Grid_OBD_Op.Rows.Add("710038003A00000038003A", "MONTE ARD", "-")
        Form2.Grid_OBD_Op.Rows.Add("710038FF3A00000038FF3A", "CHUTE ARD", "-")
        Form2.Grid_OBD_Op.Rows.Add("71003C003E0000003C003E", "MONTE ARG", "-")
        Form2.Grid_OBD_Op.Rows.Add("71003CFF3E0000003CFF3E", "CHUTE ARG", "-")
        Form2.Grid_OBD_Op.Rows.Add("71FF22FF220000FF22FF22", "POMPE ON", "-")
        Form2.Grid_OBD_Op.Rows.Add("71FF22FF220C0900220022", "POMPE ON/OFF", "-")
        Form2.Grid_OBD_Op.Rows.Add("71DDMMYY", "SERVICE DATE DD-MM-YY", "-")

    End Sub
    ''' <summary>
    ''' Reads the identification, 58 and 71 frames into the globals TRAME_ID, TRAME_01_58 and
    ''' TRAME_01_71. Fields are sliced out with 1-based Mid at three-character strides starting at
    ''' position 18, so two characters are taken and one is skipped between fields. Depends on
    ''' Tree_Fiche_53 having created every node and row indexed here.
    ''' </summary>
    Public Sub Fill_Fiche_53_F()
        ' lecture des tramme et affichage dans tree_obd
        TRAME_ID = read_trame_id_0151()
        ' The length test only rules out short or empty replies. When the frame is longer than 10
        ' but shorter than an offset, Mid returns an empty or partial string instead of failing.
        ' For example, an 11-character frame makes every field below blank.
        If Len(TRAME_ID) > 10 Then
            Form2.TREE_OBD.Nodes(3).Text = "Trame 51: (identification) " & TRAME_ID
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Identification Calculateur:  " & Mid(TRAME_ID, 18, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Identification Fourniseur:  " & Mid(TRAME_ID, 21, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Identification SAV:  " & Mid(TRAME_ID, 24, 2)
            ' A 15-character slice from 27 to 41 spans five of the three-character slots. The next
            ' field therefore starts at 42.
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Identification MPR:  " & Mid(TRAME_ID, 27, 15)
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Indice MPR:  " & Mid(TRAME_ID, 42, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Identification du logiciel:  " & Mid(TRAME_ID, 45, 8)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Reference Bosch:  " & Mid(TRAME_ID, 54, 15)
            Form2.TREE_OBD.Nodes(3).Nodes(7).Text = "Your fabrication:  " & Mid(TRAME_ID, 69, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(8).Text = "Mois fabrication:  " & Mid(TRAME_ID, 72, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(9).Text = "Anneé fabrication:  " & Mid(TRAME_ID, 75, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(10).Text = "Your sav:  " & Mid(TRAME_ID, 78, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(11).Text = "Mois sav:  " & Mid(TRAME_ID, 81, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(12).Text = "Anneé sav:  " & Mid(TRAME_ID, 84, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(13).Text = "Nclient:  " & Mid(TRAME_ID, 87, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(14).Text = "Signature programme:  " & Mid(TRAME_ID, 90, 2)
            ' Writes the same slices into the grid. Each offset here must stay identical to its
            ' tree line above, or the two views disagree.
            Form2.Grid_OBD_ID.Rows(0).Cells(2).Value = Mid(TRAME_ID, 18, 2)
            Form2.Grid_OBD_ID.Rows(1).Cells(2).Value = Mid(TRAME_ID, 21, 2)
            Form2.Grid_OBD_ID.Rows(2).Cells(2).Value = Mid(TRAME_ID, 24, 2)
            Form2.Grid_OBD_ID.Rows(3).Cells(2).Value = Mid(TRAME_ID, 27, 15)
            Form2.Grid_OBD_ID.Rows(4).Cells(2).Value = Mid(TRAME_ID, 42, 2)
            Form2.Grid_OBD_ID.Rows(5).Cells(2).Value = Mid(TRAME_ID, 45, 8)
            Form2.Grid_OBD_ID.Rows(6).Cells(2).Value = Mid(TRAME_ID, 54, 15)
            Form2.Grid_OBD_ID.Rows(7).Cells(2).Value = Mid(TRAME_ID, 69, 2)
            Form2.Grid_OBD_ID.Rows(8).Cells(2).Value = Mid(TRAME_ID, 72, 2)
            Form2.Grid_OBD_ID.Rows(9).Cells(2).Value = Mid(TRAME_ID, 75, 2)
            Form2.Grid_OBD_ID.Rows(10).Cells(2).Value = Mid(TRAME_ID, 78, 2)
            Form2.Grid_OBD_ID.Rows(11).Cells(2).Value = Mid(TRAME_ID, 81, 2)
            Form2.Grid_OBD_ID.Rows(12).Cells(2).Value = Mid(TRAME_ID, 84, 2)
            Form2.Grid_OBD_ID.Rows(13).Cells(2).Value = Mid(TRAME_ID, 87, 2)
            Form2.Grid_OBD_ID.Rows(14).Cells(2).Value = Mid(TRAME_ID, 90, 2)
        End If

        TRAME_01_58 = read_trame_01_58()
        ' Requiring more than 57 characters guarantees that Mid(…,57,2) returns two characters, so
        ' the hex conversions below always receive a full byte. The final field at 60 may still be
        ' partial.
        If Len(TRAME_01_58) > 57 Then
            Form2.TREE_OBD.Nodes(4).Text = "Trame 58:  " & TRAME_01_58
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "Defaut memoire1:" & Mid(TRAME_01_58, 18, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "Etats:" & Mid(TRAME_01_58, 21, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "Vitesse de reference:" & Mid(TRAME_01_58, 24, 2)
            ' The two-character field is parsed as hex, multiplied by 0.071 and formatted with at
            ' least two integer digits. For example, "B4" gives 180 × 0.071 = 12.78, shown as
            ' "12.8"; "0A" gives 0.71, shown as "00.7".
            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "Tension 1:" & Format((CDbl(CDec("&h" & Mid(TRAME_01_58, 27, 2))) * 0.071), "#00.0")
            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "Compteur memoire1:" & Mid(TRAME_01_58, 30, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "Defaut memoire2:" & Mid(TRAME_01_58, 33, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "Etats:" & Mid(TRAME_01_58, 36, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "Vitesse de reference:" & Mid(TRAME_01_58, 39, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "Tension 2:" & Format((CDbl(CDec("&h" & Mid(TRAME_01_58, 42, 2))) * 0.071), "#00.0")
            Form2.TREE_OBD.Nodes(4).Nodes(9).Text = "Compteur memoire2:" & Mid(TRAME_01_58, 45, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Text = "Defaut memoire3:" & Mid(TRAME_01_58, 48, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Text = "Etats:" & Mid(TRAME_01_58, 51, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Text = "Vitesse de reference:" & Mid(TRAME_01_58, 54, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Text = "Tension 3:" & Format((CDbl(CDec("&h" & Mid(TRAME_01_58, 57, 2))) * 0.071), "#00.0")
            ' The same three-field layout repeats at offsets 18, 33 and 48, so each group starts
            ' 15 characters after the previous one.
            Form2.TREE_OBD.Nodes(4).Nodes(14).Text = "Compteur memoire3:" & Mid(TRAME_01_58, 60, 2)
        End If


        ' This frame has no length check. The raw reply, even an empty one, is appended to the
        ' node label, and the node's children keep their fixed text.
        TRAME_01_71 = read_trame_01_71()
        Form2.TREE_OBD.Nodes(5).Text = "Trame 71:  " & TRAME_01_71

        ' The frame box is cleared first, so it always shows just the three frames from this pass,
        ' one per line.
        Form2.TextBox_Frame.Text = ""
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_ID & vbCrLf
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_01_58 & vbCrLf
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_01_71 & vbCrLf

        ' L1G and L1D are set to "1" unconditionally, while the other flags depend on the frame.
        Form2.L1G = "1"
        Form2.L1D = "1"
        ' Each flag compares the same two characters at position 18, the first fault field, with
        ' one code, so more than one flag can be "1" for the same code. This block runs outside
        ' the length check. With a frame shorter than 18 characters, Mid returns "" and every one
        ' of these flags becomes "0".
        If Mid(TRAME_01_58, 18, 2) = "01" Then Form2.L2G = "1" Else Form2.L2G = "0"
        If Mid(TRAME_01_58, 18, 2) = "03" Then Form2.L2D = "1" Else Form2.L2D = "0"
        If Mid(TRAME_01_58, 18, 2) = "14" Then Form2.L3G = "1" Else Form2.L3G = "0"
        If Mid(TRAME_01_58, 18, 2) = "17" Then Form2.L3D = "1" Else Form2.L3D = "0"
        If Mid(TRAME_01_58, 18, 2) = "02" Then Form2.L4G = "1" Else Form2.L4G = "0"
        If Mid(TRAME_01_58, 18, 2) = "04" Then Form2.L4D = "1" Else Form2.L4D = "0"
        If Mid(TRAME_01_58, 18, 2) = "15" Then Form2.L5G = "1" Else Form2.L5G = "0"
        If Mid(TRAME_01_58, 18, 2) = "16" Then Form2.L5D = "1" Else Form2.L5D = "0"
        If Mid(TRAME_01_58, 18, 2) = "08" Then Form2.L6G = "1" Else Form2.L6G = "0"
        If Mid(TRAME_01_58, 18, 2) = "10" Then Form2.L6D = "1" Else Form2.L6D = "0"
        If Mid(TRAME_01_58, 18, 2) = "12" Then Form2.L7G = "1" Else Form2.L7G = "0"
        If Mid(TRAME_01_58, 18, 2) = "14" Then Form2.L7D = "1" Else Form2.L7D = "0"
        If Mid(TRAME_01_58, 18, 2) = "09" Then Form2.L8G = "1" Else Form2.L8G = "0"
        If Mid(TRAME_01_58, 18, 2) = "11" Then Form2.L8D = "1" Else Form2.L8D = "0"
        If Mid(TRAME_01_58, 18, 2) = "13" Then Form2.L9G = "1" Else Form2.L9G = "0"
        If Mid(TRAME_01_58, 18, 2) = "15" Then Form2.L9D = "1" Else Form2.L9D = "0"
        Form2.L10G = "0"
        If Mid(TRAME_01_58, 18, 2) = "12" Then Form2.L10D = "1" Else Form2.L10D = "0"
        If Mid(TRAME_01_58, 18, 2) = "05" Then Form2.L11G = "1" Else Form2.L11G = "0"
        Form2.L11D = "0"
        If Mid(TRAME_01_58, 18, 2) = "13" Then Form2.L12G = "1" Else Form2.L12G = "0"
        If Mid(TRAME_01_58, 18, 2) = "06" Then Form2.L12D = "1" Else Form2.L12D = "0"

        ' L13G takes binval's result on the states field directly, and L13D is set to "1" only
        ' when that same result is "0", making L13D the complement when binval yields "0" or "1".
        Form2.L13G = binval(Mid(TRAME_01_58, 21, 2), 2)
        If binval(Mid(TRAME_01_58, 21, 2), 2) = "0" Then Form2.L13D = "1" Else Form2.L13D = "0"
        ' Flags L14 to L20 on both sides are always forced to "0", whatever the frames contain.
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

    ''' <summary>
    ''' Handles a grid cell event and acts only on column index 4. Rows 0 to 4 each map to one fixed
    ''' frame passed to write_trame, and any other cell does nothing. Because all five tests are
    ''' independent If lines, exactly one can match a given cell.
    ''' </summary>
    Public Sub OUTPUT_FICHE_53(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Rows 0 and 1 send complete fixed strings, which contain the grid codes "45" and "3F" of
        ' those rows.
        If e.ColumnIndex = 4 And e.RowIndex = 0 Then write_trame("024547") ' effacement memoire defauts
        If e.ColumnIndex = 4 And e.RowIndex = 1 Then write_trame("023F41") '' Fin
        ' Rows 2 to 4 send "0C" plus the row's grid code, followed by the result of cs applied to
        ' that same string. The argument to cs must stay identical to the literal before it.
        If e.ColumnIndex = 4 And e.RowIndex = 2 Then write_trame("0C7100220022000000220022" & cs("0C7100220022000000220022")) ''Pompe off iiter
        If e.ColumnIndex = 4 And e.RowIndex = 3 Then write_trame("0C7100300032000000300032" & cs("0C7100300032000000300032")) ''montee AVG
        If e.ColumnIndex = 4 And e.RowIndex = 4 Then write_trame("0C710030FF3200000030FF32" & cs("0C710030FF3200000030FF32")) ''chute AVG

    End Sub

End Module
