''' <summary>
''' Scans for diagnostic units one address per call and records what answers in Form2's grid, tree
''' and system check boxes. Detect_ECU and Detect_ECU_CAN each read the shared counter i1, turn it
''' into an address, probe it, then advance i1. Once i1 passes the last address they turn Timer11
''' off and Timer1 and Timer2 back on, having turned those two off at the start of every call.
''' Detect_ECU picks which baud rates to try from the address and the model text in ComboBox_Entry,
''' and hands each try to GET_ECU, which wakes the unit through init, picks out the 55 and the two
''' keyword bytes, labels the unit and ends the session. Detect_ECU_CAN sends ids through
''' GET_ECU_CAN, which retries init_CAN and logs the raw reply, while the shared counters y1 and k
''' number grid rows and index tree nodes across calls.
''' </summary>
Module ECU_Detect
    ''' <summary>
    ''' Handles exactly one address per call. With the detect-all box unchecked, i1 from 1 to 36
    ''' indexes a fixed address list; with it checked, i1 itself is the address. Each pass probes
    ''' the address at up to three baud rates, in the order 9600, 10400, 2400. Every probe whose
    ''' reply has more than five characters adds its own grid row, so one unit can appear up to
    ''' three times.
    ''' </summary>
    Public Sub Detect_ECU()
        Dim Code As String
        Dim skip_10400 As Boolean
        Dim skip_2400 As Boolean
        Dim skip_9600 As Boolean
        ' Timer1 and Timer2 stay off while the scan runs, and this module turns them back on only
        ' after i1 passes its limit.
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False
        ' Code must start empty on each call because the table below assigns it only when i1
        ' matches an entry. The skip flags likewise start false, so no rule carries over from the
        ' previous address.
        Code = ""
        skip_9600 = False
        skip_2400 = False

        ' List mode. Every If below is tested, but i1 holds a single value, so at most one
        ' assignment runs. Example: i1 = 10 gives Code "10", and i1 = 29 gives "6E".
        If Form2.CheckBox_detectall.CheckState = CheckState.Unchecked Then
            If i1 = 1 Then Code = "01" ' ABS 
            If i1 = 2 Then Code = "02" 'SUS 
            If i1 = 3 Then Code = "04" 'DAV 
            If i1 = 4 Then Code = "07" 'Lights 
            If i1 = 5 Then Code = "08" 'UCH 
            If i1 = 6 Then Code = "0B" 'ACC 
            If i1 = 7 Then Code = "0D" 'PARKING BRAKE 
            If i1 = 8 Then Code = "0E" 'sonar
            If i1 = 9 Then Code = "0F" ' HANDSFREE 
            If i1 = 10 Then Code = "10" 'engine
            If i1 = 11 Then Code = "13" ' Audio 
            If i1 = 12 Then Code = "1A" 'HEATER 
            If i1 = 13 Then Code = "1C" 'X64
            If i1 = 14 Then Code = "26"
            If i1 = 15 Then Code = "29"
            If i1 = 16 Then Code = "2A"
            If i1 = 17 Then Code = "2C"
            If i1 = 18 Then Code = "2F"
            If i1 = 19 Then Code = "31" 'IR residential
            If i1 = 20 Then Code = "32" 'IR electric
            If i1 = 21 Then Code = "33" 'Instrument panel
            If i1 = 22 Then Code = "34"
            If i1 = 23 Then Code = "37" 'ELECTRIC CAR
            If i1 = 24 Then Code = "38" 'ALARM
            If i1 = 25 Then Code = "3A" 'CAN 
            If i1 = 26 Then Code = "51" 'PANEL
            If i1 = 27 Then Code = "52" 'VOICE 
            If i1 = 28 Then Code = "58" 'NAVIGATION 
            If i1 = 29 Then Code = "6E" 'AUTOMATIC GEARBOX 
            If i1 = 30 Then Code = "73" 'Clutch 
            If i1 = 31 Then Code = "79" 'GPL 
            If i1 = 32 Then Code = "7A" 'engine
            If i1 = 33 Then Code = "AB" 'ab (SPEED REGULATOR)
            If i1 = 34 Then Code = "AE" 'BE(SAFRANE PH2)
            If i1 = 35 Then Code = "B0" 'B0 (DETECT IR)
            If i1 = 36 Then Code = "F1" 'F1 (DETECT EMBRAYAGE) 

            ' A true skip_9600 means this model and address pair gets no 9600 probe. Here it
            ' is set only for Safrane ph2, Laguna 1 and Laguna 1 ph2.
            If Code = "7A" And Form2.ComboBox_Entry.Text = "Safrane ph2" Then skip_9600 = True

            If Code = "2A" And Form2.ComboBox_Entry.Text = "Safrane ph2" Then skip_9600 = True
            If Code = "26" And Form2.ComboBox_Entry.Text = "Safrane ph2" Then skip_9600 = True
            If Code = "01" And Form2.ComboBox_Entry.Text = "Safrane ph2" Then skip_9600 = True
            If Code = "01" And Form2.ComboBox_Entry.Text = "Laguna 1" Then skip_9600 = True
            If Code = "01" And Form2.ComboBox_Entry.Text = "Laguna 1 ph2" Then skip_9600 = True
            ' This rule and the one for 52 below set skip_2400 rather than skip_9600, because 2C
            ' and 52 are the only codes that are ever probed at 2400.
            If Code = "2C" And Form2.ComboBox_Entry.Text = "Laguna 1 ph2" Then skip_2400 = True
            If Code = "7A" And Form2.ComboBox_Entry.Text = "Laguna 1 ph2" Then skip_9600 = True

            If Code = "52" And Form2.ComboBox_Entry.Text = "Safrane ph2" Then skip_2400 = True

            ' 9600 is tried only for the eight codes listed below, and only when no skip rule
            ' above has fired. Example: Code 7A with a model that neither sets skip_9600 nor
            ' starts with the tested eight-character prefix gets a 9600 probe before its 10400
            ' one.
            If Not (skip_9600) Then


                ' Left takes the first eight characters, so this one test excludes both the base
                ' model and its ph2 variant, whose names share that prefix.
                If Not (Left(Form2.ComboBox_Entry.Text, 8) = "Megane 1") Then
                    If Code = "7A" Or Code = "01" Or Code = "29" Or Code = "04" Or Code = "2A" Or Code = "2F" Or Code = "26" Or Code = "6E" Then
                        Call GET_ECU(Code, 9600)
                    End If
                End If
            End If
            ' Addresses 29, 04 and 10 skip the 10400 probe unless the model text is exactly
            ' Safrane, so Safrane ph2 still skips it. skip_10400 is a local, so it starts False on
            ' every call.
            If Code = "29" And Not (Form2.ComboBox_Entry.Text = "Safrane") Then skip_10400 = True
            If Code = "04" And Not (Form2.ComboBox_Entry.Text = "Safrane") Then skip_10400 = True
            If Code = "10" And Not (Form2.ComboBox_Entry.Text = "Safrane") Then skip_10400 = True

            ' Every code not excluded above gets the 10400 probe. Of the 36 list codes, only 29,
            ' 04 and 10 can be left out of it, so in list mode this is the rate most addresses are
            ' tried at.
            If Not (skip_10400) Then Call GET_ECU(Code, 10400)
            ' For code 52 this leaves only the first of the two model names here without
            ' skip_2400. The second name passes this test but is turned away by the check below.
            ' Example: code 52 with any other model sets skip_2400, and no 2400 probe follows.
            If Code = "52" And Not (Form2.ComboBox_Entry.Text = "Megane 1") _
                And Not (Form2.ComboBox_Entry.Text = "Megane 1 ph2") Then skip_2400 = True
            ' Only 2C and 52 are ever probed at 2400 baud, and only while skip_2400 is false and
            ' the model is not Megane 1 ph2.
            If Not (skip_2400) Then
                If Not (Form2.ComboBox_Entry.Text = "Megane 1 ph2") Then
                    If Code = "2C" Or Code = "52" Then Call GET_ECU(Code, 2400)
                End If
            End If
            ' i1 advances even when no probe was made, so an address with every rate skipped still
            ' uses up one call. When i1 reaches 37 the list is done: Timer11 is stopped and the
            ' two timers paused at the top are started again.
            i1 = i1 + 1
            If i1 > 36 Then
                Form2.Timer11.Enabled = False
                Form2.Timer1.Enabled = True
                Form2.Timer2.Enabled = True
            End If
        End If


        ' Full mode. i1 is the address itself, converted by Hex and padded to two digits. Example:
        ' i1 = 10 gives Hex "A", padded to "0A"; i1 = 70 gives "46", which is not in the list-mode
        ' table. Each address is tried at 9600 and then at 10400, with no model rules.
        If Form2.CheckBox_detectall.CheckState = CheckState.Checked Then
            Code = Hex(i1)
            If Len(Code) = 1 Then Code = "0" & Code
            Call GET_ECU(Code, 9600)
            Call GET_ECU(Code, 10400)
            i1 = i1 + 1
            ' The last address probed is i1 = 255, which becomes "FF". After that probe i1 becomes
            ' 256, and the scan stops the same way as in list mode.
            If i1 > 255 Then
                Form2.Timer11.Enabled = False
                Form2.Timer1.Enabled = True
                Form2.Timer2.Enabled = True

            End If
        End If

    End Sub
    ''' <summary>
    ''' Wakes address adr at BAUDRATE through init and decodes the reply. If anything came back it
    ''' adds a grid row. If a 55 byte was found it also adds a tree node, names the unit for the
    ''' selected model and ticks its system box. The closing frame and purge run at the end whether
    ''' a unit was found or not.
    ''' </summary>
    Sub GET_ECU(ByVal adr As String, ByVal BAUDRATE As Integer)

        ' Every text variable starts as "-", which is what the grid and tree show for any field
        ' the reply does not fill. Because reply starts with only one character, the retry loop's
        ' length test passes on its first check.
        Dim reply As String
        Dim ligne As String
        Dim attempt As Integer
        Dim keyword1 As String
        Dim keyword2 As String
        Dim function_ECU As String
        Dim ecu_id As String


        function_ECU = "-"
        reply = "-"
        ligne = "-"
        keyword1 = "-"
        keyword2 = "-"
        attempt = 1
        ecu_id = "-"
        ' Maps the two-character address to a display name. Several addresses share a name; for
        ' example, 08, 26 and AE all show as UCH. Any address not listed keeps "-", which happens
        ' often in full mode.
        If adr = "01" Then function_ECU = "ABS"
        If adr = "02" Then function_ECU = "Suspension"
        If adr = "04" Then function_ECU = "Steering"
        If adr = "07" Then function_ECU = "Lights"
        If adr = "08" Then function_ECU = "UCH"
        If adr = "0B" Then function_ECU = "ACC"
        If adr = "0D" Then function_ECU = "Parking brake"
        If adr = "0E" Then function_ECU = "Parking sonar"
        If adr = "0F" Then function_ECU = "Handsfree kit"
        If adr = "10" Then function_ECU = "Engine Mascot"
        If adr = "13" Then function_ECU = "Audio"
        If adr = "1A" Then function_ECU = "Heater"
        If adr = "1C" Then function_ECU = "X64"
        If adr = "26" Then function_ECU = "UCH"
        If adr = "29" Then function_ECU = "Aircon"
        If adr = "2A" Then function_ECU = "Seats"
        If adr = "2C" Then function_ECU = "Airbag"
        If adr = "2F" Then function_ECU = "Transponder IR"
        If adr = "31" Then function_ECU = "Key transponder"
        If adr = "32" Then function_ECU = "Electric vehicle"
        If adr = "33" Then function_ECU = "Tacho"
        If adr = "34" Then function_ECU = "Charger"
        If adr = "37" Then function_ECU = "Electric vehicle"
        If adr = "38" Then function_ECU = "Alarm"
        If adr = "3A" Then function_ECU = "CAN"
        If adr = "51" Then function_ECU = "Instrument panel"
        If adr = "52" Then function_ECU = "Voice synthesizer"
        If adr = "58" Then function_ECU = "Navigation"
        If adr = "6E" Then function_ECU = "Automatic gearbox"
        If adr = "73" Then function_ECU = "Clutch controller"
        If adr = "79" Then function_ECU = "LPG"
        If adr = "7A" Then function_ECU = "Engine ECU"
        If adr = "AB" Then function_ECU = "Speed regulator"
        If adr = "AE" Then function_ECU = "UCH"
        If adr = "B0" Then function_ECU = "Key transponder"
        If adr = "F1" Then function_ECU = "Clutch controller"
        ' At most two init attempts are made, because attempt takes only the values 1 and 2. A reply
        ' of 12 or more characters ends the loop early. The status text shows the attempt number
        ' and the previous reply, and Str puts a space before the number, so the first pass reads
        ' "INIT > attempt:  1-".
        While Len(reply) < 12 And attempt < 3
            Form2.TextBox_ECU.Text = "INIT > attempt: " & Str(attempt) & reply
            attempt = attempt + 1
            ' Each call overwrites reply, so only the reply from the last attempt is decoded.
            reply = init(adr, BAUDRATE)
        End While


        ' More than five characters counts as a unit answering and earns a grid row, even when no
        ' 55 follows. Example: a 10-character reply passes here but fails every position test
        ' below, since the first test needs more than 13 characters. Its row then shows "-" for
        ' ligne and for both keywords.
        If Len(reply) > 5 Then 'ECU FOUND

            ' Look for a 55 at positions 6, 9, 12, 15 and 18, stepping 3 characters per byte.
            ' Keyword1 is read 3 characters after the 55 and keyword2 6 after it. Each length
            ' guard keeps keyword2's two characters inside reply: a 55 at position 9 puts keyword2 at
            ' 15 and 16, so Len(reply) must be over 16. The checks do not stop at a match, so the last
            ' matching position wins.
            If Len(reply) > 13 Then
                If Mid(reply, 6, 2) = "55" Then
                    ligne = "0x55"
                    keyword1 = Mid(reply, 9, 2)
                    keyword2 = Mid(reply, 12, 2)
                End If
            End If
            If Len(reply) > 16 Then
                If Mid(reply, 9, 2) = "55" Then
                    ligne = "0x55"
                    keyword1 = Mid(reply, 12, 2)
                    keyword2 = Mid(reply, 15, 2)
                End If
            End If
            If Len(reply) > 19 Then
                If Mid(reply, 12, 2) = "55" Then
                    ligne = "0x55"
                    keyword1 = Mid(reply, 15, 2)
                    keyword2 = Mid(reply, 18, 2)
                End If
            End If
            If Len(reply) > 22 Then
                If Mid(reply, 15, 2) = "55" Then
                    ligne = "0x55"
                    keyword1 = Mid(reply, 18, 2)
                    keyword2 = Mid(reply, 21, 2)
                End If
            End If
            If Len(reply) > 25 Then
                If Mid(reply, 18, 2) = "55" Then
                    ligne = "0x55"
                    keyword1 = Mid(reply, 21, 2)
                    keyword2 = Mid(reply, 24, 2)
                End If
            End If

            ' The row columns are, in order: the running number y1, the function name, the
            ' address, the baud rate, "0x55" or "-", keyword1, keyword2 and the raw reply. y1 is
            ' shared with GET_ECU_CAN, so the numbering continues across addresses, rates and both
            ' scan modes.
            Form2.DataGridView_ECU.Rows.Add(y1, function_ECU, adr, BAUDRATE, ligne, keyword1, keyword2, reply)
            y1 = y1 + 1

            ' Each block below matches the model text exactly and sets ecu_id from the address and
            ' keyword pair. Inside a block the tests do not stop at a match, so a later test that
            ' also matches replaces the label. ecu_id is shown only in the tree node further down,
            ' which is made only when a 55 was found, so a label set from "-" keywords never
            ' appears.
            If Form2.ComboBox_Entry.Text = "R5" Then
                If adr = "01" Then '"Bendix-Fiche 5
                    ' Here any keyword pair other than FF passes, including the "-" left when no
                    ' 55 was found.
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "32" Then '"Aeg96142-Fiche 40 
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "EVE CLIO ELECTRIQUE  FICHE[40]"
                End If
                If adr = "34" Then '"Aeg96142-Fiche 41 
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "CHARGER CLIO ELECTRIQUE  FICHE[41]"
                End If
            End If

            If Form2.ComboBox_Entry.Text = "R9" Or Form2.ComboBox_Entry.Text = "R11" Then
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE R21  FICHE[7]"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO R21"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
            End If
            If Form2.ComboBox_Entry.Text = "R19" Or Form2.ComboBox_Entry.Text = "R19 ph2" Then
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                ' Two tests on address 04 sit in this block. The pairs A7 52 and AD 07 choose
                ' between the two labels, and since one pair cannot match both tests, their order
                ' does not change the result.
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE R21"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO R19"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
            End If

            If Form2.ComboBox_Entry.Text = "R21" Or Form2.ComboBox_Entry.Text = "R21 ph2" Then
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE R21  FICHE[7]"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP R21"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO R21  FICHE[6]"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
            End If

            If Form2.ComboBox_Entry.Text = "R25" Or Form2.ComboBox_Entry.Text = "R25 ph2" Then
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE R25  FICHE[7]"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP R25"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO R25  FICHE[6]"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
            End If
            If Form2.ComboBox_Entry.Text = "Alpine" Then 'Alpine_
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE Alpine"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO Alpine"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
            End If

            ' Unlike most blocks, this one expects F7 04 from address 01, and it tests address 51
            ' rather than 52 for the pair 8A 85.
            If Form2.ComboBox_Entry.Text = "Laguna 1" Or Form2.ComboBox_Entry.Text = "Laguna 1 ph2" Then 'Laguna_
                If adr = "01" Then
                    If keyword1 = "F7" And keyword2 = "04" Then ecu_id = "TEVES  FICHE[31]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56  FICHE[19]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2  FICHE[19]"
                End If
                If adr = "29" Then
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE X56  FICHE[17]"
                End If
                If adr = "51" Then
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "TDB E3 X56  FICHE[32]"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56  FICHE[16]"
                End If
                ' Address 2C is labelled here without any keyword test, so any reply from it under
                ' these two models gets this label once a 55 was found.
                If adr = "2C" Then
                    ecu_id = "AUTOLIV AC6 PH1  FICHE[49]"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8  FICHE[39]"
                End If
                If adr = "6E" Then
                    If keyword1 = "7A" And keyword2 = "85" Then ecu_id = "BVA A4.2  FICHE[35]"
                End If
                If adr = "7A" Then '"BOSCH MP7.0 -Fiche 47 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "BOSCH MP7.0  FICHE[47]"
                End If
            End If
            ' This block holds two labels each for addresses 01, 04, 29, 52, 2A and 7A. Within
            ' each address, the two labels are chosen by different keyword pairs.
            If Form2.ComboBox_Entry.Text = "Safrane" Or Form2.ComboBox_Entry.Text = "Safrane ph2" Then 'Safrane
                If adr = "01" Then '"Bosch 4-2 -Fiche 11
                    If keyword1 = "51" And keyword2 = "80" Then ecu_id = "BOSCH 4-2  FICHE[11]"
                End If

                If adr = "01" Then '"BOSCH 5.3 -Fiche 53
                    If keyword1 = "DC" And keyword2 = "83" Then ecu_id = "ABS Bosch 5.3  FICHE[53]"
                End If
                If adr = "04" Then
                    If keyword1 = "DA" And keyword2 = "83" Then ecu_id = "DAV X54  FICHE[19]"
                End If
                If adr = "04" Then
                    If keyword1 = "5B" And keyword2 = "83" Then ecu_id = "DAV X54 PH2  FICHE[19]"
                End If
                If adr = "07" Then '"HEAD LIGHT -Fiche '54
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "HEAD LIGHT  FICHE[54]"
                End If
                If adr = "29" Then '"AEG- FICHE 17 '17
                    If keyword1 = "43" And keyword2 = "31" Then ecu_id = "CLIM REGULEE X56  FICHE[17]"
                End If
                If adr = "29" Then '"AEG- FICHE 17 '17
                    If keyword1 = "23" And keyword2 = "07" Then ecu_id = "CLIM REGULEE X56 PH2  FICHE[17]"
                End If

                If adr = "38" Then '"alarm
                    If keyword1 = "2A" And keyword2 = "07" Then ecu_id = "ALARM  FICHE[52]"
                End If
                If adr = "52" Then '"PSA SYP X56 FICHE 20 
                    If keyword1 = "7F" And keyword2 = "00" Then ecu_id = "SYP X56  FICHE[20]"
                End If
                If adr = "52" Then '"PSA SYP X56 FICHE 20 
                    If keyword1 = "70" And keyword2 = "86" Then ecu_id = "SYP X56 PH2  FICHE[20]"
                End If
                If adr = "2A" Then '"AEG-siege meMO FICHE 16 
                    If keyword1 = "D3" And keyword2 = "31" Then ecu_id = "SIEGE MEMO X54  FICHE[16]"
                End If
                If adr = "2A" Then '"AEG-siege meMO FICHE 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X54 PH2  FICHE[16]"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
                If adr = "6E" Then
                    If keyword1 = "5D" And keyword2 = "86" Then ecu_id = "BVA AISIN WARNER SUO  FICHE[44]"
                End If
                If adr = "7A" Then '"BOSCH MP7.0 -Fiche 47 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "BOSCH MP7.0  FICHE[47]"
                End If
                If adr = "7A" Then
                    If keyword1 = "B6" And keyword2 = "02" Then ecu_id = "BOSCH MOTRONIC 4.4.2 FICHE[47]"
                End If


            End If


            If Form2.ComboBox_Entry.Text = "Espace 1" Or Form2.ComboBox_Entry.Text = "Espace 1 ph2" Then 'Espace_1
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE X56"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
                If adr = "7A" Then '"BOSCH MP7.0 -Fiche 47 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "BOSCH MP7.0"
                End If
            End If


            ' Address F1 is tested only in this block; in list mode it is the last entry, i1 = 36.
            If Form2.ComboBox_Entry.Text = "Twingo 1" Or Form2.ComboBox_Entry.Text = "Twingo 1 ph2" Then 'TWINGO 1
                If adr = "01" Then '"TEVES X06 -Fiche 33
                    If keyword1 = "F7" And keyword2 = "04" Then ecu_id = "ABS TEVES X06  FICHE[33]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE X56"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
                If adr = "7A" Then
                    If keyword1 = "C1" And keyword2 = "85" Then ecu_id = "MM 06R  FICHE[23]"
                End If
                If adr = "7A" Then
                    If keyword1 = "C2" And keyword2 = "85" Then ecu_id = "MM 08R  FICHE[23]"
                End If
                ' The three 7A tests here each need a different keyword1, so at most one of them
                ' sets the label.
                If adr = "7A" Then
                    If keyword1 = "1C" And keyword2 = "86" Then ecu_id = "Safir 2 AE"
                End If
                If adr = "F1" Then
                    If keyword1 = "C2" And keyword2 = "C2" Then ecu_id = "Embr Pilote X06  FICHE[29]"
                End If


            End If

            ' Unlike the first block, which accepts any non-FF pair from addresses 32 and 34, this
            ' one needs an exact keyword pair from each.
            If Form2.ComboBox_Entry.Text = "Clio 1" Or Form2.ComboBox_Entry.Text = "Clio 1 ph2" Then 'clio 1
                If adr = "01" Then '"Bendix-Fiche 5
                    If Not (keyword1 = "FF") And Not (keyword2 = "FF") Then ecu_id = "ABS BENDIX  FICHE[5]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE X56"
                End If
                If adr = "32" Then '"Aeg96142-Fiche 40 
                    If keyword1 = "73" And keyword2 = "86" Then ecu_id = "EVE CLIO ELECTRIQUE  FICHE[40]"
                End If
                If adr = "34" Then '"Aeg96142-Fiche 41 
                    If keyword1 = "F2" And keyword2 = "86" Then ecu_id = "CHARGER CLIO ELECTRIQUE  FICHE[41]"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If


            End If


            ' Four of this block's tests, for addresses 04, 07, 29 and 6E, use the same pair D0 8F
            ' and differ only by address.
            If Form2.ComboBox_Entry.Text = "Clio 2" Or Form2.ComboBox_Entry.Text = "Clio 2 ph2" Then 'clio 2
                If adr = "04" Then '"DAE X65 -Fiche 55 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "DAE X65"
                End If
                If adr = "07" Then '"DIR ASSISTEUR -Fiche 56 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "COSLAD X65"
                End If
                If adr = "29" Then '"AEG- FICHE 7 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "CLIM BAC"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
                If adr = "6E" Then '"BVR X65 - Fiche 48 
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "BVR X65"
                End If

            End If
            If Form2.ComboBox_Entry.Text = "Megane 1" Or Form2.ComboBox_Entry.Text = "Megane 1 ph2" Then 'Megane_
                If adr = "01" Then '"BOSCH 5.3 -Fiche 53
                    If keyword1 = "DC" And keyword2 = "83" Then ecu_id = "ABS Bosch 5.3  FICHE[53]"
                End If
                If adr = "01" Then '"TEVES -Fiche 31
                    If keyword1 = "F7" And keyword2 = "04" Then ecu_id = "TEVES MK  FICHE[31]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "29" Then '"AEG- FICHE 17 '17
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE X56"
                End If
                ' Here 2C needs the pair 43 07, while an earlier block labels 2C with no keyword
                ' test.
                If adr = "2C" Then
                    If keyword1 = "43" And keyword2 = "07" Then ecu_id = "AUTOLIV AC6 PH1  FICHE[49]"
                End If
                If adr = "33" Then '"Sagem
                    If keyword1 = "E9" And keyword2 = "8F" Then ecu_id = "SAGEM"
                End If
                ' Address 46 is not in the list-mode table, so this test can be reached only in
                ' full mode, where i1 = 70 becomes Hex "46". Its function name stays "-", because
                ' GET_ECU's name table does not include it.
                If adr = "46" Then
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "AUTOMATED CLUTCH X64 FICHE[46]"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20 
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
                If adr = "73" Then
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "Embr Pilote X64"
                End If

                If adr = "7A" Then
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "SIRIUS 32  FICHE[27]"
                End If
                ' This test uses the same address and keyword pair as the one above, so when both
                ' match, this label replaces the one just set. The 0B 85 test after it needs a
                ' different keyword1.
                If adr = "7A" Then
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "BOSCH MSA  FICHE[51]"
                End If
                If adr = "7A" Then
                    If keyword1 = "0B" And keyword2 = "85" Then ecu_id = "FENIX 5 FICHE[27]"
                End If

                If adr = "AB" Then '"speed regulator
                    If keyword1 = "80" And keyword2 = "83" Then ecu_id = "SPEED REGULATOR  FICHE[58]"
                End If
                ' Keyword1 49 here and 46 in the next test both give the same label for AE.
                If adr = "AE" Then
                    If keyword1 = "49" And keyword2 = "86" Then ecu_id = "UCH X64  FICHE[45]"
                End If

                If adr = "AE" Then
                    If keyword1 = "46" And keyword2 = "86" Then ecu_id = "UCH X64  FICHE[45]"
                End If


            End If


            ' Address 26 is labelled only in this block.
            If Form2.ComboBox_Entry.Text = "Espace 2" Or Form2.ComboBox_Entry.Text = "Espace 2 ph2" Then 'Espace_2
                If adr = "01" Then '"BOSCH 5.3 -Fiche 53
                    If keyword1 = "DC" And keyword2 = "83" Then ecu_id = "ABS Bosch 5.3  FICHE[53]"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "A7" And keyword2 = "52" Then ecu_id = "DAV X56"
                End If
                If adr = "04" Then '"PSA DIR+ DAV X56-Fiche 19
                    If keyword1 = "AD" And keyword2 = "07" Then ecu_id = "DAV X56 PH2"
                End If
                If adr = "26" Then '"AEG- FICHE '55
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "INSTRUMENT PANEL J66  FICHE[55]"
                End If
                If adr = "29" Then '"AEG- FICHE 17 '17
                    If keyword1 = "DF" And keyword2 = "83" Then ecu_id = "CLIM REGULEE X56"
                End If
                If adr = "52" Then '"aeg tdb montre5  fiche 20
                    If keyword1 = "8A" And keyword2 = "85" Then ecu_id = "SYP X56"
                End If
                If adr = "2A" Then '"aeg SIEGE MONTRE fiche 16 
                    If keyword1 = "C8" And keyword2 = "86" Then ecu_id = "SIEGE MEMO X56"
                End If
                If adr = "2F" Then
                    If keyword1 = "94" And keyword2 = "94" Then ecu_id = "TIR ISO 8" 'no fiche
                End If
                If adr = "7A" Then
                    If keyword1 = "D0" And keyword2 = "8F" Then ecu_id = "BOSCH MP7.0"
                End If


            End If

            ' Only a reply with a 55 gets a tree entry and a ticked box, and a model text that no
            ' block matches leaves the tree showing "-" as the id. Nodes.Add appends the new node
            ' at the end, and the children are added through Item(k). So k must equal the number
            ' of top-level nodes before this Add, otherwise the children go to the wrong node or
            ' the index falls out of range.
            If ligne = "0x55" Then

                Form2.TreeView_ECU_List.Nodes.Add("Address: " & adr)
                Form2.TreeView_ECU_List.Nodes.Item(k).Nodes.Add("Function: " & function_ECU)
                ' Str puts a space before the number, so this reads "Baudrate:  9600".
                Form2.TreeView_ECU_List.Nodes.Item(k).Nodes.Add("Baudrate: " & Str(BAUDRATE))
                Form2.TreeView_ECU_List.Nodes.Item(k).Nodes.Add("Keyword1: " & keyword1)
                Form2.TreeView_ECU_List.Nodes.Item(k).Nodes.Add("Keyword2: " & keyword2)
                Form2.TreeView_ECU_List.Nodes.Item(k).Nodes.Add("ECU id: " & ecu_id)
                ' k advances only when a tree node is added, while y1 advances with every grid
                ' row, so the two counts differ once a reply lacks a 55.
                k = k + 1


                ' This code only sets boxes and never clears them, so a box ticked by an earlier
                ' probe stays ticked. Some addresses share a box: 08, 26 and AE tick UCH; 2F, 31
                ' and B0 tick IR; 73 and F1 tick Clutch. Of the list-mode addresses, 0B, 0F, 10,
                ' 1C, 32, 3A and 58 tick no box.
                If adr = "01" Then Form2.CheckBox_ABS.CheckState = CheckState.Checked
                If adr = "02" Then Form2.CheckBox_SUS.CheckState = CheckState.Checked
                If adr = "04" Then Form2.CheckBox_DAV.CheckState = CheckState.Checked
                If adr = "07" Then Form2.CheckBox_Light.CheckState = CheckState.Checked
                If adr = "08" Then Form2.CheckBox_UCH.CheckState = CheckState.Checked
                If adr = "0D" Then Form2.CheckBox_PARK.CheckState = CheckState.Checked
                If adr = "0E" Then Form2.CheckBox_Sonar.CheckState = CheckState.Checked
                If adr = "13" Then Form2.CheckBox_Audio.CheckState = CheckState.Checked
                If adr = "1A" Then Form2.CheckBox_Heater.CheckState = CheckState.Checked
                If adr = "26" Then Form2.CheckBox_UCH.CheckState = CheckState.Checked
                If adr = "29" Then Form2.CheckBox_Aircon.CheckState = CheckState.Checked
                If adr = "2A" Then Form2.CheckBox_Seats.CheckState = CheckState.Checked
                If adr = "2C" Then Form2.CheckBox_Airbag.CheckState = CheckState.Checked
                If adr = "2F" Then Form2.CheckBox_IR.CheckState = CheckState.Checked
                If adr = "31" Then Form2.CheckBox_IR.CheckState = CheckState.Checked
                If adr = "34" Then Form2.CheckBox_Charger.CheckState = CheckState.Checked
                If adr = "33" Then Form2.CheckBox_Tacho.CheckState = CheckState.Checked
                If adr = "37" Then Form2.CheckBox_EVE.CheckState = CheckState.Checked
                If adr = "38" Then Form2.CheckBox_Alarm.CheckState = CheckState.Checked
                If adr = "51" Then Form2.CheckBox_Panel.CheckState = CheckState.Checked
                If adr = "52" Then Form2.CheckBox_Voice.CheckState = CheckState.Checked
                If adr = "6E" Then Form2.CheckBox_BVA.CheckState = CheckState.Checked
                If adr = "73" Then Form2.CheckBox_Clutch.CheckState = CheckState.Checked
                If adr = "79" Then Form2.CheckBox_GPL.CheckState = CheckState.Checked
                If adr = "7A" Then Form2.CheckBox_Engine.CheckState = CheckState.Checked
                If adr = "AB" Then Form2.CheckBox_VIT.CheckState = CheckState.Checked
                If adr = "AE" Then Form2.CheckBox_UCH.CheckState = CheckState.Checked
                If adr = "B0" Then Form2.CheckBox_IR.CheckState = CheckState.Checked
                If adr = "F1" Then Form2.CheckBox_Clutch.CheckState = CheckState.Checked
            End If
        End If
        ' This frame is sent after every probe, found or not. The purge then empties both the
        ' receive and transmit buffers of the D2XX device, so leftover bytes are not read as the
        ' next address's reply.
        Call write_trame("023F41")
        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)

    End Sub

    ''' <summary>
    ''' Uses the same one-address-per-call stepping as Detect_ECU, over a fixed list of 18
    ''' three-character ids with a single probe each. i1 from 1 to 18 picks the id; for example, i1
    ''' = 16 gives 7E0. When i1 passes 18, Timer11 is stopped and Timer1 and Timer2 are started
    ''' again.
    ''' </summary>
    Public Sub Detect_ECU_CAN()
        Dim Code As String
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False
        Code = ""

        If i1 = 1 Then Code = "712"

        If i1 = 2 Then Code = "718"

        If i1 = 3 Then Code = "740"
        If i1 = 4 Then Code = "742"
        If i1 = 5 Then Code = "743"
        If i1 = 6 Then Code = "744"
        If i1 = 7 Then Code = "745"
        If i1 = 8 Then Code = "747"
        If i1 = 9 Then Code = "74B"
        If i1 = 10 Then Code = "74E"
        If i1 = 11 Then Code = "750"
        If i1 = 12 Then Code = "751"
        If i1 = 13 Then Code = "752"
        If i1 = 14 Then Code = "755"
        If i1 = 15 Then Code = "758"

        If i1 = 16 Then Code = "7E0"
        If i1 = 17 Then Code = "7E1"
        If i1 = 18 Then Code = "7E2"
        ' Every id gets exactly one probe, at 9600, with no model or skip rules.
        Call GET_ECU_CAN(Code, 9600)
        i1 = i1 + 1
        If i1 > 18 Then
            Form2.Timer11.Enabled = False
            Form2.Timer1.Enabled = True
            Form2.Timer2.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Maps the id to a name, retries init_CAN at most twice while the reply is shorter than 12
    ''' characters, and always adds one grid row. No 55 search or keyword decoding happens here, so
    ''' ligne and both keywords stay "-" and only the raw reply column carries data.
    ''' </summary>
    Sub GET_ECU_CAN(ByVal id As String, ByVal BAUDRATE As Integer)

        Dim reply As String
        Dim ligne As String
        Dim attempt As Integer
        Dim keyword1 As String
        Dim keyword2 As String
        Dim function_ECU As String
        Dim ecu_id As String


        function_ECU = "-"
        reply = "-"
        ligne = "-"
        keyword1 = "-"
        keyword2 = "-"
        attempt = 1
        ecu_id = "-"
        ' All 18 ids used by Detect_ECU_CAN have a name here; 745 and 758 both show as UCH.
        If id = "740" Then function_ECU = "ABS"
        If id = "742" Then function_ECU = "Steering"
        If id = "751" Then function_ECU = "Lights"
        If id = "758" Then function_ECU = "UCH"
        If id = "755" Then function_ECU = "Parking brake"
        If id = "74E" Then function_ECU = "Parking sonar"
        If id = "750" Then function_ECU = "Handsfree kit"
        If id = "712" Then function_ECU = "Audio"
        If id = "74B" Then function_ECU = "X64"
        If id = "745" Then function_ECU = "UCH"
        If id = "744" Then function_ECU = "Aircon"
        If id = "752" Then function_ECU = "Airbag"
        If id = "718" Then function_ECU = "CAN"
        If id = "743" Then function_ECU = "Instrument panel"
        If id = "747" Then function_ECU = "Navigation"
        If id = "7E1" Then function_ECU = "Automatic gearbox"
        If id = "7E2" Then function_ECU = "LPG"
        If id = "7E0" Then function_ECU = "Engine ECU"

        ' This follows the same retry rule as GET_ECU. reply starts as "-", so the first init_CAN
        ' call always happens, and a second follows only when the first reply has fewer than 12
        ' characters.
        While Len(reply) < 12 And attempt < 3
            Form2.TextBox_ECU.Text = "INIT > attempt: " & Str(attempt) & reply
            attempt = attempt + 1
            reply = init_CAN(id, BAUDRATE)
        End While
        ' The row is added even for a short or one-character reply, unlike GET_ECU, which needs
        ' more than five characters. The y1 numbering continues from the rows added before.
        Form2.DataGridView_ECU.Rows.Add(y1, function_ECU, id, BAUDRATE, ligne, keyword1, keyword2, reply)
        y1 = y1 + 1

    End Sub
End Module
