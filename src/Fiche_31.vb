''' <summary>
''' Runs a diagnostic session with the unit at address "01" and shows what it returns on Form2.
''' Init_Fiche_31 does the 10400-baud connection exchange while Timer1 and Timer2 are paused. It
''' then starts the timers and shows the keywords and the identification frame. Tree_Fiche_31 lays
''' out tree nodes and grid rows in a fixed order. Fill_Fiche_31_F reads the 51, 58, 59 and 71
''' frames and writes fields into those nodes and rows by index, so it must run after the tree is
''' built. It also derives the Form2 indicator values L1G through L20D from the 58 and 59 frames.
''' </summary>
Module Fiche_31


    ''' <summary>
    ''' Opens the session. Timer1 and Timer2 are disabled before the exchange, so they cannot tick
    ''' during it. All four timers are enabled only after the keyword line and identification frame
    ''' have been read. The Sleep calls block the calling thread for at least 800 ms in all, plus
    ''' whatever time wait_00 and the reads take.
    ''' </summary>
    Public Sub Init_Fiche_31()

        ' Intervals are in milliseconds: once enabled below, Timer4A ticks every 2 s and Timer5A
        ' every 4 s.
        Form2.Timer4A.Interval = 2000 '1000 'semble etre le minimum
        Form2.Timer5A.Interval = 4000 '1000 'semble etre le minimum
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False


        ' word1 comes from init_a for address "01" and is handed to dialog along with the 10400
        ' baud rate; the other line settings appear only in the trailing note and in TextBox_Bd.
        word1 = init_a("01")
        dialog(10400, "01", word1) '10400,N,8,1
        ' The order is fixed: dialog, then the pauses and wait_00, then the keyword line read with
        ' the "> " prompt string, and only after that the identification frame.
        Threading.Thread.Sleep(300)
        wait_00()
        Threading.Thread.Sleep(500)
        keywords = read_line_obd2("> ")
        idcom = read_trame_id_0151()

        ' Timer4A and Timer5A start here with the intervals set at the top; Timer1 and Timer2 are
        ' switched back on after their pause.
        Form2.Timer4A.Enabled = True
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True

        ' Address, keywords, software label and line settings are shown. The dialog box is
        ' appended to rather than replaced, so each call adds its keywords and identification
        ' frame under the earlier output.
        Form2.TextBox_Ad.Text = "01"
        Form2.TextBox_Kw.Text = keywords
        Form2.ComboBox_Soft.Text = "TEVES MK20"
        Form2.TextBox_Bd.Text = "10400,N,8,1"
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbNewLine
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & keywords
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbNewLine
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & idcom

    End Sub

    ''' <summary>
    ''' Builds the skeleton that Fill_Fiche_31_F writes into by position. Top-level nodes are added
    ''' in a fixed order. The frame nodes land at indices 3 (51), 4 (58), 5 (59), 6 (5A), 7 (5B) and
    ''' 8 (5F) only if TREE_OBD is empty on entry. With nodes already present, the Nodes(3) to
    ''' Nodes(8) lookups here and in the fill reach the wrong parents.
    ''' </summary>
    Public Sub Tree_Fiche_31()

        Form2.TREE_OBD.Nodes.Add("Addres: 01")
        Form2.TREE_OBD.Nodes.Add("Keyword1: F7")
        Form2.TREE_OBD.Nodes.Add("Keyword1: 04")

        Form2.TREE_OBD.Nodes.Add("Trame 51: (identification)")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification Fonction:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification Fourniseur:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification SAV:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Identification Logiciel:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Version:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Date de Frabrication:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("Date de Service:")

        ' Grid_OBD_ID rows 0 to 6 match the seven children of node 3, start with "-" placeholders,
        ' and are filled in column 2 by Fill_Fiche_31_F.
        Form2.Grid_OBD_ID.Rows.Add("0", "Identification Fonction", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("1", "Identification Fourniseur", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("2", "Identification SAV", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("3", "Identification Logiciel", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("4", "Version", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("5", "Date de Frabrication", "-", "-")
        Form2.Grid_OBD_ID.Rows.Add("6", "Date de Service", "-", "-")

        Form2.TREE_OBD.Nodes.Add("Trame 58: (Defaut M)")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut capteur AVG:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut capteur AVD:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut capteur ARG:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut capteur ARD:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defauts electrovannes:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut tachymetrie:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut alimentation:")
        Form2.TREE_OBD.Nodes(4).Nodes.Add("Defaut calculateur:")

        ' On an empty grid, Grid_OBD_FP gets the eight FLGPM1 rows as rows 0 to 7, then the eight
        ' FLGPP1 rows below as rows 8 to 15, each starting as "Not Defect".
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut capteur AVG", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut capteur AVD", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut capteur ARG", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut capteur ARD", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defauts electrovannes", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut tachymetrie", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut alimentation", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPM1", "Defaut calculateur", "Not Defect", "-")

        Form2.TREE_OBD.Nodes.Add("Trame 59: (Defaut P)")
        ' Under node 5, each of the first five children gets eight sub-nodes in a fixed order,
        ' with "-:" filling the unlabelled slots so every group still holds eight; the last three
        ' children get no sub-nodes.
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut capteur AVG:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Defaut CAPTEUR AVG CONT:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Defaut CAPTEUR AVG EXTR:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("Defaut CAPTEUR AVG DET:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(0).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut capteur AVD:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("Defaut CAPTEUR AVD CONT:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("Defaut CAPTEUR AVD EXTR:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("Defaut CAPTEUR AVD DET:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(1).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut capteur ARG:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("Defaut CAPTEUR ARG CONT:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("Defaut CAPTEUR ARG EXTR:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("Defaut CAPTEUR ARG DET:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(2).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut capteur ARD:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Defaut CAPTEUR ARD CONT:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Defaut CAPTEUR ARD EXTR:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("Defaut CAPTEUR ARD DET:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")
        Form2.TREE_OBD.Nodes(5).Nodes(3).Nodes.Add("-:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defauts electrovannes:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ADM AVG:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ADM AVD:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ADM ARG:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ADM ARD:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ENT AVG:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ENT AVD:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ENT ARG:")
        Form2.TREE_OBD.Nodes(5).Nodes(4).Nodes.Add("Defaut EV ENT ARD:")

        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut tachymetrie:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut alimentation:")
        Form2.TREE_OBD.Nodes(5).Nodes.Add("Defaut calculateur:")


        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut capteur AVG", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut capteur AVD", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut capteur ARG", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut capteur ARD", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defauts electrovannes", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut tachymetrie", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut alimentation", "Not Defect", "-")
        Form2.Grid_OBD_FP.Rows.Add("FLGPP1", "Defaut calculateur", "Not Defect", "-")

        Form2.TREE_OBD.Nodes.Add("Trame 5A: (system)")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Vitesse roue AVG:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Vitesse roue AVD:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Vitesse roue ARG:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Vitesse roue ARD:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Information ratation de pompe:")
        Form2.TREE_OBD.Nodes(6).Nodes.Add("Etat contacteur de stop:")

        ' Grid_OBD_PL gets only the four wheel-speed rows; the pump and brake-switch entries
        ' appear in the tree alone.
        Form2.Grid_OBD_PL.Rows.Add("#01", "Front Wheel Left Speed", "-", "-")
        Form2.Grid_OBD_PL.Rows.Add("#02", "Front Wheel Right Speed", "-", "-")
        Form2.Grid_OBD_PL.Rows.Add("#03", "Rear Wheel Left Speed", "-", "-")
        Form2.Grid_OBD_PL.Rows.Add("#04", "Rear Wheel Right Speed", "-", "-")


        Form2.TREE_OBD.Nodes.Add("Trame 5B: (system)")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Vitesse roue AVG:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Vitesse roue AVD:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Vitesse roue ARG:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Vitesse roue ARD:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Information ratation de pompe:")
        Form2.TREE_OBD.Nodes(7).Nodes.Add("Etat contacteur de stop:")

        Form2.TREE_OBD.Nodes.Add("Trame 5F: (system)")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Devellope mini:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Devellope max:")
        Form2.TREE_OBD.Nodes(8).Nodes.Add("Devellope reelle:")

        ' Grid_OBD_Op rows carry three values, unlike the four-value rows of the other grids, with
        ' the operation code in the first column.
        Form2.Grid_OBD_Op.Rows.Add("45", "Effacement EEPROM", "-")
        Form2.Grid_OBD_Op.Rows.Add("3F", "Fin de program", "-")
        Form2.Grid_OBD_Op.Rows.Add("44", "Clean ECU", "-")
        Form2.Grid_OBD_Op.Rows.Add("4000", "Date d'intervention YY MM AA", "-")


    End Sub

    ''' <summary>
    ''' Reads the identification, 58, 59 and 71 frames, copies fixed-position fields into the tree
    ''' and grid, then derives the indicator values. It needs Tree_Fiche_31 to have run first:
    ''' lookups such as Nodes(5).Nodes(7) or Rows(6) throw ArgumentOutOfRangeException when that
    ''' node or row does not exist.
    ''' </summary>
    Public Sub Fill_Fiche_31_F()


        TRAME_ID = read_trame_id_0151()
        ' Fields sit at fixed columns three characters apart, starting at 18. Mid(TRAME_ID, 18, 2)
        ' takes characters 18 and 19, and the next field starts at 21. The last two fields take
        ' eight characters each, 33 to 40 and 42 to 49. The length test only ensures 21
        ' characters, so a shorter frame yields partial or empty fields, because Mid returns ""
        ' once the start lies past the end.
        If (Len(TRAME_ID)) > 20 Then

            Form2.TREE_OBD.Nodes(3).Text = "Trame 51: (identification) " & TRAME_ID
            ' The child labels written here differ from those Tree_Fiche_31 created, so after a
            ' successful fill the tree shows this set of labels.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Identification Calculateur:  " & Mid(TRAME_ID, 18, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Identification Fourniseur:  " & Mid(TRAME_ID, 21, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Identification SAV:  " & Mid(TRAME_ID, 24, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "Your fabrication:  " & Mid(TRAME_ID, 27, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Mois fabrication:  " & Mid(TRAME_ID, 30, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Anneé fabrication:  " & Mid(TRAME_ID, 33, 8)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Your sav:  " & Mid(TRAME_ID, 42, 8)

            ' Column 2 of Grid_OBD_ID rows 0 to 6 receives the same substrings as the tree
            ' children, in the same order.
            Form2.Grid_OBD_ID.Rows(0).Cells(2).Value = Mid(TRAME_ID, 18, 2)
            Form2.Grid_OBD_ID.Rows(1).Cells(2).Value = Mid(TRAME_ID, 21, 2)
            Form2.Grid_OBD_ID.Rows(2).Cells(2).Value = Mid(TRAME_ID, 24, 2)
            Form2.Grid_OBD_ID.Rows(3).Cells(2).Value = Mid(TRAME_ID, 27, 2)
            Form2.Grid_OBD_ID.Rows(4).Cells(2).Value = Mid(TRAME_ID, 30, 2)
            Form2.Grid_OBD_ID.Rows(5).Cells(2).Value = Mid(TRAME_ID, 33, 8)
            Form2.Grid_OBD_ID.Rows(6).Cells(2).Value = Mid(TRAME_ID, 42, 8)

        End If

        TRAME_01_58 = read_trame_01_58()

        ' Frame 58 is split into eight two-character fields at columns 18, 21, 24 and so on up to
        ' 39. The header is joined to the raw frame with no separator. When the test fails, the
        ' node keeps its previous text.
        If (Len(TRAME_01_58)) > 20 Then

            Form2.TREE_OBD.Nodes(4).Text = "Trame 58: (Defaut M)" & TRAME_01_58
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "Defaut capteur AVG:  " & Mid(TRAME_01_58, 18, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "Defaut capteur AVD:  " & Mid(TRAME_01_58, 21, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "Defaut capteur ARG:  " & Mid(TRAME_01_58, 24, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "Defaut capteur ARD:  " & Mid(TRAME_01_58, 27, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "Defauts electrovannes:  " & Mid(TRAME_01_58, 30, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "Defaut tachymetrie:  " & Mid(TRAME_01_58, 33, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "Defaut alimentation:  " & Mid(TRAME_01_58, 36, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "Defaut calculateur:  " & Mid(TRAME_01_58, 39, 2)

        End If


        ' Frame 59 uses the same eight-field layout as frame 58 and updates only the tree; the
        ' Grid_OBD_FP rows keep whatever they already held.
        TRAME_01_59 = read_trame_01_59()

        If (Len(TRAME_01_59)) > 20 Then

            Form2.TREE_OBD.Nodes(5).Text = "Trame 59: (Defaut P)" & TRAME_01_59
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Defaut capteur AVG:  " & Mid(TRAME_01_59, 18, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Defaut capteur AVD:  " & Mid(TRAME_01_59, 21, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "Defaut capteur ARG:  " & Mid(TRAME_01_59, 24, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(3).Text = "Defaut capteur ARD:  " & Mid(TRAME_01_59, 27, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(4).Text = "Defauts electrovannes:  " & Mid(TRAME_01_59, 30, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(5).Text = "Defaut tachymetrie:  " & Mid(TRAME_01_59, 33, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(6).Text = "Defaut alimentation:  " & Mid(TRAME_01_59, 36, 2)
            Form2.TREE_OBD.Nodes(5).Nodes(7).Text = "Defaut calculateur:  " & Mid(TRAME_01_59, 39, 2)

        End If

        ' Frame 71 is only read here and is appended to TextBox_Frame at the end.
        TRAME_01_71 = read_trame_01_71()

        ' Both flag strings come from the electrovannes field at column 30. They are computed even
        ' when the length tests above failed, in which case they are built from whatever Mid
        ' returns for the short frame. Characters 1 to 8 of each result are read below.
        flgpm1 = HexToBin(Mid(TRAME_01_58, 30, 2))
        flgpp1 = HexToBin(Mid(TRAME_01_59, 30, 2))

        'Mise à jour des leds des electrovannes

        Form2.L1G = "1"
        Form2.L1D = "1"
        ' Each valve light starts from one character of flgpp1 (frame 59), the 8th to the 1st for
        ' L2G, L2D, L3G, L3D, L5G, L5D, L4G and L4D. When the matching character of flgpm1 (frame
        ' 58) is "1" it takes over: "0" in the branch testing Timer2, "1" otherwise. When it is
        ' not "1", the flgpp1 character stands.
        Form2.L2G = Mid(flgpp1, 8, 1)
        If Mid(flgpm1, 8, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L2G = "0"
        ElseIf Mid(flgpm1, 8, 1) = "1" Then
            Form2.L2G = "1"
        End If

        Form2.L2D = Mid(flgpp1, 7, 1)
        If Mid(flgpm1, 7, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L2D = "0"
        ElseIf Mid(flgpm1, 7, 1) = "1" Then
            Form2.L2D = "1"
        End If

        Form2.L3G = Mid(flgpp1, 6, 1)
        If Mid(flgpm1, 6, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L3G = "0"
        ElseIf Mid(flgpm1, 6, 1) = "1" Then
            Form2.L3G = "1"
        End If

        Form2.L3D = Mid(flgpp1, 5, 1)
        If Mid(flgpm1, 5, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L3D = "0"
        ElseIf Mid(flgpm1, 5, 1) = "1" Then
            Form2.L3D = "1"
        End If


        Form2.L5G = Mid(flgpp1, 4, 1)
        If Mid(flgpm1, 4, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L5G = "0"
        ElseIf Mid(flgpm1, 4, 1) = "1" Then
            Form2.L5G = "1"
        End If

        Form2.L5D = Mid(flgpp1, 3, 1)
        If Mid(flgpm1, 3, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L5D = "0"
        ElseIf Mid(flgpm1, 3, 1) = "1" Then
            Form2.L5D = "1"
        End If


        Form2.L4G = Mid(flgpp1, 2, 1)
        If Mid(flgpm1, 2, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L4G = "0"
        ElseIf Mid(flgpm1, 2, 1) = "1" Then
            Form2.L4G = "1"
        End If

        Form2.L4D = Mid(flgpp1, 1, 1)
        If Mid(flgpm1, 1, 1) = "1" And Form2.Timer2.Enabled Then
            Form2.L4D = "0"
        ElseIf Mid(flgpm1, 1, 1) = "1" Then
            Form2.L4D = "1"
        End If

        ' Each light from L6G to L12D is set by an exact two-character string comparison against
        ' the first field of frame 58, at column 18. One code can light two lights: "12" sets L7G
        ' and L10D, and "13" sets L9G and L12G. For example, a field of "12" gives L7G = "1" and
        ' L10D = "1", and "0" for every other light in this run. A code that matches none leaves
        ' them all at "0".
        If Mid(TRAME_01_58, 18, 2) = "08" Then
            Form2.L6G = "1"
        Else
            Form2.L6G = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "10" Then
            Form2.L6D = "1"
        Else
            Form2.L6D = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "12" Then
            Form2.L7G = "1"
        Else
            Form2.L7G = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "14" Then
            Form2.L7D = "1"
        Else
            Form2.L7D = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "09" Then
            Form2.L8G = "1"
        Else
            Form2.L8G = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "11" Then
            Form2.L8D = "1"
        Else
            Form2.L8D = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "13" Then
            Form2.L9G = "1"
        Else
            Form2.L9G = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "15" Then
            Form2.L9D = "1"
        Else
            Form2.L9D = "0"
        End If

        ' L10G and L11D are fixed at "0" whatever the frame holds, so among the pairs only their
        ' partners L10D and L11G can light.
        Form2.L10G = "0"
        If Mid(TRAME_01_58, 18, 2) = "12" Then
            Form2.L10D = "1"
        Else
            Form2.L10D = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "05" Then
            Form2.L11G = "1"
        Else
            Form2.L11G = "0"
        End If

        Form2.L11D = "0"

        If Mid(TRAME_01_58, 18, 2) = "13" Then
            Form2.L12G = "1"
        Else
            Form2.L12G = "0"
        End If

        If Mid(TRAME_01_58, 18, 2) = "06" Then
            Form2.L12D = "1"
        Else
            Form2.L12D = "0"
        End If

        ' L13G takes binval of the second frame-58 field, at column 21, with argument 2. L13D
        ' becomes "1" only when that same binval result equals "0", and "0" otherwise.
        Form2.L13G = binval(Mid(TRAME_01_58, 21, 2), 2)
        If binval(Mid(TRAME_01_58, 21, 2), 2) = "0" Then
            Form2.L13D = "1"
        Else
            Form2.L13D = "0"
        End If

        ' L14G through L20D are forced to "0" on every call, so nothing read here can light them.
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

        ' TextBox_Frame is appended to and never cleared here, so it collects the identification,
        ' 58 and 71 frames from every fill; frame 59 is not written to it.
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_ID & vbNewLine
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_01_58 & vbNewLine
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_01_71 & vbNewLine

    End Sub


End Module
