' Opens a 9600-baud exchange with the control unit at address 7A, reads its keyword reply and uses
' the keyword bytes to label the unit as one of three software variants. It then builds a fixed
' tree and set of grids on Form2. Fill_Fiche_23_F reads frames 3150, 3151 and 3152, slices their
' hex text at fixed offsets, and writes raw bytes, bit breakdowns, scaled values and L1G to L20D
' lamp values into Form2. OUTPUT_FICHE_23 and key_fiche_23 send fixed command frames. Every write
' goes by node or row index, so Tree_Fiche_23 must first have run once on an empty tree.
Imports System.Threading

''' <summary>
''' The module declares no fields of its own. Its procedures share state through variables such as
''' keywords, TRAME_3150 to TRAME_3152, the etain and flgp strings and the key_ values, together
''' with Form2's controls and lamp members.
''' </summary>
Module Fiche_23_MM




    '***************************************************************************
    '   Fiche 23 MM06 R
    '   Identification Commande Moteur Multipoint Boite Manuelle 06 R
    '   Protocole Pont Commande Moteur Multipoint Boite Manuelle 06 R
    '       7A BAUD 9600
    '***************************************************************************
    Public Sub Init_Fiche_23()
        '***************************************************************************
        ' Conçue pour une fiche MM 08R et MM06 R et MM 08 Safir
        '*****initialisation des différentes variables************
        ' Pour les autres versions il sera 22 R ou 22R
        '*****On garde cet intervale entre les Deux
        Form2.Timer4A.Interval = 2000 'Adressage en 2 secondes
        ' Timer5A gets 4000 ms, twice Timer4A's 2000 ms. Both only receive their intervals here
        ' and are enabled further down, after the identification request.
        Form2.Timer5A.Interval = 4000 '2*2000  'Adressage en 4 secondes
        ' Timer1 and Timer2 stay off through the address exchange and keyword read, and are
        ' switched back on together with Timer4A and Timer5A. Timer2's enabled state is also what
        ' the lamp logic in Fill_Fiche_23_F tests.
        Form2.Timer1.Enabled = False 'Pause Adresse
        Form2.Timer2.Enabled = False 'Pause Second Image Clignote
        '***********************Lancement de 7A Adresse*********************************
        word1 = init_a("7A")
        ' init_a must run first because its result, word1, is passed here with the baud rate and
        ' the address string. Swapping these two lines would send whatever word1 held before.
        dialog(9600, "7A", word1)
        ' Thread.Sleep blocks the calling thread, so this one-second pause plus the two 50 ms
        ' pauses hold the caller for about 1.1 s before the variant is known.
        Thread.Sleep(1000)
        '***********************Initialise 7A Adresse********************************
        wait_00()
        Thread.Sleep(50)
        '**************************Chercher fin Initialisation 7A***************************
        keywords = read_line_obd2("> ")
        ' keywords, read just above, is kept for the rest of the procedure. The variant tests
        ' slice it with Mid and it finally lands in TextBox_Kw, so nothing may overwrite it in
        ' between.
        Thread.Sleep(50)
        '*****************************Lecture Trame 3150************************************
        '**********************************
        read_trame_id_7A3150()
        '********************************************OBDEVN 7A**************************************************

        Form2.Timer4A.Enabled = True
        ' All four timers start here, before the variant test, so they run whether or not any
        ' variant below matches.
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True

        ' TextBox7 receives this text for every variant, including when none matches.
        Form2.TextBox7.Text = "5.INJ"

        ' Each variant is tested at character 12 and at character 15, one three-character byte
        ' group apart, so the same keyword pair is found with or without one extra byte ahead of
        ' it. A pattern at 12 puts "85" or "86" at characters 15-16, and no pattern starts that
        ' way. So at most one of the three branches runs per call. When none matches, no tree or
        ' grid is built and ComboBox_Soft keeps its old text.
        If Mid(keywords, 12, 5) = "C1 85" Or Mid(keywords, 15, 5) = "C1 85" Then
            ' ComboBox_Soft is set before Tree_Fiche_23 runs because Tree_Fiche_23 reads it to
            ' decide whether to add the six extra operation rows. Setting it afterwards would
            ' leave those rows out.
            Form2.ComboBox_Soft.Text = "MM 06R"
            Tree_Fiche_23()
            datagrid()
            Form2.TextBox_Bd.Text = "9600,N,8,1"
        End If
        ' "C2 85" selects MM 08R. It is the one variant for which Tree_Fiche_23 adds the operation
        ' rows that OUTPUT_FICHE_23 handles at indices 2 to 7.
        If Mid(keywords, 12, 5) = "C2 85" Or Mid(keywords, 15, 5) = "C2 85" Then
            Form2.ComboBox_Soft.Text = "MM 08R"
            Tree_Fiche_23()
            datagrid()
            Form2.TextBox_Bd.Text = "9600,N,8,1"
        End If
        ' The Safir uses the MM layout, and TextBox_Bd is not set in this branch.
        If Mid(keywords, 12, 5) = "1C 86" Or Mid(keywords, 15, 5) = "1C 86" Then
            ' key_fiche_23 tests only the MM 06R and MM 08R texts, so key codes get no response
            ' once this Safir label is set.
            Form2.ComboBox_Soft.Text = "Safir"
            Tree_Fiche_23()
            '******************************************datagrid
            datagrid()
        End If


        ' These two boxes are filled on every path, so TextBox_Kw shows the raw reply even when no
        ' variant matched and the tree stays empty.
        Form2.TextBox_Ad.Text = "7A"
        Form2.TextBox_Kw.Text = keywords

    End Sub
    ''' <summary>
    ''' Builds the skeleton that Fill_Fiche_23_F fills by position: six top-level nodes at indices 0
    ''' to 5, seven identification rows, two or eight operation rows and 144 bit rows in
    ''' Grid_OBD_FP. Indices such as Nodes(3) assume TREE_OBD was empty on entry. A second call
    ''' appends a second copy while every index still points into the first. It must run after
    ''' ComboBox_Soft is set.
    ''' </summary>
    Public Sub Tree_Fiche_23()
        '**************************TREEVIEW FICHE 23*************************************************
        Form2.TREE_OBD.Nodes.Add("Addres: 7A")
        ' These two keyword labels are fixed strings that are not read from keywords, so they read
        ' "C1" and "85" for every variant.
        Form2.TREE_OBD.Nodes.Add("Keyword1: C1")
        Form2.TREE_OBD.Nodes.Add("Keyword1: 85")
        ' Frame 3150 sits at top-level index 3 because three nodes were added before it. Its
        ' children 0 to 6 are, in this order, the targets of the 3150 block in Fill_Fiche_23_F.
        Form2.TREE_OBD.Nodes.Add("Trame 3150:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Software:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Day:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Year:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Month:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Renault No.:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Defenition:")
        ' Each flag byte gets eight children, one per binval position 1 to 8 used in
        ' Fill_Fiche_23_F. The "0: ..." and "1: ..." grandchildren beneath them are legends that
        ' the fill never rewrites, because it writes only the children's own text.
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("Nombre de cylindres:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(0).Nodes.Add("0: 4 cylindres:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(0).Nodes.Add("1: 6 cylindres:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("Sonde O2:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(1).Nodes.Add("0: Sans:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(1).Nodes.Add("1: Avec:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("Moteur:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(2).Nodes.Add("0: Atmo:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(2).Nodes.Add("1: Turbo:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("Boite:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(3).Nodes.Add("0: BVM:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(3).Nodes.Add("1: BVA:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("Injection:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(4).Nodes.Add("0: Groupe:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(4).Nodes.Add("1: Sequentiel:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("Semi full group:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(5).Nodes.Add("0: No:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(5).Nodes.Add("1: Yes:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes.Add("BV:")
        ' FLGPP9 is child 6 of frame 3150. Its eight children are decoded from the byte at offset
        ' 54.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("FLGPP9:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("Checksum error:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("EEPROM error:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("EEPROM verlog:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("Capteur cible inverse:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("Absence PMH:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("Checksum EEPROM apres vente:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("Checksum EEPROM apprentisage:")
        Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes.Add("---:")
        '********************************************************************************
        Form2.Grid_OBD_ID.Rows.Add("0", "Software", "-", "-")
        ' Rows 0 to 6 follow the same order as the frame 3150 children above. Fill_Fiche_23_F
        ' writes only column 2, so column 3 keeps its "-".
        Form2.Grid_OBD_ID.Rows.Add("1", "Day", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("2", "Year", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("3", "Month", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("4", "Renault No", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("5", "Defenition", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("6", "FLGPP9", "-", "-")
        '********************************************************************************
        '***************************************idem pour la trame 51***************************
        Form2.TREE_OBD.Nodes.Add("Trame 3151:")
        ' Frame 3151 becomes top-level index 4 with eighteen children: the definition byte, ETAIN2
        ' to ETAIN4, then FLGPP/FLGPM pairs at indices 4 to 17. Child k is filled from payload
        ' byte k at offset 24 + 3k; for example, FLGPM3 at index 9 reads offset 51.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defenition:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Nombre de cylindres:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(0).Nodes.Add("0: 4 cylindres:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(0).Nodes.Add("1: 6 cylindres:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Sonde O2:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(1).Nodes.Add("0: Sans:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(1).Nodes.Add("1: Avec:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Moteur:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(2).Nodes.Add("0: Atmo:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(2).Nodes.Add("1: Turbo:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Boite:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(3).Nodes.Add("0: BVM:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(3).Nodes.Add("1: BVA:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Injection:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(4).Nodes.Add("0: Groupe:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(4).Nodes.Add("1: Sequentiel:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("Semi full group:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(5).Nodes.Add("0: No:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(5).Nodes.Add("1: Yes:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes.Add("BV:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("ETAIN2:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("FUEL REGULATION:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("REGULATION RALENTI:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("IMMOBILISER:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("ETAIN3:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("PL:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("PG:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("AIRCON SELECT:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("AIRCON COOLING:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("IGNITION DELAY:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("ETAIN4:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("ESSENCE PUMP:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("AIRCON FREE:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("PERCOL:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("---:")
        ' FLGPP1 and FLGPM1 carry the same eight labels. In the lamp logic, bit k of a FLGPP byte
        ' is paired with bit k of the matching FLGPM byte, except for L2G, which pairs flgpp1 with
        ' flgpm4.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("MAP:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("POS:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("LAMBDA:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("ECT:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("IAT:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("VITESSE:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("CLIQ:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM1:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("MAP:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("POS:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("LAMBDA:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("ECT:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("IAT:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("VITESSE:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("CLIQ:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("---:")
        ' FLGPP2 gets its full eight children here, including MEMORY DEFECT, so the Count < 8
        ' guard in Fill_Fiche_23_F adds nothing after a normal build.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("PMH:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("SV:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("MEMORY DEFECT:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("PMH:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("SV:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("MEMORY DEFECT:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP3:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("EK VALVE:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("RR VANE:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("FUEL PUMP RELAY:")
        Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM3:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("EK VALVE:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("RR VANE:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("FUEL PUMP RELAY:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP4:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("HV CALC CC:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("HV CALC CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("CC INJ:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("CC INJ AIRCON:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM4:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("HV CALC CC:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("HV CALC CO:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("CC INJ:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("CC INJ AIRCON:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP5:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("ABS PMH:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM5:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("---:")
        ' Indices 14 to 17 are labelled FLGPP8, FLGPM8, FLGPP9 and FLGPM9 here. Fill_Fiche_23_F
        ' overwrites those headers with FLGPP6, FLGPM6, FLGPP7 and FLGPM7, the names the
        ' Grid_OBD_FP rows use. The children of 15 to 17 keep the dash texts given here, because
        ' the fill writes only their headers.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP8:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes.Add("---")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM8:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP9:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM9:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("---:")
        '*************************************
        Form2.TREE_OBD.Nodes.Add("Trame 3152:")
        ' Frame 3152 becomes top-level index 5. Its first four children repeat the 3151 layout of
        ' definition and ETAIN2 to ETAIN4, filled from offsets 24 to 33 of frame 3152 itself.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defenition:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Nombre de cylindres:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("0: 4 cylindres:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Nodes.Add("1: 6 cylindres:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Sonde O2:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("0: Sans:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Nodes.Add("1: Avec:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Moteur:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(2).Nodes.Add("0: Atmo:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(2).Nodes.Add("1: Turbo:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Boite:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(3).Nodes.Add("0: BVM:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(3).Nodes.Add("1: BVA:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Injection:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(4).Nodes.Add("0: Groupe:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(4).Nodes.Add("1: Sequentiel:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Semi full group:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(5).Nodes.Add("0: No:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(5).Nodes.Add("1: Yes:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("BV:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAIN2:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("FUEL REGULATION:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("REGULATION RALENTI:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("IMMOBILISER:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAIN3:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("PL:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("PG:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("AIRCON SELECT:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("AIRCON COOLING:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("IGNITION DELAY:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAIN4:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("ESSENCE PUMP:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("AIRCON FREE:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("PERCOL:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("---:")
        ' The twenty value nodes occupy indices 4 to 23 in this exact order. Fill_Fiche_23_F
        ' addresses them by number, so inserting or moving one shifts every later value under the
        ' wrong label.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RPM:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("INJ:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("AVC:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("MAP:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("THROTTLE:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("LAMBDA:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ECT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("IAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("VBAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("VS:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RICHESSE: (val):")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ADAPTION RICH FONC (val):")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ADAPTION RICH RAL. (val):")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("CORR CLIQ: (val):")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("AAP:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("CLIQ:")


        ' OUTPUT_FICHE_23 picks the frame to send from the clicked row index alone, so this order
        ' is binding: row 0 is the "45" row and row 1 the "3F" row.
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")


        ' For the other variants this routine adds only the two rows above.
        If Form2.ComboBox_Soft.Text = "MM 08R" Then
            Form2.Grid_OBD_Op.Rows.Add("61000A", "Fuel pump", "-")
            Form2.Grid_OBD_Op.Rows.Add("61030A", "Regulation ralenti", "-")
            Form2.Grid_OBD_Op.Rows.Add("61060A", "Vapour system", "-")
            Form2.Grid_OBD_Op.Rows.Add("610B0A", "Mil light", "-")
            Form2.Grid_OBD_Op.Rows.Add("400210", "Increment regime", "-")
            Form2.Grid_OBD_Op.Rows.Add("400220", "Decrement regime", "-")
        End If

        y = 0
        ' Each loop adds eight rows, one per child of a 3151 node, giving 18 × 8 = 144 rows. The
        ' second column copies the child's text as it stands at build time, so text written later
        ' by Fill_Fiche_23_F does not reach these rows. Rows tagged "ETAIN1" take the definition
        ' children at index 0.
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("ETAIN1", Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("ETAIN2", Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("ETAIN3", Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("ETAIN4", Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP1", Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM1", Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP2", Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM2", Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP3", Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM3", Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP4", Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM4", Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP5", Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM5", Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            ' The row tags FLGPP6 to FLGPM7 read nodes 14 to 17. At build time those children
            ' still carry their dash labels, so these rows show dash texts.
            Form2.Grid_OBD_FP.Rows.Add("FLGPP6", Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM6", Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPP7", Form2.TREE_OBD.Nodes(4).Nodes(16).Nodes(y).Text, "-", "binary")
        Next
        y = 0
        For y = 0 To 7
            Form2.Grid_OBD_FP.Rows.Add("FLGPM7", Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes(y).Text, "-", "binary")
        Next


    End Sub
    ''' <summary>
    ''' Reads the three frames in a fixed order and shows them raw. It decodes each frame only if
    ''' its text reaches the offsets that block reads, so a short frame leaves that block's nodes
    ''' and rows as the previous call left them. The lamp block at the end runs on every call. It
    ''' needs the nodes and rows from Tree_Fiche_23 and at least twenty rows in Grid_OBD_PL.
    ''' </summary>
    Public Sub Fill_Fiche_23_F()
        '**************************************************************************************
        '*************la Trame 3150 Identification  sera lu ](write_trame_id)********************
        '*************la Trame 3151 defenition Symbole moteur Eta Calculator)********************
        '*************la Trame 3152 Parameter Live Sera lu ](write_trame)************************
        '*************la Trame 3153  Etat injecteur Effacement EEPROM***************************
        '***************************************************************************************
        TRAME_3150 = read_trame_id_7A3150()

        ' Frame 3151 is read after 3150 and before 3152. Each result stays in its TRAME_ variable
        ' so the length guards below can test it.
        TRAME_3151 = read_trame_7A_3151()

        TRAME_3152 = read_trame_7A_3152()

        ' The box is cleared first so each call replaces its text rather than extending it,
        ' leaving three lines in read order, each ending in vbCrLf.
        Form2.TextBox_Frame.Text = ""
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_3150 & vbCrLf
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_3151 & vbCrLf
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_3152 & vbCrLf
        '*************************************** FICHE 23 La Trame 3150 Identification******************************
        If Len(TRAME_3150) > 48 Then
            ' Frames are hex text with one byte every 3 characters, two digits and a separator.
            ' Data starts at offset 24, so payload byte n sits at 24 + 3n. A reply too short for
            ' the number bytes is skipped, and this node and the ID grid keep their earlier
            ' contents.
            Form2.TREE_OBD.Nodes(3).Text = "Trame 3150: (identification) " & TRAME_3150
            ' Software, day, year and month are shown as the raw two hex digits, not converted;
            ' among the identification bytes only the Renault number bytes are converted to
            ' decimal.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Software:   " & Mid(TRAME_3150, 24, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Day:   " & Mid(TRAME_3150, 27, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Year:   " & Mid(TRAME_3150, 30, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Month:   " & Mid(TRAME_3150, 33, 2)
            '******************Addition des 5 bits de Renaultno*****************************
            renaultno1 = CStr(CDec("&h" & Mid(TRAME_3150, 36, 2)))
            ' Each Renault number byte is converted from hex to decimal and turned into a string
            ' without padding, so one byte contributes one to three digits.
            renaultno2 = CStr(CDec("&h" & Mid(TRAME_3150, 39, 2)))
            renaultno3 = CStr(CDec("&h" & Mid(TRAME_3150, 42, 2)))
            renaultno4 = CStr(CDec("&h" & Mid(TRAME_3150, 45, 2)))
            renaultno5 = CStr(CDec("&h" & Mid(TRAME_3150, 48, 2)))
            ' The five decimal strings are joined with no separator. Bytes 07, 1F, 0A, 64 and 02
            ' give "7" & "31" & "10" & "100" & "2" = "731101002".
            renaultno = renaultno1 & renaultno2 & renaultno3 & renaultno4 & renaultno5
            '**************************************************************
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Renault No:   " & renaultno

            ' The definition byte is byte 9 of frame 3150 and byte 0 of frames 3151 and 3152. The
            ' same eight labels are decoded from it in all three.
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Defenition:   " & Mid(TRAME_3150, 51, 2)
            ' The same two hex digits are passed to binval once per child with positions 1 to 8,
            ' and each result is appended after the child's label. The header above shows the raw
            ' two digits.
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(0).Text = "Nombre de cylindres:  " & binval(Mid(TRAME_3150, 51, 2), 1)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(1).Text = "Sonde O2:  " & binval(Mid(TRAME_3150, 51, 2), 2)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(2).Text = "Moteur:  " & binval(Mid(TRAME_3150, 51, 2), 3)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(3).Text = "Boite:  " & binval(Mid(TRAME_3150, 51, 2), 4)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(4).Text = "Injection:  " & binval(Mid(TRAME_3150, 51, 2), 5)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(5).Text = "Semi full group:  " & binval(Mid(TRAME_3150, 51, 2), 6)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3150, 51, 2), 7)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Nodes(7).Text = "BV:  " & binval(Mid(TRAME_3150, 51, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "FLGPP9:   " & Mid(TRAME_3150, 54, 2)
            ' FLGPP9 is byte 10 at offset 54. Its raw digits also go to row 6 of the ID grid
            ' below.
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(0).Text = "Checksum error:  " & binval(Mid(TRAME_3150, 54, 2), 1)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(1).Text = "EEPROM error:  " & binval(Mid(TRAME_3150, 54, 2), 2)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(2).Text = "EEPROM verlog:  " & binval(Mid(TRAME_3150, 54, 2), 3)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(3).Text = "Capteur cible inverse:  " & binval(Mid(TRAME_3150, 54, 2), 4)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(4).Text = "Absence PMH:  " & binval(Mid(TRAME_3150, 54, 2), 5)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(5).Text = "Checksum EEPROM apres vente:  " & binval(Mid(TRAME_3150, 54, 2), 6)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(6).Text = "Checksum EEPROM apprentisage:  " & binval(Mid(TRAME_3150, 54, 2), 7)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3150, 54, 2), 8)
            '**************************************************************************************************
            '**************************************************************************************************
            Form2.Grid_OBD_ID.Rows(0).Cells(2).Value = Mid(TRAME_3150, 24, 2)
            ' Column 2 of the ID grid receives the same substrings as the tree, plus the decimal
            ' Renault number rather than its hex bytes.
            Form2.Grid_OBD_ID.Rows(1).Cells(2).Value = Mid(TRAME_3150, 27, 2)
            Form2.Grid_OBD_ID.Rows(2).Cells(2).Value = Mid(TRAME_3150, 30, 2)
            Form2.Grid_OBD_ID.Rows(3).Cells(2).Value = Mid(TRAME_3150, 33, 2)
            Form2.Grid_OBD_ID.Rows(4).Cells(2).Value = renaultno
            Form2.Grid_OBD_ID.Rows(5).Cells(2).Value = Mid(TRAME_3150, 51, 2)
            Form2.Grid_OBD_ID.Rows(6).Cells(2).Value = Mid(TRAME_3150, 54, 2)
            '*//////////////////////////////////////////////////////////////////////**************
            '********************************************************************************
        End If
        ' This guard needs only 21 characters, while the last byte read starts at offset 75. For a
        ' frame between those lengths, Mid returns an empty or one-character string for positions
        ' at or past its end, and those strings are what reach binval and HexToBin.
        If Len(TRAME_3151) > 20 Then
            Form2.TREE_OBD.Nodes(4).Text = "Trame 3151:  " & TRAME_3151
            ' Frame 3151's first payload byte, at offset 24, fills the same eight definition
            ' children as byte 9 of frame 3150.
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "Defenition:   " & Mid(TRAME_3151, 24, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(0).Text = "Nombre de cylindres:  " & binval(Mid(TRAME_3151, 24, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(1).Text = "Sonde O2:  " & binval(Mid(TRAME_3151, 24, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(2).Text = "Moteur:  " & binval(Mid(TRAME_3151, 24, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(3).Text = "Boite:  " & binval(Mid(TRAME_3151, 24, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(4).Text = "Injection:  " & binval(Mid(TRAME_3151, 24, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(5).Text = "Semi full group:  " & binval(Mid(TRAME_3151, 24, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 24, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(0).Nodes(7).Text = "BV:  " & binval(Mid(TRAME_3151, 24, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "ETAIN2:" & Mid(TRAME_3151, 27, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(0).Text = "FUEL REGULATION:  " & binval(Mid(TRAME_3151, 27, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(1).Text = "REGULATION RALENTI:  " & binval(Mid(TRAME_3151, 27, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3151, 27, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 27, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 27, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(5).Text = "IMMOBILISER:  " & binval(Mid(TRAME_3151, 27, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 27, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 27, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "ETAIN3:" & Mid(TRAME_3151, 30, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(0).Text = "PL:  " & binval(Mid(TRAME_3151, 30, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(1).Text = "PG:  " & binval(Mid(TRAME_3151, 30, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3151, 30, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 30, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(4).Text = "AIRCON SELECT:  " & binval(Mid(TRAME_3151, 30, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(5).Text = "AIRCON COOLING:  " & binval(Mid(TRAME_3151, 30, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(6).Text = "IGNITION DELAY:  " & binval(Mid(TRAME_3151, 30, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 30, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "ETAIN4:" & Mid(TRAME_3151, 33, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(0).Text = "ESSENCE PUMP:  " & binval(Mid(TRAME_3151, 33, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 33, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3151, 33, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(3).Text = "AIRCON FREE:  " & binval(Mid(TRAME_3151, 33, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(4).Text = "PERCOL:  " & binval(Mid(TRAME_3151, 33, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 33, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 33, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 33, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "FLGPP1:" & Mid(TRAME_3151, 36, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(0).Text = "MAP:  " & binval(Mid(TRAME_3151, 36, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(1).Text = "POS:  " & binval(Mid(TRAME_3151, 36, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(2).Text = "LAMBDA:  " & binval(Mid(TRAME_3151, 36, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(3).Text = "ECT:  " & binval(Mid(TRAME_3151, 36, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(4).Text = "IAT:  " & binval(Mid(TRAME_3151, 36, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(5).Text = "VITESSE:  " & binval(Mid(TRAME_3151, 36, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(6).Text = "CLIQ:  " & binval(Mid(TRAME_3151, 36, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 36, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "FLGPM1:" & Mid(TRAME_3151, 39, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(0).Text = "MAP:  " & binval(Mid(TRAME_3151, 39, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(1).Text = "POS:  " & binval(Mid(TRAME_3151, 39, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(2).Text = "LAMBDA:  " & binval(Mid(TRAME_3151, 39, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(3).Text = "ECT:  " & binval(Mid(TRAME_3151, 39, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(4).Text = "IAT:  " & binval(Mid(TRAME_3151, 39, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(5).Text = "VITESSE:  " & binval(Mid(TRAME_3151, 39, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(6).Text = "CLIQ:  " & binval(Mid(TRAME_3151, 39, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 39, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "FLGPP2:" & Mid(TRAME_3151, 42, 2)
            ' The count is checked before child 7 is written so that the Nodes(7) access below has
            ' a node. After Tree_Fiche_23 the node already has eight children and nothing is
            ' added.
            If Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Count < 8 Then Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("MEMORY DEFECT:")
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(0).Text = "PMH:  " & binval(Mid(TRAME_3151, 42, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 42, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(2).Text = "SV:  " & binval(Mid(TRAME_3151, 42, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 42, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 42, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 42, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 42, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes(7).Text = "MEMORY DEFECT:  " & binval(Mid(TRAME_3151, 42, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "FLGPM2:" & Mid(TRAME_3151, 45, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(0).Text = "PMH:  " & binval(Mid(TRAME_3151, 45, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 45, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(2).Text = "SV:  " & binval(Mid(TRAME_3151, 45, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 45, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 45, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 45, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 45, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes(7).Text = "MEMORY DEFECT:  " & binval(Mid(TRAME_3151, 45, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "FLGPP3:" & Mid(TRAME_3151, 48, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(0).Text = "EK VALVE:  " & binval(Mid(TRAME_3151, 48, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 48, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(2).Text = "RR VANE:  " & binval(Mid(TRAME_3151, 48, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 48, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 48, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 48, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(6).Text = "FUEL PUMP RELAY:  " & binval(Mid(TRAME_3151, 48, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 48, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(9).Text = "FLGPM3:" & Mid(TRAME_3151, 51, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(0).Text = "EK VALVE:  " & binval(Mid(TRAME_3151, 51, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 51, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(2).Text = "RR VANE:  " & binval(Mid(TRAME_3151, 51, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 51, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 51, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 51, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(6).Text = "FUEL PUMP RELAY:  " & binval(Mid(TRAME_3151, 51, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 51, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(10).Text = "FLGPP4:" & Mid(TRAME_3151, 54, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(0).Text = "HV CALC CC:  " & binval(Mid(TRAME_3151, 54, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(1).Text = "HV CALC CO:  " & binval(Mid(TRAME_3151, 54, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(2).Text = "CC INJ:  " & binval(Mid(TRAME_3151, 54, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 54, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 54, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 54, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(6).Text = "CC INJ AIRCON:  " & binval(Mid(TRAME_3151, 54, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 54, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(11).Text = "FLGPM4:" & Mid(TRAME_3151, 57, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(0).Text = "HV CALC CC:  " & binval(Mid(TRAME_3151, 57, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(1).Text = "HV CALC CO:  " & binval(Mid(TRAME_3151, 57, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(2).Text = "CC INJ:  " & binval(Mid(TRAME_3151, 57, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 57, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 57, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 57, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(6).Text = "CC INJ AIRCON:  " & binval(Mid(TRAME_3151, 57, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 57, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(12).Text = "FLGPP5:" & Mid(TRAME_3151, 60, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(0).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(4).Text = "ABS PMH:  " & binval(Mid(TRAME_3151, 60, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(12).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 60, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(13).Text = "FLGPM5:" & Mid(TRAME_3151, 63, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(0).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 63, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(14).Text = "FLGPP6:" & Mid(TRAME_3151, 66, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(0).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(14).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3151, 66, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(15).Text = "FLGPM6:" & Mid(TRAME_3151, 69, 2)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(16).Text = "FLGPP7:" & Mid(TRAME_3151, 72, 2)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(4).Nodes(17).Text = "FLGPM7:" & Mid(TRAME_3151, 75, 2)

            ' The ETAIN bytes and the first ten FLGPP/FLGPM bytes are also stored as HexToBin
            ' strings, which the lamp block tests one character at a time with Mid. Bytes 14 to 17
            ' are not stored. None of these strings change on a call whose 3151 frame fails the
            ' guard.
            etain1 = HexToBin(Mid(TRAME_3151, 24, 2))
            etain2 = HexToBin(Mid(TRAME_3151, 27, 2))
            etain3 = HexToBin(Mid(TRAME_3151, 30, 2))
            etain4 = HexToBin(Mid(TRAME_3151, 33, 2))
            flgpp1 = HexToBin(Mid(TRAME_3151, 36, 2))
            flgpm1 = HexToBin(Mid(TRAME_3151, 39, 2))
            flgpp2 = HexToBin(Mid(TRAME_3151, 42, 2))
            flgpm2 = HexToBin(Mid(TRAME_3151, 45, 2))
            flgpp3 = HexToBin(Mid(TRAME_3151, 48, 2))
            flgpm3 = HexToBin(Mid(TRAME_3151, 51, 2))
            flgpp4 = HexToBin(Mid(TRAME_3151, 54, 2))
            flgpm4 = HexToBin(Mid(TRAME_3151, 57, 2))
            flgpp5 = HexToBin(Mid(TRAME_3151, 60, 2))
            flgpm5 = HexToBin(Mid(TRAME_3151, 63, 2))
        End If

        ' The guard is exactly long enough: the last byte read starts at offset 99 and needs
        ' characters 99 and 100. In the first line below, key_01 is byte 9 (offset 51) times 4,
        ' zero-padded to four digits, so hex 19 = 25 gives 100, shown as "0100".
        If Len(TRAME_3152) > 99 Then
            'on a la trame issue Intégrale

            key_01 = Format(CDec("&h" & Mid(TRAME_3152, 51, 2)) * 4, "#0000")
            ' Bytes 12 and 13 (offsets 60 and 63) are shifted down by 40. Hex 5A = 90 gives "050",
            ' and hex 14 = 20 gives -20, shown as "-020".
            key_02 = Format((CDec("&h" & Mid(TRAME_3152, 60, 2)) * 1) - 40, "#000")
            key_03 = Format((CDec("&h" & Mid(TRAME_3152, 63, 2)) * 1) - 40, "#000")
            ' Byte 14 (offset 66) is multiplied by 0.0628 and shown with one decimal. Hex C8 = 200
            ' gives 12.56, shown as "12.6".
            key_04 = Format(CDec("&h" & Mid(TRAME_3152, 66, 2)) * 0.0628, "#00.0")
            ' Byte 11 (offset 57) is multiplied by 5. Hex 20 = 32 gives 160, shown as "0160".
            key_05 = Format(CDec("&h" & Mid(TRAME_3152, 57, 2)) * 5, "#0000")
            ' Bytes 4 and 5 are joined as four hex digits, byte 4 first. "03" and "20" form &h0320
            ' = 800, shown as "0800".
            key_06 = Format(CDec("&h" & Mid(TRAME_3152, 36, 2) & Mid(TRAME_3152, 39, 2)), "#0000")
            ' Values like this one are only converted to decimal and padded to three digits,
            ' without scaling. Hex 7F gives "127" and hex 05 gives "005".
            key_12 = Format(CDec("&h" & Mid(TRAME_3152, 90, 2)), "#000")
            key_13 = Format(CDec("&h" & Mid(TRAME_3152, 99, 2)), "#000")
            ' This is the key_06 value less 750. For 800 it gives 50, shown as "0050"; readings
            ' under 750 come out negative.
            key_14 = Format((CDec("&h" & Mid(TRAME_3152, 36, 2) & Mid(TRAME_3152, 39, 2)) * 1) - 750, "#0000")
            key_15 = Format(CDec("&h" & Mid(TRAME_3152, 93, 2)), "#000")
            ' Byte 24 (offset 96) is multiplied by 4. Hex FA = 250 gives "1000".
            key_16 = Format(CDec("&h" & Mid(TRAME_3152, 96, 2)) * 4, "#0000")
            key_17 = Format(CDec("&h" & Mid(TRAME_3152, 54, 2)), "#000")
            key_18 = Format(CDec("&h" & Mid(TRAME_3152, 69, 2)), "#000")
            ' Bytes 6 and 7 (offsets 42 and 45) are joined like key_06 and multiplied by 0.004.
            ' "0F" and "A0" form 4000, which gives 16, shown as "016.00".
            key_50 = Format(CDec("&h" & Mid(TRAME_3152, 42, 2) & Mid(TRAME_3152, 45, 2)) * 0.004, "#000.00")
            key_51 = Format(CDec("&h" & Mid(TRAME_3152, 48, 2)), "#000")
            key_30 = Format(CDec("&h" & Mid(TRAME_3152, 81, 2)), "#000")
            key_31 = Format(CDec("&h" & Mid(TRAME_3152, 84, 2)), "#000")
            key_35 = Format(CDec("&h" & Mid(TRAME_3152, 78, 2)), "#000")

            '*******************************************************************************
            Form2.TREE_OBD.Nodes(5).Text = "Trame 3152:  " & TRAME_3152
            ' Children 0 to 3 repeat the 3151 decoding on this frame's own first four bytes.
            ' Children 4 to 23 receive the key_ values computed above.
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Defenition:   " & Mid(TRAME_3152, 24, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(0).Text = "Nombre de cylindres:  " & binval(Mid(TRAME_3152, 24, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(1).Text = "Sonde O2:  " & binval(Mid(TRAME_3152, 24, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(2).Text = "Moteur:  " & binval(Mid(TRAME_3152, 24, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(3).Text = "Boite:  " & binval(Mid(TRAME_3152, 24, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(4).Text = "Injection:  " & binval(Mid(TRAME_3152, 24, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(5).Text = "Semi full group:  " & binval(Mid(TRAME_3152, 24, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3152, 24, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes(7).Text = "BV:  " & binval(Mid(TRAME_3152, 24, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "ETAIN2:" & Mid(TRAME_3152, 27, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(0).Text = "FUEL REGULATION:  " & binval(Mid(TRAME_3152, 27, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(1).Text = "REGULATION RALENTI:  " & binval(Mid(TRAME_3152, 27, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3152, 27, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3152, 27, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(4).Text = "---:  " & binval(Mid(TRAME_3152, 27, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(5).Text = "IMMOBILISER:  " & binval(Mid(TRAME_3152, 27, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3152, 27, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3152, 27, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "ETAIN3:" & Mid(TRAME_3152, 30, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(0).Text = "PL:  " & binval(Mid(TRAME_3152, 30, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(1).Text = "PG:  " & binval(Mid(TRAME_3152, 30, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3152, 30, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(3).Text = "---:  " & binval(Mid(TRAME_3152, 30, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(4).Text = "AIRCON SELECT:  " & binval(Mid(TRAME_3152, 30, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(5).Text = "AIRCON COOLING:  " & binval(Mid(TRAME_3152, 30, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(6).Text = "IGNITION DELAY:  " & binval(Mid(TRAME_3152, 30, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3152, 30, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(5).Nodes(3).Text = "ETAIN4:" & Mid(TRAME_3152, 33, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(0).Text = "ESSENCE PUMP:  " & binval(Mid(TRAME_3152, 33, 2), 1)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(1).Text = "---:  " & binval(Mid(TRAME_3152, 33, 2), 2)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(2).Text = "---:  " & binval(Mid(TRAME_3152, 33, 2), 3)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(3).Text = "AIRCON FREE:  " & binval(Mid(TRAME_3152, 33, 2), 4)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(4).Text = "PERCOL:  " & binval(Mid(TRAME_3152, 33, 2), 5)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(5).Text = "---:  " & binval(Mid(TRAME_3152, 33, 2), 6)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(6).Text = "---:  " & binval(Mid(TRAME_3152, 33, 2), 7)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes(7).Text = "---:  " & binval(Mid(TRAME_3152, 33, 2), 8)
            '*******************************************************************************
            Form2.TREE_OBD.Nodes(5).Nodes(4).Text = "RPM:   " & key_06

            ' Labels and values are paired by hand here, not in offset order. RPM takes bytes 4
            ' and 5, MAP takes byte 9 and ECT takes byte 12, so moving a key_ between lines
            ' changes what the label shows without touching the decoding.
            Form2.TREE_OBD.Nodes(5).Nodes(5).Text = "INJ:   " & key_50

            Form2.TREE_OBD.Nodes(5).Nodes(6).Text = "AVC:   " & key_51

            Form2.TREE_OBD.Nodes(5).Nodes(7).Text = "MAP: (mB)   " & key_01

            Form2.TREE_OBD.Nodes(5).Nodes(8).Text = "THROTTLE: (Pos)   " & key_17

            Form2.TREE_OBD.Nodes(5).Nodes(9).Text = "LAMBDA:   " & key_05

            Form2.TREE_OBD.Nodes(5).Nodes(10).Text = "ECT: (°C)   " & key_02

            Form2.TREE_OBD.Nodes(5).Nodes(11).Text = "IAT: (°C)   " & key_03

            Form2.TREE_OBD.Nodes(5).Nodes(12).Text = "VBAT: (V)   " & key_04

            Form2.TREE_OBD.Nodes(5).Nodes(13).Text = "VS: (km/h)   " & key_18

            ' The three ETAT nodes at 14, 15 and 19 get only their label; no frame byte is written
            ' to them.
            Form2.TREE_OBD.Nodes(5).Nodes(14).Text = "ETAT:  "

            Form2.TREE_OBD.Nodes(5).Nodes(15).Text = "ETAT:  "

            Form2.TREE_OBD.Nodes(5).Nodes(16).Text = "RICHESSE: (val)   " & key_35

            Form2.TREE_OBD.Nodes(5).Nodes(17).Text = "ADAPTION RICH FONC (val)   " & key_30

            Form2.TREE_OBD.Nodes(5).Nodes(18).Text = "ADAPTION RICH RAL. (val)   " & key_31

            Form2.TREE_OBD.Nodes(5).Nodes(19).Text = "ETAT:  "

            Form2.TREE_OBD.Nodes(5).Nodes(20).Text = "RR:   " & key_12

            Form2.TREE_OBD.Nodes(5).Nodes(21).Text = "CORR CLIQ: (val)   " & key_15

            Form2.TREE_OBD.Nodes(5).Nodes(22).Text = "AAP: (mB)   " & key_16

            Form2.TREE_OBD.Nodes(5).Nodes(23).Text = "CLIQ: (val)   " & key_13

            '*********************************************************************
            Form2.Grid_OBD_PL.Rows(0).Cells(2).Value = key_01
            ' Rows 0 to 19 of Grid_OBD_PL are written by index, so the grid must already hold at
            ' least twenty rows or these assignments throw. Rows 6, 9, 10, 13 and 14 are reset to
            ' "-" on every full frame.
            Form2.Grid_OBD_PL.Rows(1).Cells(2).Value = key_02
            Form2.Grid_OBD_PL.Rows(2).Cells(2).Value = key_03
            Form2.Grid_OBD_PL.Rows(3).Cells(2).Value = key_04
            Form2.Grid_OBD_PL.Rows(4).Cells(2).Value = key_05
            Form2.Grid_OBD_PL.Rows(5).Cells(2).Value = key_06
            Form2.Grid_OBD_PL.Rows(6).Cells(2).Value = "-"
            Form2.Grid_OBD_PL.Rows(7).Cells(2).Value = key_12
            Form2.Grid_OBD_PL.Rows(8).Cells(2).Value = key_13
            Form2.Grid_OBD_PL.Rows(9).Cells(2).Value = "-"
            Form2.Grid_OBD_PL.Rows(10).Cells(2).Value = "-"
            Form2.Grid_OBD_PL.Rows(11).Cells(2).Value = key_16
            Form2.Grid_OBD_PL.Rows(12).Cells(2).Value = key_17
            Form2.Grid_OBD_PL.Rows(13).Cells(2).Value = "-"
            Form2.Grid_OBD_PL.Rows(14).Cells(2).Value = "-"
            Form2.Grid_OBD_PL.Rows(15).Cells(2).Value = key_30
            Form2.Grid_OBD_PL.Rows(16).Cells(2).Value = key_31
            Form2.Grid_OBD_PL.Rows(17).Cells(2).Value = key_35
            Form2.Grid_OBD_PL.Rows(18).Cells(2).Value = key_50
            Form2.Grid_OBD_PL.Rows(19).Cells(2).Value = key_51


        End If
        '***************************************************************************************
        '***************************************************************************************
        Form2.L1G = "0"
        ' This block runs on every call, even when no frame passed its guard, using the etain and
        ' flgp strings from the last 3151 decode that passed. L1G and L1D are fixed at "0" and
        ' "1".
        Form2.L1D = "1"

        Form2.L2G = "0"
        ' L2G starts at "0" and is raised to "1" when position 7 or 8 of flgpp1 is "1".
        If Mid(flgpp1, 7, 1) = "1" Or Mid(flgpp1, 8, 1) = "1" Then Form2.L2G = "1"
        ' A single-line If with Else If nests the second If inside the Else. If position 1 or 2 of
        ' flgpm4 is set, L2G becomes "0" while Timer2 is enabled and "1" while it is not. If
        ' neither is set, the value from the line above stays. For flgpp1 = "00000010" and flgpm4
        ' = "10000000" with Timer2 enabled, L2G goes "0", then "1", then "0".
        If (Mid(flgpm4, 1, 1) = "1" Or Mid(flgpm4, 2, 1) = "1") And Form2.Timer2.Enabled Then Form2.L2G = "0" Else If Mid(flgpm4, 1, 1) = "1" Or Mid(flgpm4, 2, 1) = "1" Then Form2.L2G = "1"
        ' L2D has no separate default; this line sets it from position 3 of flgpp2 before the
        ' paired flgpm2 test.
        If Mid(flgpp2, 3, 1) = "1" Then Form2.L2D = "1" Else Form2.L2D = "0"
        ' The lamps below follow the same pattern. A FLGPP bit sets the lamp to "1", and a set
        ' FLGPM bit then turns it to "0" while Timer2 is enabled. When both bits are clear, the
        ' lamp is "0".
        If Mid(flgpm2, 3, 1) = "1" And Form2.Timer2.Enabled Then Form2.L2D = "0" Else If Mid(flgpm2, 3, 1) = "1" Then Form2.L2D = "1"

        ' L3G is fixed at "0". Only L3D follows flag bits, from position 1 of flgpp2 and flgpm2.
        Form2.L3G = "0"
        If Mid(flgpp2, 1, 1) = "1" Then Form2.L3D = "1" Else Form2.L3D = "0"
        If Mid(flgpm2, 1, 1) = "1" And Form2.Timer2.Enabled Then Form2.L3D = "0" Else If Mid(flgpm2, 1, 1) = "1" Then Form2.L3D = "1"

        ' For example, flgpp3 = "00000010" sets L4G to "1". If flgpm3 is also "00000010", L4G
        ' drops to "0" while Timer2 is enabled and stays "1" while it is disabled.
        If Mid(flgpp3, 7, 1) = "1" Then Form2.L4G = "1" Else Form2.L4G = "0"
        If Mid(flgpm3, 7, 1) = "1" And Form2.Timer2.Enabled Then Form2.L4G = "0" Else If Mid(flgpm3, 7, 1) = "1" Then Form2.L4G = "1"

        If Mid(flgpp4, 3, 1) = "1" Then Form2.L4D = "1" Else Form2.L4D = "0"
        If Mid(flgpm4, 3, 1) = "1" And Form2.Timer2.Enabled Then Form2.L4D = "0" Else If Mid(flgpm4, 3, 1) = "1" Then Form2.L4D = "1"


        If Mid(flgpp3, 3, 1) = "1" Then Form2.L5G = "1" Else Form2.L5G = "0"
        If Mid(flgpm3, 3, 1) = "1" And Form2.Timer2.Enabled Then Form2.L5G = "0" Else If Mid(flgpm3, 3, 1) = "1" Then Form2.L5G = "1"

        If Mid(flgpp1, 5, 1) = "1" Then Form2.L5D = "1" Else Form2.L5D = "0"
        If Mid(flgpm1, 5, 1) = "1" And Form2.Timer2.Enabled Then Form2.L5D = "0" Else If Mid(flgpm1, 5, 1) = "1" Then Form2.L5D = "1"

        Form2.L6G = "0"
        If Mid(flgpp1, 4, 1) = "1" Then Form2.L6D = "1" Else Form2.L6D = "0"
        If Mid(flgpm1, 4, 1) = "1" And Form2.Timer2.Enabled Then Form2.L6D = "0" Else If Mid(flgpm1, 4, 1) = "1" Then Form2.L6D = "1"

        Form2.L7G = "0"
        If Mid(flgpp3, 1, 1) = "1" Then Form2.L7D = "1" Else Form2.L7D = "0"
        If Mid(flgpm3, 1, 1) = "1" And Form2.Timer2.Enabled Then Form2.L7D = "0" Else If Mid(flgpm3, 1, 1) = "1" Then Form2.L7D = "1"

        If Mid(flgpp1, 3, 1) = "1" Then Form2.L8G = "1" Else Form2.L8G = "0"
        If Mid(flgpm1, 3, 1) = "1" And Form2.Timer2.Enabled Then Form2.L8G = "0" Else If Mid(flgpm1, 3, 1) = "1" Then Form2.L8G = "1"

        If Mid(flgpp1, 1, 1) = "1" Then Form2.L8D = "1" Else Form2.L8D = "0"
        If Mid(flgpm1, 1, 1) = "1" And Form2.Timer2.Enabled Then Form2.L8D = "0" Else If Mid(flgpm1, 1, 1) = "1" Then Form2.L8D = "1"

        Form2.L9G = "0"
        If Mid(flgpp1, 6, 1) = "1" Then Form2.L9D = "1" Else Form2.L9D = "0"
        If Mid(flgpm1, 6, 1) = "1" And Form2.Timer2.Enabled Then Form2.L9D = "0" Else If Mid(flgpm1, 6, 1) = "1" Then Form2.L9D = "1"

        If Mid(flgpp1, 2, 1) = "1" Then Form2.L10G = "1" Else Form2.L10G = "0"
        If Mid(flgpm1, 2, 1) = "1" And Form2.Timer2.Enabled Then Form2.L10G = "0" Else If Mid(flgpm1, 2, 1) = "1" Then Form2.L10G = "1"

        If Mid(flgpp1, 7, 1) = "1" Then Form2.L10D = "1" Else Form2.L10D = "0"
        If Mid(flgpm1, 7, 1) = "1" And Form2.Timer2.Enabled Then Form2.L10D = "0" Else If Mid(flgpm1, 7, 1) = "1" Then Form2.L10D = "1"

        ' From here several lamps copy one character straight from the stored strings, with no
        ' Timer2 step, so they show whatever HexToBin placed there. L11G and L11D take positions 2
        ' and 1 of etain3.
        Form2.L11G = Mid(etain3, 2, 1)
        Form2.L11D = Mid(etain3, 1, 1)
        ' L12G and L12D are fixed at "0" whatever the frames hold.
        Form2.L12G = "0"
        Form2.L12D = "0"
        Form2.L13G = Mid(etain2, 6, 1)

        If Mid(flgpp2, 8, 1) = "1" Then Form2.L13D = "1" Else Form2.L13D = "0"
        If Mid(flgpm2, 8, 1) = "1" And Form2.Timer2.Enabled Then Form2.L13D = "0" Else If Mid(flgpm2, 8, 1) = "1" Then Form2.L13D = "1"

        ' L14G copies position 1 of flgpp2, the same bit that drives L3D. It has no FLGPM test, so
        ' it does not change with Timer2.
        Form2.L14G = Mid(flgpp2, 1, 1)
        Form2.L14D = "0"
        ' ETAIN4 feeds L15G, L16D and L18D from positions 1, 5 and 4. ETAIN2 feeds L13G, L16G and
        ' L19D from positions 6, 2 and 1.
        Form2.L15G = Mid(etain4, 1, 1)
        Form2.L15D = "0"
        Form2.L16G = Mid(etain2, 2, 1)
        Form2.L16D = Mid(etain4, 5, 1)
        Form2.L17G = Mid(etain3, 5, 1)

        ' L17D is the last paired lamp, set from position 7 of flgpp4 and flgpm4 under the same
        ' Timer2 rule.
        If Mid(flgpp4, 7, 1) = "1" Then Form2.L17D = "1" Else Form2.L17D = "0"
        If Mid(flgpm4, 7, 1) = "1" And Form2.Timer2.Enabled Then Form2.L17D = "0" Else If Mid(flgpm4, 7, 1) = "1" Then Form2.L17D = "1"

        ' L18G and L20G copy positions 6 and 7 of etain3, and L17G above copies position 5. L19G
        ' and L20D are fixed at "0".
        Form2.L18G = Mid(etain3, 6, 1)
        Form2.L18D = Mid(etain4, 4, 1)
        Form2.L19G = "0"
        Form2.L19D = Mid(etain2, 1, 1)
        Form2.L20G = Mid(etain3, 7, 1)
        Form2.L20D = "0"


    End Sub
    ''' <summary>
    ''' Sends a fixed frame when a cell in column 4 of the operation grid is clicked. Other columns
    ''' do nothing, and the row index alone picks the frame, matching the row order from
    ''' Tree_Fiche_23. Each frame begins with the count of bytes before its last byte, then carries
    ''' that row's operation code, and ends with the sum of all preceding bytes.
    ''' </summary>
    Public Sub OUTPUT_FICHE_23(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        '***************************Injecteurs******************************
        If e.ColumnIndex = 4 And e.RowIndex = 0 Then
            ' Row 0 is the "45" row: 02 + 45 = 47 hex, which is the last byte.
            write_trame("024547")
        End If
        '*****************************voir injecteurs*******************************
        If e.ColumnIndex = 4 And e.RowIndex = 1 Then
            ' Row 1 carries the "3F" code: 02 + 3F = 41 hex.
            write_trame("023F41")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 2 Then
            ' Rows 2 to 7 are added only for MM 08R and embed the grid's three-byte codes. For row
            ' 2, 04 + 61 + 00 + 0A = 6F hex.
            write_trame("0461000A6F")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 3 Then
            write_trame("0461030A72")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 4 Then
            write_trame("0461060A75")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 5 Then
            write_trame("04610B0A7A")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 6 Then
            ' Rows 6 and 7 differ only in the third code byte, 10 versus 20 hex, so their last
            ' bytes differ by the same amount: 56 and 66.
            write_trame("0440021056")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 7 Then
            write_trame("0440022066")
        End If
    End Sub
    ''' <summary>
    ''' Acts on Form2.key_c only for MM 06R and MM 08R. Each recognised code beeps and resets key_c
    ''' to a single space, so the same code is not handled again on a later call. Because of that
    ''' reset, at most one test matches per call.
    ''' </summary>
    Public Sub key_fiche_23()
        If Form2.ComboBox_Soft.Text = "MM 06R" Or Form2.ComboBox_Soft.Text = "MM 08R" Then
            ' G10, G14 and G16 each send a two-byte frame followed by the sum of those two bytes;
            ' for example, 02 + 64 = 66 hex.
            If Form2.key_c = "G10*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026466")
            End If
            If Form2.key_c = "G14*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026567")
            End If
            If Form2.key_c = "G16*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If
            ' G21 and G83 only beep and clear key_c; no frame is sent for them.
            If Form2.key_c = "G21*" Then
                Beep()
                Form2.key_c = " "
            End If
            If Form2.key_c = "G83*" Then
                Beep()
                Form2.key_c = " "
            End If
            ' By the time this second G83 test runs, a G83 code has already been replaced by a
            ' space, so it finds no match within the same call.
            If Form2.key_c = "G83*" Then
                Beep()
                Form2.key_c = " "
            End If
        End If
    End Sub


End Module
