''' <summary>
''' Drives one ECU sheet of a diagnostic form. Init_Fiche_51 opens the exchange at address 7A and
''' restarts the form timers. Tree_Fiche_51 builds a fixed TREE_OBD layout, and the two fill
''' routines read response frames and write raw, scaled or bit-split values into it. Every fill
''' statement addresses nodes by position, so the tree must be built first and its add order must
''' stay in step with the Nodes(i) indices. Frames, values and bit strings pass through shared
''' variables such as TRAME_A8, key_01 and flgpp1. key_fiche_51 sets ComboBox_Page, which
''' Fill_Fiche_51_S reads to choose how the forty L flags are set.
''' </summary>
Module Fiche_51


    ''' <summary>
    ''' Timer1 and Timer2 are off for the whole handshake and are switched back on only after the
    ''' identification read, so their handlers do not fire while the exchange is running. The steps
    ''' are strictly sequential and block the calling thread for at least 350 ms because of the two
    ''' Sleep calls.
    ''' </summary>
    Public Sub Init_Fiche_51()

        ' Timer4A is set to 2000 ms and Timer5A to 4000 ms, so the second runs at half the rate of
        ' the first. Neither is enabled until the identification frame has been read at the end of
        ' this routine.
        Form2.Timer4A.Interval = 2000
        Form2.Timer5A.Interval = 4000
        ' These two timers are disabled before any traffic with the ECU starts.
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False
      
        ' The value init_a returns for address "7A" is kept in word1 and passed to dialog along
        ' with the same address, so both calls must use the same address text. That text is also
        ' the one shown in TextBox_Ad at the end.
        word1 = init_a("7A")
        dialog(10400, "7A", word1)
        ' A fixed 300 ms pause comes after dialog and before wait_00. The thread is blocked for
        ' that time, so if this runs on the UI thread the form does not repaint.
        Threading.Thread.Sleep(300)
        wait_00()

        ' Whatever read_line_obd2 returns for the "> " argument is kept in the shared keywords
        ' variable and shown only at the end, in TextBox_Kw. The keyword nodes in the tree are
        ' fixed text and never take this value.
        keywords = read_line_obd2("> ")

        ' A further 50 ms pause separates the keyword read from the identification request.
        Threading.Thread.Sleep(50)

        ' Nothing is kept from read_trame_id_0151 here. The identification text shown in the tree
        ' comes from read_trame_id, called in Fill_Fiche_51_S.
        read_trame_id_0151()

        ' The timers are enabled only after every call above has returned. If one of those calls
        ' throws, this sub exits before reaching these lines, and Timer1 and Timer2 stay disabled.
        Form2.Timer4A.Enabled = True
        Form2.Timer5A.Enabled = True

        ' Timer1 and Timer2 are restarted after Timer4A and Timer5A and before the form fields
        ' below are written.
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True
        ' The fields are filled last: the software label, the address dialled above, and the
        ' keyword text read at the start.
        Form2.ComboBox_Soft.Text = "Bosch MSA15"
        Form2.TextBox_Ad.Text = "7A"
        Form2.TextBox_Kw.Text = keywords

    End Sub


    ''' <summary>
    ''' Builds seventeen top-level nodes. Index 0 is the address, 1 and 2 are the keywords, 3 is the
    ''' 2180 identification frame, 4 is 21A0, 5 to 13 are 21A5 to 21AD, and 14 to 16 are 21B0 to
    ''' 21B2. Every Nodes(i) here and in the fill routines is the position at which a node was
    ''' added. TREE_OBD must therefore be empty when this runs, and inserting or moving any Add
    ''' shifts every index after it.
    ''' </summary>
    Public Sub Tree_Fiche_51()

        ' The address and both keyword labels are fixed text that no routine in this module
        ' updates. The keywords actually read in Init_Fiche_51 go to TextBox_Kw instead.
        Form2.TREE_OBD.Nodes.Add("Addres: 7A")
        Form2.TREE_OBD.Nodes.Add("Keyword1: D0")
        Form2.TREE_OBD.Nodes.Add("Keyword1: 8F")

        ' Node 3 gets ten children in the order Fill_Fiche_51_S writes them: eight identification
        ' fields at indices 0 to 7, then two Config nodes at 8 and 9.
        Form2.TREE_OBD.Nodes.Add("Trame 2180:")

        ' Nodes(3) is valid here only because exactly three top-level nodes were added before this
        ' one.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("ECU:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Supplier:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Hardware:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration nr:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration sys:")

        ' This Config node is child index 8 of node 3, which is why the next lines reach it as
        ' Nodes(3).Nodes(8). Adding a field above it would move it and break every index that
        ' follows.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Config:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("Type regulation:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("Type injection:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("Type alimentation:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("Type EGR:")
        Form2.TREE_OBD.Nodes(3).Nodes(8).Nodes.Add("Nb cylindres:")

        ' The second Config node is index 9 and gets its own eight children. Fill_Fiche_51_S later
        ' replaces its label with an "ECU:" prefix, so the text shown at run time differs from the
        ' one set here.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Config:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Numero de calib:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Numero de calib:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Direction:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Regulation vitess:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Verlog:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Climatisation:")
        Form2.TREE_OBD.Nodes(3).Nodes(9).Nodes.Add("Boite:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21A0:")
        ' Node 4 has nineteen children: a count first, then two groups of nine entries with the
        ' same names, told apart by the a and b suffixes.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Nbpanne:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm a:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Type a:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etat a:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Occurence a:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. a1:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. a2:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. a3:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. a4:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. a5:")

        ' The b group starts at child index 10, right after the nine a entries at indices 1 to 9.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Flgpm b:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Type b:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Etat b:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Occurence b:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. b1:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. b2:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. b3:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. b4:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Cond env. b5:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21A5:")
        ' Node 5 has seventeen direct children, one for each 21A5 data byte from 0 to 16, which
        ' Fill_Fiche_51_S reads at columns 36 to 84. The first child also holds eight sub-entries
        ' of its own.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Capteur regime:")
        ' These sub-entries are reached as Nodes(5).Nodes(0). Fill_Fiche_51_S rewrites child 0's
        ' own text but leaves these labels as created.
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Capteur regime plausibilite statique:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Capteur regime plausibilite dynamique:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Capteur regime detection surregime:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Type alimentation:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Type EGR:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Nb cylindres:")

        ' These are children 1 to 16 of node 5. Their order must follow the byte order, because
        ' Fill_Fiche_51_S pairs child i with the byte at column 36 + 3i; for example, child 9 goes
        ' with column 63.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Levee d'aiguille:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Regime secundaire:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Capteur pedale:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Debit d'air:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature d'eau:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature d'air:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Temperature carburant:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Pression atmospherique:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Vitesse vehicule:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Sortie climatisation:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Contacteur de stop:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Contact d'embrayage:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Tension batterie:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Tension de reference:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Regulateur d'avance:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Information marche arriere:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21A6:")
        ' Node 6 has fourteen children for 21A6 data bytes 0 to 13, read at columns 36 to 75 by
        ' Fill_Fiche_51_S.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Electrovanne d'avance:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Actioneur EGR:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Voyant defaut:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Voyant prechauffage:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Prepost chauffage:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Thermo plongeurs:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Relais principal:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Stop electrique:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Actioneur de debit:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Capteur de debit:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Stabilisateur de tension:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Microcontroleur:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("EEPROM:")
        ' This is child 13, the last one; Fill_Fiche_51_S reads it from column 75, which is 36 + 3
        ' × 13.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Nombre de pannes:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21A7:")

        ' Node 7 gets sixteen fboS children, one for each 21A7 data byte, and each has eight
        ' grandchildren. Grandchild j shows bit position j + 1 as returned by binval. Renaming a
        ' bit therefore means editing both this list and the matching line in Fill_Fiche_51_S.
        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("Microcontroleur:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("Tension de reference:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("Manette analogique:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("Debimetre d'air:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("Capteur pression atmospherique:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes.Add("Capteur temperature carburant:")

        ' Child 1 of node 7 covers data byte 1, which Fill_Fiche_51_S reads at column 39.
        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Capteur temperature d'air:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Capteur temperature d'eau:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Capteur pedale:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Capteur levee d'aiguile:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Tension batterie:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Regime secondaire:")
        Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes.Add("Capteur regime:")

        ' Child 2 covers data byte 2 at column 42, and its bits feed flgpp3 as well as these
        ' nodes.
        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("Regulation de debut d'injection:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("Capteur position tiroir de debit:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("info +APC:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("Stabilisateur de tension:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("Actionneur de debit:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("Relais principal:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes.Add("Information marche arriere:")

        ' Child 3 covers data byte 3 at column 45, which is also the byte held in flgpp4.
        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("Relais gepda:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("Voyant surchauffe:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("EEPROM:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("Relais thermoplungeurs:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("Interrupteur d'embrayage:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("Interrupteur de frein:")
        Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes.Add("Stop electrique:")

        ' Child 4 covers data byte 4 at column 48, the last byte copied into a flgpp variable
        ' (flgpp5).
        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Relais GMV2:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Relais GMV1:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Commande climatisation:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Voyant de prechauffage:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Voyant diagnostique injection:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Electrovanne d'avance:")
        Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes.Add("Relais prechauffage:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("Electrovanne EGR:")
        Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes.Add("Capteur vitesse vehicule:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("Ligne verlog:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes.Add("Estompage de couple:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        ' Child 7 covers data byte 7 at column 57; only its first three bit positions carry names.
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("2 impulses trop long:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("impulsation 2 trop long:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("impulsation 2 trop courte:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        ' Children 8 to 15 carry only placeholder labels. Fill_Fiche_51_S writes children 0 to 14,
        ' columns 36 to 78, and leaves child 15 as created here.
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("fboS:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(7).Nodes(15).Nodes.Add("-:")
        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21A8:")
        ' Node 8 has ten children, indices 0 to 9, which Fill_Fiche_51_F fills from frame A8. Its
        ' display order does not follow the byte order of that frame.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Temperature d'eau:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Temperature d'air:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Temperature carburant:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Debit d'air frais:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Debit carburant:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Pression atmospherique:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Vitesse vehicule:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Tension batterie mesuree:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Cle de calibration 1:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Cle de calibration 2:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21A9:")

        ' Node 9 has six children for frame A9, written by Fill_Fiche_51_F; the last two only get
        ' their labels reset there.
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Regime moteur:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Regime de consigne pour la regulation ralenti:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Tension d'alimentation du capteur pedale:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Tension du potentiometre pedale:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Entrees digitales:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("Etat:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21AA:")

        ' Node 10 has five children. Fill_Fiche_51_F fills them from TRAME_AA, while
        ' Fill_Fiche_51_S sets only the node's own text.
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Correction apv sur le regime de ralenti:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Etat:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Etat:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Etat:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("Etat:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21AB:")

        ' For node 11 (21AB), and for nodes 12 and 13 below, only the parent text is updated by
        ' Fill_Fiche_51_S; these children keep their labels.
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")
        Form2.TREE_OBD.Nodes(11).Nodes.Add("Commande:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21AC:")

        ' Node 12 (21AC) has seven children, the first named and the rest placeholders.
        Form2.TREE_OBD.Nodes(12).Nodes.Add("Consigne:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(12).Nodes.Add("-:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21AD:")

        ' Node 13 (21AD) has two children with the same label.
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Regime moteur 2:")
        Form2.TREE_OBD.Nodes(13).Nodes.Add("Regime moteur 2:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21B0:")

        ' Nodes 14 to 16 (21B0, 21B1 and 21B2) are created with labels only; no routine in this
        ' module reads these frames.
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")
        Form2.TREE_OBD.Nodes(14).Nodes.Add("mrmM_:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21B1:")

        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(15).Nodes.Add("-:")

        '-----------------------------------------------------------------
        Form2.TREE_OBD.Nodes.Add("Trame 21B2:")

        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(16).Nodes.Add("-:")

    End Sub

    ''' <summary>
    ''' Reads frames A8, A9 and AA and writes scaled values into nodes 8, 9 and 10. Each block is
    ''' guarded by the length its highest column needs. A8 is read up to column 70, so it needs at
    ''' least 70 characters (Len &gt; 69); A9 reaches column 55 (Len &gt; 54) and AA reaches column
    ''' 49 (Len &gt; 48). A shorter frame skips its block, and those nodes keep their previous text.
    ''' </summary>
    Public Sub Fill_Fiche_51_F()

        ' All three frames are read into shared variables before any decoding starts, so a slow
        ' read delays every block below.
        TRAME_A8 = read_trame_A8()
        TRAME_A9 = read_trame_A9()
        TRAME_AA = read_trame_AA()
        '-------------------------------------TRAME:A8--------------------------------------------------------------------
        '----------------------------------------CAR 50-------------------------------------------------------------------

        If Len(TRAME_A8) > 69 Then


            ' Each value is one data byte (two hex digits) converted with CDec("&h" & ...), then
            ' scaled and formatted. The guard checks only length, so non-hex text at these columns
            ' makes CDec throw. Column 45 is data byte 3, scaled by 3.7 with offset 103: byte 50
            ' hex is 80, and 80 × 3.7 + 103 = 399, shown as "0399" because the pattern forces four
            ' digits.
            key_01 = Format(CDec("&h" & Mid(TRAME_A8, 45, 2)) * 3.7 + 103, "#0000")
            ' Columns 51 and 54 are data bytes 5 and 6, scaled by 0.625 with an offset of −40.
            ' Byte A0 hex is 160, and 160 × 0.625 − 40 = 60, shown as "060"; a zero byte gives
            ' −40, shown as "-040".
            key_02 = Format(CDec("&h" & Mid(TRAME_A8, 51, 2)) * 0.625 - 40, "#000")
            key_03 = Format(CDec("&h" & Mid(TRAME_A8, 54, 2)) * 0.625 - 40, "#000")
            ' Column 42 is data byte 2, scaled by 0.0312 with offset 8. Byte 80 hex is 128, and
            ' 128 × 0.0312 + 8 = 11.9936, shown as "12.0" with one decimal.
            key_04 = Format(CDec("&h" & Mid(TRAME_A8, 42, 2)) * 0.0312 + 8, "#00.0")
            ' Column 69 is data byte 11, with a negative slope, so a larger byte gives a smaller
            ' result. Byte 64 hex is 100, and 100 × −3.7 + 1043 = 673, shown as "0673"; a zero
            ' byte gives 1043.
            key_16 = Format(CDec("&h" & Mid(TRAME_A8, 69, 2)) * -3.7 + 1043, "#0000")
            ' The next three values are unscaled: each byte is only converted to decimal and
            ' padded to three digits, so 3C hex becomes "060". Column 48 is byte 4 and column 63
            ' is byte 9. key_20 reads column 45 again, the same byte that key_01 scales above.
            key_18 = Format(CDec("&h" & Mid(TRAME_A8, 48, 2)), "#000")
            key_19 = Format(CDec("&h" & Mid(TRAME_A8, 63, 2)), "#000")
            key_20 = Format(CDec("&h" & Mid(TRAME_A8, 45, 2)), "#000")

            Form2.TREE_OBD.Nodes(8).Text = "Trame 21A8:" + read_trame_A8()
            ' Display order does not follow column order. Child 0 shows key_02 (column 51), child
            ' 1 shows key_03 (column 54) and child 2 shows key_01 (column 45). To change a
            ' formula, trace it through its key variable to the node that displays it.
            Form2.TREE_OBD.Nodes(8).Nodes(0).Text = "Temperature d'eau: (°C)   " + key_02
            Form2.TREE_OBD.Nodes(8).Nodes(1).Text = "Temperature d'air: (°C)   " + key_03
            Form2.TREE_OBD.Nodes(8).Nodes(2).Text = "Temperature carburant: (°C)   " + key_01
            Form2.TREE_OBD.Nodes(8).Nodes(3).Text = "Debit d'air frais:   " + key_19
            Form2.TREE_OBD.Nodes(8).Nodes(4).Text = "Debit carburant:   " + key_20
            ' Child 5 shows key_16, the only value in this block that falls as its byte rises.
            Form2.TREE_OBD.Nodes(8).Nodes(5).Text = "Pression atmospherique:   " + key_16
            Form2.TREE_OBD.Nodes(8).Nodes(6).Text = "Vitesse vehicule:   " + key_18
            Form2.TREE_OBD.Nodes(8).Nodes(7).Text = "Tension batterie mesuree:   " + key_04
            ' The last two children show the raw two hex digits at column 45 without conversion;
            ' this is the same byte behind key_01 and key_20.
            Form2.TREE_OBD.Nodes(8).Nodes(8).Text = "Cle de calibration 1:   " + Mid(TRAME_A8, 45, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(9).Text = "Cle de calibration 2:   " + Mid(TRAME_A8, 45, 2)


        End If
        '-------------------------------------TRAME:A9--------------------------------------------------------------------
        '----------------------------------------CAR 51-------------------------------------------------------------------

        If Len(TRAME_A9) > 54 Then

            ' Frame A9 is decoded with the same columns and formulas as A8: column 45 with 3.7 and
            ' 103, columns 51 and 54 with 0.625 and −40, and column 42 with 0.0312 and 8. A byte
            ' of 0A hex (10) at column 45 gives 10 × 3.7 + 103 = 140, shown as "0140".
            key_06 = Format(CDec("&h" & Mid(TRAME_A9, 45, 2)) * 3.7 + 103, "#0000")
            key_10 = Format(CDec("&h" & Mid(TRAME_A9, 51, 2)) * 0.625 - 40, "#000")
            key_17 = Format(CDec("&h" & Mid(TRAME_A9, 54, 2)) * 0.625 - 40, "#000")
            key_35 = Format(CDec("&h" & Mid(TRAME_A9, 42, 2)) * 0.0312 + 8, "#00.0")

            Form2.TREE_OBD.Nodes(9).Text = "Trame 21A9:" + read_trame_A9()
            ' Child 0 shows key_06, and child 1 shows key_35 (column 42, 0.0312 scale). Children 2
            ' and 3 show key_10 and key_17. Children 4 and 5 only have their labels reset, with no
            ' value appended.
            Form2.TREE_OBD.Nodes(9).Nodes(0).Text = "Regime moteur:   " + key_06
            Form2.TREE_OBD.Nodes(9).Nodes(1).Text = "Regime de consigne pour la regulation ralenti:    " + key_35
            Form2.TREE_OBD.Nodes(9).Nodes(2).Text = "Tension d'alimentation du capteur pedale   " + key_10
            Form2.TREE_OBD.Nodes(9).Nodes(3).Text = "Tension du potentiometre pedale   " + key_17
            Form2.TREE_OBD.Nodes(9).Nodes(4).Text = "Entrees digitales:   "
            Form2.TREE_OBD.Nodes(9).Nodes(5).Text = "Etat:    "
        End If

        '-------------------------------------TRAME:AA--------------------------------------------------------------------

        If Len(TRAME_AA) > 48 Then

            Form2.TREE_OBD.Nodes(10).Text = "Trame 21AA:" + read_trame_AA()
            ' The two hex pairs are joined before conversion, so column 24 becomes the high byte
            ' and column 39 (data byte 1) the low byte. "01" and "2C" give &h012C, which is 300,
            ' shown as "0300". Column 24 lies before the data area, which starts at 36.
            Form2.TREE_OBD.Nodes(10).Nodes(0).Text = "Correction apv sur le regime de ralenti:   " + Format(CDec("&h" & Mid(TRAME_AA, 24, 2) + Mid(TRAME_AA, 39, 2)), "#0000")
            ' This module never assigns key_12 or key_50, so children 1 and 4 show whatever those
            ' shared variables hold when this runs.
            Form2.TREE_OBD.Nodes(10).Nodes(1).Text = "Etat:   " + key_12
            ' Children 2 and 3 show data bytes 3 and 4 (columns 45 and 48) as three-digit
            ' decimals. Column 48 is the last one read, which is why the guard requires at least
            ' 49 characters.
            Form2.TREE_OBD.Nodes(10).Nodes(2).Text = "Etat:   " + Format(CDec("&h" & Mid(TRAME_AA, 45, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(3).Text = "Etat:   " + Format(CDec("&h" & Mid(TRAME_AA, 48, 2)), "#000")
            Form2.TREE_OBD.Nodes(10).Nodes(4).Text = "Etat:   " + key_50

        End If


    End Sub

    ''' <summary>
    ''' Slow refresh: reads the identification frame and frames 21A0 to 21AD, fills their nodes,
    ''' then sets the indicator flags for the variant chosen in ComboBox_Page. Fields are found by
    ''' column. Data byte k, counted from 0, starts at column 36 + 3k, because each byte takes two
    ''' hex digits plus one more character. For example, byte 16 of 21A5 sits at column 84.
    ''' </summary>
    Public Sub Fill_Fiche_51_S()

        '-------------------------------------TRAME:21--------------------------------------------------------------------
        Dim flg_pm_tp As String

        ' flg_pm_tp is two characters long, so Mid(flg_pm_tp, 3, 1) in the 51-1 branch reads past
        ' its end and returns an empty string; L2G is set to that empty string.
        flg_pm_tp = "00"
        ' All nine frames are read before any node is written, so every block below works on data
        ' fetched in this one pass. These variables are not declared in this sub, so their values
        ' stay in shared state after it returns.
        TRAME_ID = read_trame_id()
        TRAME_21A0 = read_trame_A0()
        TRAME_21A5 = read_trame_A5()
        TRAME_21A6 = read_trame_A6()
        TRAME_21A7 = read_trame_A7()
        TRAME_21AA = read_trame_AA()
        TRAME_21AB = read_trame_Ab()
        TRAME_21AC = read_trame_AC()
        TRAME_21AD = read_trame_AD()

        '-------------------------------------TRAME:80--------------------------------------------------------------------
        '----------------------------------------CAR 59-------------------------------------------------------------------

        If Len(TRAME_ID) > 50 Then

            ' The guard requires only 51 characters, but fields are read up to column 94. Past the
            ' end of the string, Mid returns a shorter or empty string instead of failing, so a
            ' frame of 51 to 93 characters shows truncated or empty fields.
            Form2.TREE_OBD.Nodes(3).Text = "Trame 2180:" + TRAME_ID

            ' ECU takes 14 characters from column 36: the five bytes 0 to 4 and the four
            ' separators between them. Supplier then reads byte 4 again at column 48. Program
            ' takes bytes 9 to 13 from column 63 in the same way.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "ECU:" + Mid(TRAME_ID, 36, 14)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Supplier:" + Mid(TRAME_ID, 48, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Hardware:" + Mid(TRAME_ID, 51, 4)
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Program:" + Mid(TRAME_ID, 63, 14)
            ' Version and Calibration take five characters each, which is two bytes and their
            ' separator: bytes 14 and 15 from column 78, and bytes 16 and 17 from column 84.
            ' Calibration nr is byte 18 at column 90.
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Version:" + Mid(TRAME_ID, 78, 5)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Calibration:" + Mid(TRAME_ID, 84, 5)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Calibration nr:" + Mid(TRAME_ID, 90, 2)
            ' Calibration sys and the two lines below all read byte 19 at column 93, so the three
            ' nodes show the same two digits.
            Form2.TREE_OBD.Nodes(3).Nodes(7).Text = "Calibration sys:" + Mid(TRAME_ID, 93, 2)

            Form2.TREE_OBD.Nodes(3).Nodes(8).Text = "Config:" + Mid(TRAME_ID, 93, 2)
            ' This overwrites the second Config label created by Tree_Fiche_51 with an "ECU:"
            ' prefix.
            Form2.TREE_OBD.Nodes(3).Nodes(9).Text = "ECU:" + Mid(TRAME_ID, 93, 2)


        End If
        '-------------------------------------TRAME:21A0--------------------------------------------------------------------

        If Len(TRAME_21A0) > 10 Then

            ' For 21A0 only the node header is updated; its nineteen children keep their labels.
            Form2.TREE_OBD.Nodes(4).Text = "Trame 21A0:" + TRAME_21A0

        End If
        '-------------------------------------TRAME:21A5--------------------------------------------------------------------

        If Len(TRAME_21A5) > 10 Then

            ' The guard is only Len > 10, while bytes are read up to column 85. Past the end of
            ' the frame, Mid yields an empty string, so the child shows just its label.
            Form2.TREE_OBD.Nodes(5).Text = "Trame 21A5:" + TRAME_21A5
            ' Children 0 to 16 take bytes 0 to 16 as raw hex text, with no conversion; child 16
            ' uses column 84.
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Capteur regime:" + Mid(TRAME_21A5, 36, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Levee d'aiguille:" + Mid(TRAME_21A5, 39, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "Regime secundaire:" + Mid(TRAME_21A5, 42, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Text = "Capteur pedale:" + Mid(TRAME_21A5, 45, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Text = "Debit d'air:" + Mid(TRAME_21A5, 48, 2)
           
            Form2.TREE_OBD.Nodes(5).Nodes(5).Text = "Temperature d'eau:" + Mid(TRAME_21A5, 51, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Text = "Temperature d'air:" + Mid(TRAME_21A5, 54, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(7).Text = "Temperature carburant:" + Mid(TRAME_21A5, 57, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(8).Text = "Pression atmospherique:" + Mid(TRAME_21A5, 60, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(9).Text = "Vitesse vehicule:" + Mid(TRAME_21A5, 63, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(10).Text = "Sortie climatisation:" + Mid(TRAME_21A5, 66, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(11).Text = "Contacteur de stop:" + Mid(TRAME_21A5, 69, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(12).Text = "Contact d'embrayage:" + Mid(TRAME_21A5, 72, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(13).Text = "Tension batterie:" + Mid(TRAME_21A5, 75, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(14).Text = "Tension de reference:" + Mid(TRAME_21A5, 78, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(15).Text = "Regulateur d'avance:" + Mid(TRAME_21A5, 81, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(16).Text = "Information marche arriere:" + Mid(TRAME_21A5, 84, 2)

        End If
        '-------------------------------------TRAME:21A6--------------------------------------------------------------------

        If Len(TRAME_21A6) > 10 Then
            Form2.TREE_OBD.Nodes(6).Text = "Trame 21A6:" + TRAME_21A6

            ' Children 0 to 13 take bytes 0 to 13 as raw hex, from column 36 to column 75; a frame
            ' of ten characters or fewer leaves the previous text.
            Form2.TREE_OBD.Nodes(6).Nodes(0).Text = "Electrovanne d'avance:" + Mid(TRAME_21A6, 36, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(1).Text = "Actioneur EGR:" + Mid(TRAME_21A6, 39, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(2).Text = "Voyant defaut:" + Mid(TRAME_21A6, 42, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(3).Text = "Voyant prechauffage:" + Mid(TRAME_21A6, 45, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(4).Text = "Prepost chauffage:" + Mid(TRAME_21A6, 48, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(5).Text = "Thermo plongeurs:" + Mid(TRAME_21A6, 51, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(6).Text = "Relais principal:" + Mid(TRAME_21A6, 54, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(7).Text = "Stop electrique:" + Mid(TRAME_21A6, 57, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(8).Text = "Actioneur de debit:" + Mid(TRAME_21A6, 60, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(9).Text = "Capteur de debit:" + Mid(TRAME_21A6, 63, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(10).Text = "Stabilisateur de tension:" + Mid(TRAME_21A6, 66, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(11).Text = "Microcontroleur:" + Mid(TRAME_21A6, 69, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(12).Text = "EEPROM:" + Mid(TRAME_21A6, 72, 2)
            Form2.TREE_OBD.Nodes(6).Nodes(13).Text = "Nombre de pannes:" + Mid(TRAME_21A6, 75, 2)

        End If
        '-------------------------------------TRAME:21A7--------------------------------------------------------------------

        If Len(TRAME_21A7) > 10 Then
            ' For each of bytes 0 to 14 (columns 36 to 78), the fboS child shows the raw hex and
            ' its eight grandchildren show binval results for positions 1 to 8. The same Mid call
            ' is repeated for every bit.
            Form2.TREE_OBD.Nodes(7).Text = "Trame 21A7:" + TRAME_21A7

            Form2.TREE_OBD.Nodes(7).Nodes(0).Text = "fboS:" + Mid(TRAME_21A7, 36, 2)
            ' binval receives the byte's two hex digits and a position from 1 to 8; grandchild j
            ' always takes position j + 1.
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(0).Text = "Microcontroleur:" + binval(Mid(TRAME_21A7, 36, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 36, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(2).Text = "Tension de reference:" + binval(Mid(TRAME_21A7, 36, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(3).Text = "Manette analogique:" + binval(Mid(TRAME_21A7, 36, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(4).Text = "Debimetre d'air:" + binval(Mid(TRAME_21A7, 36, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(5).Text = "Capteur pression atmospherique:" + binval(Mid(TRAME_21A7, 36, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 36, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(0).Nodes(7).Text = "Capteur temperature carburant:" + binval(Mid(TRAME_21A7, 36, 2), 8)

            ' Byte 1 follows the same pattern; only the labels and the column (36 + 3 × byte)
            ' change from one group to the next.
            Form2.TREE_OBD.Nodes(7).Nodes(1).Text = "fboS:" + Mid(TRAME_21A7, 39, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 39, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(1).Text = "Capteur temperature d'air:" + binval(Mid(TRAME_21A7, 39, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(2).Text = "Capteur temperature d'eau:" + binval(Mid(TRAME_21A7, 39, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(3).Text = "Capteur pedale:" + binval(Mid(TRAME_21A7, 39, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(4).Text = "Capteur levee d'aiguile:" + binval(Mid(TRAME_21A7, 39, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(5).Text = "Tension batterie:" + binval(Mid(TRAME_21A7, 39, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(6).Text = "Regime secondaire:" + binval(Mid(TRAME_21A7, 39, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(1).Nodes(7).Text = "Capteur regime:" + binval(Mid(TRAME_21A7, 39, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(2).Text = "fboS:" + Mid(TRAME_21A7, 42, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(0).Text = "Regulation de debut d'injection:" + binval(Mid(TRAME_21A7, 42, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(1).Text = "Capteur position tiroir de debit:" + binval(Mid(TRAME_21A7, 42, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(2).Text = "info +APC:" + binval(Mid(TRAME_21A7, 42, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(3).Text = "Stabilisateur de tension:" + binval(Mid(TRAME_21A7, 42, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(4).Text = "Actionneur de debit:" + binval(Mid(TRAME_21A7, 42, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(5).Text = "Relais principal:" + binval(Mid(TRAME_21A7, 42, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 42, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(2).Nodes(7).Text = "Information marche arriere:" + binval(Mid(TRAME_21A7, 42, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(3).Text = "fboS:" + Mid(TRAME_21A7, 45, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(0).Text = "Relais gepda:" + binval(Mid(TRAME_21A7, 45, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(1).Text = "Voyant surchauffe:" + binval(Mid(TRAME_21A7, 45, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 45, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(3).Text = "EEPROM:" + binval(Mid(TRAME_21A7, 45, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(4).Text = "Relais thermoplungeurs:" + binval(Mid(TRAME_21A7, 45, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(5).Text = "Interrupteur d'embrayage:" + binval(Mid(TRAME_21A7, 45, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(6).Text = "Interrupteur de frein:" + binval(Mid(TRAME_21A7, 45, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(3).Nodes(7).Text = "Stop electrique:" + binval(Mid(TRAME_21A7, 45, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(4).Text = "fboS:" + Mid(TRAME_21A7, 48, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(0).Text = "Relais GMV2:" + binval(Mid(TRAME_21A7, 48, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(1).Text = "Relais GMV1:" + binval(Mid(TRAME_21A7, 48, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 48, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(3).Text = "Commande climatisation:" + binval(Mid(TRAME_21A7, 48, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(4).Text = "Voyant de prechauffage:" + binval(Mid(TRAME_21A7, 48, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(5).Text = "Voyant diagnostique injection:" + binval(Mid(TRAME_21A7, 48, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(6).Text = "Electrovanne d'avance:" + binval(Mid(TRAME_21A7, 48, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(4).Nodes(7).Text = "Relais prechauffage:" + binval(Mid(TRAME_21A7, 48, 2), 8)

            ' Byte 5 at column 51 has names on positions 7 and 8 only; the other grandchildren are
            ' still filled with their bits.
            Form2.TREE_OBD.Nodes(7).Nodes(5).Text = "fboS:" + Mid(TRAME_21A7, 51, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 51, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 51, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 51, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 51, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 51, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 51, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(6).Text = "Electrovanne EGR:" + binval(Mid(TRAME_21A7, 51, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(5).Nodes(7).Text = "Capteur vitesse vehicule:" + binval(Mid(TRAME_21A7, 51, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(6).Text = "fboS:" + Mid(TRAME_21A7, 54, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 54, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 54, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 54, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 54, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 54, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(5).Text = "Ligne verlog:" + binval(Mid(TRAME_21A7, 54, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 54, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(6).Nodes(7).Text = "Estompage de couple:" + binval(Mid(TRAME_21A7, 54, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(7).Text = "fboS:" + Mid(TRAME_21A7, 57, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(0).Text = "2 impulses trop long:" + binval(Mid(TRAME_21A7, 57, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(1).Text = "impulsation 2 trop long:" + binval(Mid(TRAME_21A7, 57, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(2).Text = "impulsation 2 trop courte:" + binval(Mid(TRAME_21A7, 57, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 57, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 57, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 57, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 57, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(7).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 57, 2), 8)

            ' Children 8 to 14 carry placeholder labels but are still filled bit by bit, from byte
            ' 8 at column 60 to byte 14 at column 78.
            Form2.TREE_OBD.Nodes(7).Nodes(8).Text = "fboS:" + Mid(TRAME_21A7, 60, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(8).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 60, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(9).Text = "fboS:" + Mid(TRAME_21A7, 63, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(9).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 63, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(10).Text = "fboS:" + Mid(TRAME_21A7, 66, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(10).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 66, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(11).Text = "fboS:" + Mid(TRAME_21A7, 69, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(11).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 69, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(12).Text = "fboS:" + Mid(TRAME_21A7, 72, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(12).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 72, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(13).Text = "fboS:" + Mid(TRAME_21A7, 75, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 7)
            Form2.TREE_OBD.Nodes(7).Nodes(13).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 75, 2), 8)

            Form2.TREE_OBD.Nodes(7).Nodes(14).Text = "fboS:" + Mid(TRAME_21A7, 78, 2)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(0).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 1)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(1).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 2)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(2).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 3)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(3).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 4)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(4).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 5)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(5).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 6)
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(6).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 7)
            ' Byte 14 at column 78 is the last byte written, so a 21A7 frame shorter than 79
            ' characters gives empty text for the final fields.
            Form2.TREE_OBD.Nodes(7).Nodes(14).Nodes(7).Text = "-:" + binval(Mid(TRAME_21A7, 78, 2), 8)



            ' flgpp1 to flgpp5 keep the bits of the first five 21A7 bytes, and the indicator
            ' block below takes single bits from them. When 21A7 is too short they are not
            ' reassigned, so the indicator block uses whatever they held before.
            flgpp1 = HexToBin(Mid(TRAME_21A7, 36, 2))
            ' The columns match fboS children 0 to 4, so flgppN holds the bits of the byte shown
            ' under child N − 1. For example, flgpp4 is byte 3 at column 45.
            flgpp2 = HexToBin(Mid(TRAME_21A7, 39, 2))
            flgpp3 = HexToBin(Mid(TRAME_21A7, 42, 2))
            flgpp4 = HexToBin(Mid(TRAME_21A7, 45, 2))
            flgpp5 = HexToBin(Mid(TRAME_21A7, 48, 2))

        End If
        '-------------------------------------TRAME:21AA--------------------------------------------------------------------

        If Len(TRAME_21AA) > 10 Then

            ' Here node 10's header comes from TRAME_21AA, while its children are written by
            ' Fill_Fiche_51_F from TRAME_AA.
            Form2.TREE_OBD.Nodes(10).Text = "Trame 21AA:" + TRAME_21AA
        End If
        '-------------------------------------TRAME:21AB--------------------------------------------------------------------

        If Len(TRAME_21AB) > 10 Then

            ' 21AB, 21AC and 21AD update only the headers of nodes 11, 12 and 13. A frame of ten
            ' characters or fewer leaves the previous header in place.
            Form2.TREE_OBD.Nodes(11).Text = "Trame 21AB:" + TRAME_21AB
        End If
        '-------------------------------------TRAME:21AC--------------------------------------------------------------------

        If Len(TRAME_21AC) > 10 Then

            Form2.TREE_OBD.Nodes(12).Text = "Trame 21AC:" + TRAME_21AC
        End If
        '-------------------------------------TRAME:21AD--------------------------------------------------------------------

        If Len(TRAME_21AD) > 10 Then

            ' Node 13 is the last node this routine touches; nodes 14 to 16 keep the text set by
            ' Tree_Fiche_51.
            Form2.TREE_OBD.Nodes(13).Text = "Trame 21AD:" + TRAME_21AD
        End If

        ' Only "51-1" and "51-2" are handled; any other ComboBox_Page text leaves L1G to L20D as they
        ' were. Each branch assigns all forty flags, so switching variant overwrites every flag
        ' set by the other one.
        If Form2.ComboBox_Page.Text = "51-1" Then
            ' Mid(flgppN, p, 1) picks the p-th character of the HexToBin text for 21A7 byte N − 1;
            ' for example, L4G takes character 3 of byte 1's text. L1G is fixed to "0" and L1D to
            ' "1" in both branches.
            Form2.L1G = "0"
            Form2.L1D = "1"
            Form2.L2G = Mid(flg_pm_tp, 3, 1)
            Form2.L2D = Mid(flgpp1, 5, 1)
            Form2.L3G = "0"
            Form2.L3D = "0"
            Form2.L4G = Mid(flgpp2, 3, 1)
            Form2.L4D = "0"
            Form2.L5G = Mid(flgpp2, 2, 1)
            Form2.L5D = "0"
            Form2.L6G = Mid(flgpp2, 4, 1)
            Form2.L6D = "0"
            Form2.L7G = Mid(flgpp2, 8, 1)
            Form2.L7D = "0"
            Form2.L8G = "0"
            Form2.L8D = "0"
            Form2.L9G = "0"
            Form2.L9D = "0"
            ' L10G and L12G come from byte 3 (flgpp4, characters 6 and 2), and L10D from byte 1,
            ' so several flags read the same byte at different positions.
            Form2.L10G = Mid(flgpp4, 6, 1)
            Form2.L10D = Mid(flgpp2, 6, 1)
            Form2.L11G = "0"
            Form2.L11D = Mid(flgpp4, 7, 1)
            Form2.L12G = Mid(flgpp4, 2, 1)
            Form2.L12D = "0"
            Form2.L13G = "0"
            ' L13D is the only flag in 51-1 drawn from byte 2 (flgpp3); every flag from L14G to
            ' L20D is forced to "0".
            Form2.L13D = Mid(flgpp3, 6, 1)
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


        ' This second test runs even after the first one has matched, but the text cannot equal
        ' both values, so at most one branch assigns the flags.
        If Form2.ComboBox_Page.Text = "51-2" Then
            Form2.L1G = "0"
            Form2.L1D = "1"
            Form2.L2G = "0"
            Form2.L2D = "0"
            Form2.L3G = "0"
            ' L3D reads character 3 of byte 2's bits, while L9G, L10G and L14G take characters 4,
            ' 5 and 8 of byte 4 (flgpp5).
            Form2.L3D = Mid(flgpp3, 3, 1)
            Form2.L4G = "0"
            Form2.L4D = "0"
            Form2.L5G = "0"
            Form2.L5D = "0"
            Form2.L6G = "0"
            Form2.L6D = "0"
            ' flgpp7 is not assigned in this module, so L7G takes character 7 of whatever it
            ' holds; a string shorter than seven characters gives an empty result.
            Form2.L7G = Mid(flgpp7, 7, 1)
            Form2.L7D = "0"
            Form2.L8G = "0"
            Form2.L8D = "0"
            Form2.L9G = Mid(flgpp5, 4, 1)
            Form2.L9D = "0"
            Form2.L10G = Mid(flgpp5, 5, 1)
            Form2.L10D = "0"
            Form2.L11G = "0"
            Form2.L11D = "0"
            Form2.L12G = "0"
            Form2.L12D = "0"
            Form2.L13G = "0"
            Form2.L13D = "0"
            Form2.L14G = Mid(flgpp5, 8, 1)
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
            ' As in 51-1, the flags from L15G to L20D are all "0", so every one of the forty flags
            ' receives a value in this branch.
            Form2.L20D = "0"

        End If


    End Sub

    ''' <summary>
    ''' Maps key codes to variants: "G01*" selects 51-1 and "G02*" selects 51-2, and Fill_Fiche_51_S
    ''' then reads the choice from ComboBox_Page. Any other code is left in key_c untouched.
    ''' </summary>
    Public Sub key_fiche_51()

        '-------------------------------------FLG-------------------------------------
        If Form2.key_c = "G01*" Then
            ' The code is cleared to a single space, not an empty string, before the page is
            ' switched, so the second test and later calls no longer match it. For example, "G01*"
            ' beeps once, sets ComboBox_Page to "51-1" and leaves key_c as " ".
            Beep()
            Form2.key_c = " "
            ' Only the page text changes here; the flags change on the next Fill_Fiche_51_S call,
            ' which tests this text.
            Form2.ComboBox_Page.Text = "51-1"

        End If
        ' Because key_c was cleared in the first branch, a single call handles at most one code.
        If Form2.key_c = "G02*" Then
            Beep()
            Form2.key_c = " "
            ' The same steps for "G02*" select the 51-2 flag mapping.
            Form2.ComboBox_Page.Text = "51-2"

        End If


    End Sub


End Module
