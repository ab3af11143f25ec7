''' <summary>
''' Builds and refreshes a fixed TreeView on Form2 that shows frames read from unit 7A.
''' Init_Fiche_47_70 opens the link and fills the connection text boxes. Tree_Fiche_47_70 creates
''' every node once, in a fixed order. The two Fill routines then fetch frames through the
''' Read_Trame_* functions and overwrite node text by hard-coded index. The Fill routines depend
''' completely on the node positions Tree_Fiche_47_70 creates, so it must run on an empty tree
''' first, and any node added or removed there shifts every index used below.
''' </summary>
Module Fiche_47_70

    ''' <summary>
    ''' Wakes unit 7A at 10400 baud and starts the timers. Fill_Fiche_47_70_S reads only while
    ''' ComboBox_Soft holds the software name set here.
    ''' </summary>
    Public Sub Init_Fiche_47_70()
        ' Intervals are set before the timers are re-enabled at the end of this routine, so
        ' Timer4A ticks every 2 seconds and Timer5A every 4.
        Form2.Timer4A.Interval = 2000
        Form2.Timer5A.Interval = 4000
        ' Timer1 and Timer2 are switched off before the wake-up exchange and only switched back on
        ' after the keyword line has been read, so their ticks cannot run in the middle of the
        ' handshake.
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False
        ' word1 is whatever init_a returns for address 7A, and it is passed unchanged to dialog
        ' together with the 10400 rate and the same address.
        word1 = init_a("7A")
        dialog(10400, "7A", word1)
        ' Fixed pauses give the unit time to answer: 300 ms after dialog before wait_00 and the
        ' read, and 50 ms after the read before the timers restart.
        Threading.Thread.Sleep(300)
        wait_00()
        ' keywords holds what read_line_obd2 returns for the "> " argument and is shown unchanged
        ' in TextBox_Kw below.
        keywords = read_line_obd2("> ")
        Threading.Thread.Sleep(50)
        ' All four timers end up enabled here, whatever state they were in before Init ran.
        Form2.Timer4A.Enabled = True
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True
        ' These text boxes only display the connection settings, and the 10400 shown matches the
        ' rate passed to dialog above.
        Form2.TextBox_Ad.Text = "7A"
        Form2.TextBox_Kw.Text = keywords
        Form2.TextBox_Bd.Text = "10400,N,8,1"
        ' Fill_Fiche_47_70_S compares ComboBox_Soft with this exact string, so changing the text
        ' here without changing it there stops every S frame from being read.
        Form2.ComboBox_Soft.Text = "Motronic 7.0"
    End Sub

    ''' <summary>
    ''' Creates the whole node layout. Root nodes 0 to 2 carry fixed address and keyword labels, and
    ''' roots 3 to 10 are the frames 2180, 21B0, 21B1, 21B2, 21B3, 21C0, 21C1 and 21C2 in that
    ''' order. Nodes.Add appends and nothing here clears the tree, so the Nodes(3) and later indexes
    ''' are right only when the tree starts empty. Calling this twice appends a second set that the
    ''' Fill routines never address.
    ''' </summary>
    Public Sub Tree_Fiche_47_70()

        ' These three labels are constants and are not updated from the keywords read in
        ' Init_Fiche_47_70.
        Form2.TREE_OBD.Nodes.Add("Addres: 7A")
        Form2.TREE_OBD.Nodes.Add("Keyword1: D0")
        Form2.TREE_OBD.Nodes.Add("Keyword2: 8F")

        ' Root index 3. Fill_Fiche_47_70_S writes its eight children in the order added here, ECU
        ' at child 0 through Reserve at child 7.
        Form2.TREE_OBD.Nodes.Add("Trame 2180:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("ECU:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Supplier:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Hardware:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Program:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Calibration:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Reserve:")

        '' 21B0

        Form2.TREE_OBD.Nodes.Add("Trame 21B0:")
        ' Under root 4, a label's child index is its order of addition: RDEF 0, FLGPP1 1, FLGPM1
        ' 2, and so on to FLGPP12 at 23. Fill_Fiche_47_70_S writes them in this same order.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP1:")
        ' The bit labels under FLGPP1 are added here, but the Fill routines only rewrite the byte
        ' value on the parent, so these keep their fixed text.
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Signal cible moteur absent")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Signal cible non interpretable:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Tension batterie mesuree non plausible:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Tension batterie superieur au max:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("Tension batterie inferieur au min:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes.Add("-:")

        ' Sub-nodes are attached through the parent's numeric child index, which is the count of
        ' children added to root 4 before that parent.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM1:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Signal cible moteur absent")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Signal cible non interpretable:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Tension batterie mesuree non plausible:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Tension batterie superieur au max:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("Tension batterie inferieur au min:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur pression collecteur:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur pression collecteur CO1:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur pression collecteur CC0:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur temperature eau:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur temperature eau CO1:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur temperature eau CC0:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur temperature air CO1:")
        Form2.TREE_OBD.Nodes(4).Nodes(3).Nodes.Add("Capteur temperature air CC0:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur pression collecteur:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur pression collecteur CO1:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur pression collecteur CC0:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur temperature eau:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur temperature eau CO1:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur temperature eau CC0:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur temperature air CO1:")
        Form2.TREE_OBD.Nodes(4).Nodes(4).Nodes.Add("Capteur temperature air CC0:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP3:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Potentiometre papillon:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Capteur cliquetis:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Adaptif cliquetis:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Circuit admission air:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("Verlog:")
        Form2.TREE_OBD.Nodes(4).Nodes(5).Nodes.Add("-:")


        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM3:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Potentiometre papillon:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Capteur cliquetis:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Adaptif cliquetis:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Circuit admission air:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("Verlog:")
        Form2.TREE_OBD.Nodes(4).Nodes(6).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP4:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(7).Nodes.Add("-:")

        ' FLGPM4 gets no children. Every later Nodes(4).Nodes(n) call picks its parent by position
        ' at that moment, so adding or removing a label above changes which parent receives the
        ' sub-nodes that follow.
        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM4:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP5:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes.Add("-:")


        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM5:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP6:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(10).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM6:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP7:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(11).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM7:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP8:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(13).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM8:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP9:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(15).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM9:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP10:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(17).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM10:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP11:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(19).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPM11:")

        Form2.TREE_OBD.Nodes(4).Nodes.Add("FLGPP12:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(4).Nodes(21).Nodes.Add("-:")

        '' 21B1

        Form2.TREE_OBD.Nodes.Add("Trame 21B1:")
        ' Root index 5 for 21B1. Fill_Fiche_47_70_S only rewrites the root text with the raw
        ' reply, so these children keep the labels given here.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAIN1:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETAIN2:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETALOG1:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ETALOG2:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP3:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP4:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP5:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP6:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("FLGPP6:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RPM:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("VBAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("THROTTLE:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("THROTTLE:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("MAP:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("AAP:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("ECT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("IAT:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("VITESSE:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RESERVE:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("LAMBDA:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("RR:")

        '' 21B2

        Form2.TREE_OBD.Nodes.Add("Trame 21B2:")
        ' Root index 6 for 21B2. As with 21B1, only the root text is refreshed and these children
        ' stay as created.
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("ETALOG1:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("ETALOG2:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("ETAOUT1:")

        Form2.TREE_OBD.Nodes(6).Nodes.Add("FLGPP7:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("FLGPP8:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("FLGPP9:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("FLGPP10:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("FLGPP11:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("FLGPP12")

        Form2.TREE_OBD.Nodes(6).Nodes.Add("RPM:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("AIR:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("PURGE CANISTER:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("MS INJ:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("CONS:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("AVANCE:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("---:")

        '' 21B3

        Form2.TREE_OBD.Nodes.Add("Trame 21B3:")
        ' Root index 7 for 21B3, handled like 21B1 and 21B2: only the root label changes at run
        ' time.
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("VBAT:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("ECT:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("IAT:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("TEMP ECHAP:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("RPM:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("MS INJ:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("CONS:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("POS:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("MAP:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("AAP:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RR GAIN:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("RR OFFSET:")

        Form2.TREE_OBD.Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("AVANCE:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("---:")

        '' 21C0

        Form2.TREE_OBD.Nodes.Add("Trame 21C0:")
        ' Root index 8 for 21C0. Its 24 direct children match the fields Fill_Fiche_47_70_F
        ' writes, RDEF at 0 through FLGPP12 at 23.
        Form2.TREE_OBD.Nodes(8).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP1:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("Signal cible moteur absent")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("Signal cible non interpretable:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("Tension batterie mesuree non plausible:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("Tension batterie superieur au max:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("Tension batterie inferieur au min:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(8).Nodes(1).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM1:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("Signal cible moteur absent")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("Signal cible non interpretable:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("Tension batterie mesuree non plausible:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("Tension batterie superieur au max:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("Tension batterie inferieur au min:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(8).Nodes(2).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP2:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM2:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP3:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM3:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP4:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM4:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP5:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM5:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP6:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM6:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP7:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM7:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP8:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM8:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP9:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM9:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP10:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM10:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP11:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPM11:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("FLGPP12:")

        '' 21C1

        Form2.TREE_OBD.Nodes.Add("Trame 21C1:")
        ' Root index 9 for 21C1. Fill_Fiche_47_70_F writes only children 0 to 3, so RPM and the
        ' later labels keep their fixed text.
        Form2.TREE_OBD.Nodes(9).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("ETALOG1:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("ETALOG2:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("ETAOUT1:")

        Form2.TREE_OBD.Nodes(9).Nodes.Add("RPM:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("AIR:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("PURGE CANISTER:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("MS INJ:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("CONS:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("AVANCE:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("---:")
        Form2.TREE_OBD.Nodes(9).Nodes.Add("---:")

        '' 21C2

        Form2.TREE_OBD.Nodes.Add("Trame 21C2:")
        ' Root index 10 for 21C2, the only frame whose bit sub-nodes are rewritten. Children 1 to
        ' 5 each get eight entries, which Fill_Fiche_47_70_F fills from binval bits 1 to 8 in the
        ' order added here.
        Form2.TREE_OBD.Nodes(10).Nodes.Add("RDEF:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("ETAIN1:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("PL:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("PG:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("P/N:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("RALENTI CLIM:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("CLIM:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("LIGHTS:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("DAV:")
        Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("ETAIN2:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("PMH:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("+APC:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add(">30KM/H:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("ETALOG1:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Regulation richesse:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Regulation ralenti:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Purge canister:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Apprentisage:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Calculateur protege:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Zero pannes:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes.Add("Sonde richesse oscillant:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("ETALOG2:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("Estompage de couple:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(10).Nodes.Add("ETAOUT2:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("Pompe a essence:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("Climatisation interdit:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("Relais antipercolation:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("Relais chauffage sonde oxygen:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("Voyant defaut active:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes.Add("-:")

        ' Children 6 to 23 of root 10 follow. Fill_Fiche_47_70_F writes one two-character field
        ' into each, so this order must match the field order it reads.
        Form2.TREE_OBD.Nodes(10).Nodes.Add("RPM:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("VBAT:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("THROTTLE:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("THROTTLE:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("ECT:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("IAT:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("VITESSE:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("MAP:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("AAP:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("CHARGE MOTEUR:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("RR:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("VANNE RR:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("ADAPTIF AIR:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("VANNE PURGE CANISTER:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("OUVERTURE INJECTEUR:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("CONSUMATION CARBURANT:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("BVA CHARGE MOTEUR:")
        Form2.TREE_OBD.Nodes(10).Nodes.Add("BVA POS:")

    End Sub
    ''' <summary>
    ''' Reads frames 21C0, 21C1 and 21C2 one after another and copies fixed slices of each reply
    ''' into roots 8, 9 and 10. Unlike Fill_Fiche_47_70_S, it checks no page or software selection,
    ''' so it reads on every call. Each frame is handled on its own: a short reply for one leaves
    ''' that frame's nodes unchanged and does not prevent the next read.
    ''' </summary>
    Public Sub Fill_Fiche_47_70_F()

        Dim RC_trame_21C0 As String = ""           ' 21c0
        Dim RC_trame_21C1 As String = ""           ' 21c1
        Dim RC_trame_21C2 As String = ""           ' 21c2

        ' Read_Trame_7A21C0 supplies the reply as a string, and everything below depends only on
        ' its length and character positions.
        RC_trame_21C0 = Read_Trame_7A21C0()

        ' Replies of 20 characters or fewer are skipped, and the nodes keep the text from the
        ' previous pass or from Tree_Fiche_47_70. A longer reply that ends before position 106 is
        ' still used. Mid returns a shorter or empty string past the end, so trailing labels
        ' simply show no value instead of raising an error.
        If Len(RC_trame_21C0) > 20 Then


            ' The root label shows the whole raw reply after the frame name, so the header grows
            ' with the reply length.
            Form2.TREE_OBD.Nodes(8).Text = "Trame 21C0:" & RC_trame_21C0

            ' datas:
            Form2.TREE_OBD.Nodes(8).Nodes(0).Text = "RDEF:" & Mid(RC_trame_21C0, 36, 2)
            ' Each field is two characters, and fields start every three characters from 36, so
            ' field n after RDEF starts at 36 + 3n. For FLGPP1, n is 1, giving 39; for FLGPP12, n
            ' is 23, giving 105.
            Form2.TREE_OBD.Nodes(8).Nodes(1).Text = "FLGPP1:" & Mid(RC_trame_21C0, 39, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(2).Text = "FLGPM1:" & Mid(RC_trame_21C0, 42, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(3).Text = "FLGPP2:" & Mid(RC_trame_21C0, 45, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(4).Text = "FLGPM2:" & Mid(RC_trame_21C0, 48, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(5).Text = "FLGPP3:" & Mid(RC_trame_21C0, 51, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(6).Text = "FLGPM3:" & Mid(RC_trame_21C0, 54, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(7).Text = "FLGPP4:" & Mid(RC_trame_21C0, 57, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(8).Text = "FLGPM4:" & Mid(RC_trame_21C0, 60, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(9).Text = "FLGPP5:" & Mid(RC_trame_21C0, 63, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(10).Text = "FLGPM5:" & Mid(RC_trame_21C0, 66, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(11).Text = "FLGPP6:" & Mid(RC_trame_21C0, 69, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(12).Text = "FLGPM6:" & Mid(RC_trame_21C0, 72, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(13).Text = "FLGPP7:" & Mid(RC_trame_21C0, 75, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(14).Text = "FLGPM7:" & Mid(RC_trame_21C0, 78, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(15).Text = "FLGPP8:" & Mid(RC_trame_21C0, 81, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(16).Text = "FLGPM8:" & Mid(RC_trame_21C0, 84, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(17).Text = "FLGPP9:" & Mid(RC_trame_21C0, 87, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(18).Text = "FLGPM9:" & Mid(RC_trame_21C0, 90, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(19).Text = "FLGPP10:" & Mid(RC_trame_21C0, 93, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(20).Text = "FLGPM10:" & Mid(RC_trame_21C0, 96, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(21).Text = "FLGPP11:" & Mid(RC_trame_21C0, 99, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(22).Text = "FLGPM11:" & Mid(RC_trame_21C0, 102, 2)
            Form2.TREE_OBD.Nodes(8).Nodes(23).Text = "FLGPP12:" & Mid(RC_trame_21C0, 105, 2)

        End If

        ' 21C1 is read even when 21C0 was too short, and it uses the same 36 + 3n layout.
        RC_trame_21C1 = Read_Trame_7A21C1()

        If Len(RC_trame_21C1) > 20 Then


            Form2.TREE_OBD.Nodes(9).Text = "Trame 21C1:" & RC_trame_21C1

            ' datas:
            Form2.TREE_OBD.Nodes(9).Nodes(0).Text = "RDEF:" & Mid(RC_trame_21C1, 36, 2)
            ' Only four fields are taken from 21C1, covering positions 36 to 46; the children from
            ' RPM onward are left as created.
            Form2.TREE_OBD.Nodes(9).Nodes(1).Text = "ETALOG1:" & Mid(RC_trame_21C1, 39, 2)
            Form2.TREE_OBD.Nodes(9).Nodes(2).Text = "ETALOG2:" & Mid(RC_trame_21C1, 42, 2)
            Form2.TREE_OBD.Nodes(9).Nodes(3).Text = "ETAOUT1:" & Mid(RC_trame_21C1, 45, 2)

        End If

        ' 21C2 is read regardless of the outcome of the two earlier frames.
        RC_trame_21C2 = Read_Trame_7A21C2()

        If Len(RC_trame_21C2) > 20 Then

            ' The root label again carries the full raw reply.
            Form2.TREE_OBD.Nodes(10).Text = "Trame 21C2:" & RC_trame_21C2
            ' datas:
            Form2.TREE_OBD.Nodes(10).Nodes(0).Text = "RDEF:" & Mid(RC_trame_21C2, 36, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Text = "ETAIN1:" & Mid(RC_trame_21C2, 39, 2)
            ' binval receives the two-character ETAIN1 field and a position from 1 to 8, and each
            ' result goes into the sub-node at that position minus one. So bit argument 1 lands in
            ' sub-node 0 and argument 8 in sub-node 7. The same field at 39 is cut again for every
            ' call.
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(0).Text = "PL:  " & binval(Mid(RC_trame_21C2, 39, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(1).Text = "PG:  " & binval(Mid(RC_trame_21C2, 39, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(2).Text = "P/N:  " & binval(Mid(RC_trame_21C2, 39, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(3).Text = "RALENTI CLIM:  " & binval(Mid(RC_trame_21C2, 39, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(4).Text = "CLIM:  " & binval(Mid(RC_trame_21C2, 39, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(5).Text = "LIGHTS:  " & binval(Mid(RC_trame_21C2, 39, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(6).Text = "DAV:  " & binval(Mid(RC_trame_21C2, 39, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(1).Nodes(7).Text = "-:  " & binval(Mid(RC_trame_21C2, 39, 2), 8)

            ' ETAIN2 is the next field, starting at 39 + 3 = 42, and is split into the same eight
            ' sub-nodes.
            Form2.TREE_OBD.Nodes(10).Nodes(2).Text = "ETAIN2:" & Mid(RC_trame_21C2, 42, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(0).Text = "PMH:  " & binval(Mid(RC_trame_21C2, 42, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(1).Text = "+APC:  " & binval(Mid(RC_trame_21C2, 42, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(2).Text = ">30KM/H:  " & binval(Mid(RC_trame_21C2, 42, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(3).Text = "-:  " & binval(Mid(RC_trame_21C2, 42, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(4).Text = "-:  " & binval(Mid(RC_trame_21C2, 42, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(5).Text = "-:  " & binval(Mid(RC_trame_21C2, 42, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(6).Text = "-:  " & binval(Mid(RC_trame_21C2, 42, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(2).Nodes(7).Text = "-:  " & binval(Mid(RC_trame_21C2, 42, 2), 8)

            ' ETALOG1 at 45 follows the same pattern, with each binval position filling sub-node
            ' position minus one.
            Form2.TREE_OBD.Nodes(10).Nodes(3).Text = "ETALOG1:" & Mid(RC_trame_21C2, 45, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(0).Text = "Regulation richesse:  " & binval(Mid(RC_trame_21C2, 45, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(1).Text = "Regulation ralenti:  " & binval(Mid(RC_trame_21C2, 45, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(2).Text = "Purge canister:  " & binval(Mid(RC_trame_21C2, 45, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(3).Text = "Apprentisage:  " & binval(Mid(RC_trame_21C2, 45, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(4).Text = "Calculateur protege:  " & binval(Mid(RC_trame_21C2, 45, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(5).Text = "Zero pannes:  " & binval(Mid(RC_trame_21C2, 45, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(6).Text = "-:  " & binval(Mid(RC_trame_21C2, 45, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(3).Nodes(7).Text = "-:  " & binval(Mid(RC_trame_21C2, 45, 2), 8)

            ' ETALOG2 at 48 is split the same way; only sub-node 1 carries a named label.
            Form2.TREE_OBD.Nodes(10).Nodes(4).Text = "ETALOG2:" & Mid(RC_trame_21C2, 48, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(0).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(1).Text = "Estompage de couple:  " & binval(Mid(RC_trame_21C2, 48, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(2).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(3).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(4).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(5).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(6).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(4).Nodes(7).Text = "-:  " & binval(Mid(RC_trame_21C2, 48, 2), 8)

            ' ETAOUT2 is read at 51 and is the last field split into bits. Every field after it is
            ' shown as its raw two characters.
            Form2.TREE_OBD.Nodes(10).Nodes(5).Text = "ETAOUT2:" & Mid(RC_trame_21C2, 51, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(0).Text = "Pompe a essence:  " & binval(Mid(RC_trame_21C2, 51, 2), 1)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(1).Text = "Climatisation interdit:  " & binval(Mid(RC_trame_21C2, 51, 2), 2)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(2).Text = "Relais antipercolation:  " & binval(Mid(RC_trame_21C2, 51, 2), 3)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(3).Text = "Relais chauffage sonde oxygen:  " & binval(Mid(RC_trame_21C2, 51, 2), 4)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(4).Text = "Voyant defaut active:  " & binval(Mid(RC_trame_21C2, 51, 2), 5)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(5).Text = "-:  " & binval(Mid(RC_trame_21C2, 51, 2), 6)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(6).Text = "-:  " & binval(Mid(RC_trame_21C2, 51, 2), 7)
            Form2.TREE_OBD.Nodes(10).Nodes(5).Nodes(7).Text = "-:  " & binval(Mid(RC_trame_21C2, 51, 2), 8)

            ' From RPM at 54 to BVA POS at 105, each label takes one field with no conversion, so
            ' these nodes show the raw characters rather than physical units.
            Form2.TREE_OBD.Nodes(10).Nodes(6).Text = "RPM:" & Mid(RC_trame_21C2, 54, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(7).Text = "VBAT:" & Mid(RC_trame_21C2, 57, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(8).Text = "THROTTLE:" & Mid(RC_trame_21C2, 60, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(9).Text = "THROTTLE:" & Mid(RC_trame_21C2, 63, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(10).Text = "ECT:" & Mid(RC_trame_21C2, 66, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(11).Text = "IAT:" & Mid(RC_trame_21C2, 69, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(12).Text = "VITESSE:" & Mid(RC_trame_21C2, 72, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(13).Text = "MAP:" & Mid(RC_trame_21C2, 75, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(14).Text = "AAP:" & Mid(RC_trame_21C2, 78, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(15).Text = "CHARGE MOTEUR:" & Mid(RC_trame_21C2, 81, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(16).Text = "RR:" & Mid(RC_trame_21C2, 84, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(17).Text = "VANNE RR:" & Mid(RC_trame_21C2, 87, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(18).Text = "ADAPTIF AIR:" & Mid(RC_trame_21C2, 90, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(19).Text = "VANNE PURGE CANISTER:" & Mid(RC_trame_21C2, 93, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(20).Text = "OUVERTURE INJECTEUR:" & Mid(RC_trame_21C2, 96, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(21).Text = "CONSUMATION CARBURANT:" & Mid(RC_trame_21C2, 99, 2)
            Form2.TREE_OBD.Nodes(10).Nodes(22).Text = "BVA CHARGE MOTEUR:" & Mid(RC_trame_21C2, 102, 2)
            ' 105 is the last start position used, so the reply must reach 106 characters for
            ' every label here to get a full two-character value.
            Form2.TREE_OBD.Nodes(10).Nodes(23).Text = "BVA POS:" & Mid(RC_trame_21C2, 105, 2)

        End If

    End Sub

    ''' <summary>
    ''' Reads the identification frame and frames 21B0 to 21B3 into roots 3 to 7. It does so only
    ''' when ComboBox_Page shows 47-1 or 47-2 and ComboBox_Soft holds the name set by
    ''' Init_Fiche_47_70; otherwise it returns without any read. Of the 21B frames, only 21B0 has
    ''' its fields split out. For 21B1, 21B2 and 21B3, only the root label is set to the raw reply.
    ''' </summary>
    Public Sub Fill_Fiche_47_70_S()

        Dim RC_trame_2180 As String = ""           '' ID
        Dim RC_trame_21B0 As String = ""           '' 21b0
        Dim RC_trame_21B1 As String = ""           ' 21b1
        Dim RC_trame_21B2 As String = ""           '' 21b2
        Dim RC_trame_21B3 As String = ""           '' 21b3


        ' VB Or and And evaluate both sides here, which has no side effect because only text
        ' properties are compared. Any other page text, or a software name other than the one Init
        ' sets, skips all five reads.
        If (Form2.ComboBox_Page.Text = "47-1" Or Form2.ComboBox_Page.Text = "47-2") And Form2.ComboBox_Soft.Text = "Motronic 7.0" Then

            ' Read_Trame_ID supplies the 2180 frame, whose fields go to root 3.
            RC_trame_2180 = Read_Trame_ID()

            ' The same 20-character threshold applies as for the other frames; a short reply keeps
            ' the previous identification text.
            If Len(RC_trame_2180) > 20 Then

                Form2.TREE_OBD.Nodes(3).Text = "Trame 2180:" & RC_trame_2180

                ' Identification fields vary in length, and each is followed by one skipped
                ' character. ECU covers 36 to 49, Supplier 51 to 55, Hardware 57 to 70, Program 72
                ' to 76, Version 78 to 82, Calibration 84 to 88, RDEF 90 and 91, and Reserve 93
                ' and 94.
                Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "ECU:" & Mid(RC_trame_2180, 36, 14)
                Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Supplier:" & Mid(RC_trame_2180, 51, 5)
                Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Hardware:" & Mid(RC_trame_2180, 57, 14)
                Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Program:" & Mid(RC_trame_2180, 72, 5)
                Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Version:" & Mid(RC_trame_2180, 78, 5)
                Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Calibration:" & Mid(RC_trame_2180, 84, 5)
                Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "RDEF:" & Mid(RC_trame_2180, 90, 2)
                ' Reserve ends at 94, so a reply of 21 to 93 characters fills the early fields and
                ' leaves the later ones short or empty.
                Form2.TREE_OBD.Nodes(3).Nodes(7).Text = "Reserve:" & Mid(RC_trame_2180, 93, 2)

            End If


            ' 21b0

            RC_trame_21B0 = Read_Trame_7A21b0()


            ' 21B0 is read whether or not 2180 passed its length check.
            If Len(RC_trame_21B0) > 20 Then


                Form2.TREE_OBD.Nodes(4).Text = "Trame 21B0:" & RC_trame_21B0

                ' datas:
                Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "RDEF:" & Mid(RC_trame_21B0, 36, 2)
                ' The layout is the same 36 + 3n as 21C0 in Fill_Fiche_47_70_F, with the same
                ' labels at the same child indexes; for example, FLGPM2 is field 4 at position 48.
                Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "FLGPP1:" & Mid(RC_trame_21B0, 39, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "FLGPM1:" & Mid(RC_trame_21B0, 42, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "FLGPP2:" & Mid(RC_trame_21B0, 45, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "FLGPM2:" & Mid(RC_trame_21B0, 48, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "FLGPP3:" & Mid(RC_trame_21B0, 51, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "FLGPM3:" & Mid(RC_trame_21B0, 54, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "FLGPP4:" & Mid(RC_trame_21B0, 57, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "FLGPM4:" & Mid(RC_trame_21B0, 60, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(9).Text = "FLGPP5:" & Mid(RC_trame_21B0, 63, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(10).Text = "FLGPM5:" & Mid(RC_trame_21B0, 66, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(11).Text = "FLGPP6:" & Mid(RC_trame_21B0, 69, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(12).Text = "FLGPM6:" & Mid(RC_trame_21B0, 72, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(13).Text = "FLGPP7:" & Mid(RC_trame_21B0, 75, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(14).Text = "FLGPM7:" & Mid(RC_trame_21B0, 78, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(15).Text = "FLGPP8:" & Mid(RC_trame_21B0, 81, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(16).Text = "FLGPM8:" & Mid(RC_trame_21B0, 84, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(17).Text = "FLGPP9:" & Mid(RC_trame_21B0, 87, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(18).Text = "FLGPM9:" & Mid(RC_trame_21B0, 90, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(19).Text = "FLGPP10:" & Mid(RC_trame_21B0, 93, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(20).Text = "FLGPM10:" & Mid(RC_trame_21B0, 96, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(21).Text = "FLGPP11:" & Mid(RC_trame_21B0, 99, 2)
                Form2.TREE_OBD.Nodes(4).Nodes(22).Text = "FLGPM11:" & Mid(RC_trame_21B0, 102, 2)
                ' Only the byte values on these direct children are rewritten. The bit labels
                ' added under them in Tree_Fiche_47_70 keep their fixed text.
                Form2.TREE_OBD.Nodes(4).Nodes(23).Text = "FLGPP12:" & Mid(RC_trame_21B0, 105, 2)

            End If
            ' 21b1

            RC_trame_21B1 = Read_Trame_7A21b1()


            ' For 21B1, only the header is refreshed with the raw reply; no field is cut out.
            If Len(RC_trame_21B1) > 20 Then

                Form2.TREE_OBD.Nodes(5).Text = "Trame 21B1:" & RC_trame_21B1
            End If

            ' 21b2

            RC_trame_21B2 = Read_Trame_7A21b2()


            ' 21B2 is handled like 21B1: the raw reply replaces the root label and the children
            ' stay as created.
            If Len(RC_trame_21B2) > 20 Then

                Form2.TREE_OBD.Nodes(6).Text = "Trame 21B2:" & RC_trame_21B2
            End If

            ' 21b3

            RC_trame_21B3 = Read_Trame_7A21b3()


            ' 21B3 follows the same rule, and it is the last frame read in each call that passes
            ' the page and software check.
            If Len(RC_trame_21B3) > 20 Then

                Form2.TREE_OBD.Nodes(7).Text = "Trame 21B3:" & RC_trame_21B3
            End If

        End If


    End Sub


End Module
