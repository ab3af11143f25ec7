''' <summary>
''' Drives an OBD-II session over CAN at address 7E0. One routine opens the adapter link and shows
''' its replies, one builds the diagnostic tree, and two poll mode 01 PIDs and write the decoded
''' values into that tree. Init_Fiche_CAN runs the handshake, and Tree_Fiche_CAN must build the tree
''' before either fill routine runs, because both reach mode 01 rows by fixed child index under root
''' node 3. Each poll is a strict pair: write_string sends a PID, then read_line_obd2 reads up to
''' the "&gt; " prompt before the next request goes out. Results land in Form2's tree, its txt_key
''' fields and, for the first fill routine, its paired L fields.
''' </summary>
Module Fiche_CAN
    ''' <summary>
    ''' Opens the link to 7E0 at 9600 baud and fills the address, keyword and dialog boxes. The
    ''' sleeps between steps give the adapter time before the next exchange. The two read_line_obd2
    ''' calls at the end take successive replies in order, so the first goes to the keyword box and
    ''' the second is appended to the dialog log. All four timers end up enabled whatever the
    ''' replies were, since nothing here checks them.
    ''' </summary>
    Public Sub Init_Fiche_CAN()

        ' The intervals are set before the timers are switched back on at the end, so from then on
        ' Timer4A fires every 2 s and Timer5A every 4 s.
        Form2.Timer4A.Interval = 2000
        Form2.Timer5A.Interval = 4000
        ' Timer1 and Timer2 stay off for the whole handshake below and come back on only after the
        ' keyword reply has been read.
        Form2.Timer1.Enabled = False ' lock reconnexion
        Form2.Timer2.Enabled = False 'update screen
        ' The value init_CAN returns is kept in word1 and handed unchanged to dialog_CAN, and both
        ' calls are given the same address and baud rate.
        word1 = init_CAN("7E0", 9600)

        Threading.Thread.Sleep(100)
        dialog_CAN(9600, "7E0", word1)

        Threading.Thread.Sleep(300)
        ' wait_00 sits between two fixed pauses, so the keyword read starts at least 500 ms after
        ' dialog_CAN returns, plus however long wait_00 takes.
        wait_00()
        Threading.Thread.Sleep(200)
        ' The text read up to the "> " prompt is kept in keywords and shown later in TextBox_Kw.
        keywords = read_line_obd2("> ")

        ' The timers are re-enabled only once the adapter exchange is done, so their ticks cannot
        ' fall between the handshake reads.
        Form2.Timer4A.Enabled = True
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True

        Form2.TextBox_Ad.Text = "7E0"
        Form2.TextBox_Kw.Text = keywords
        ' This is a second read up to the prompt, and its text is appended, so any earlier dialog
        ' text in the box is kept.
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & read_line_obd2("> ")
        ' datagrid runs last, after every box already holds the handshake results.
        datagrid()
    End Sub

    ''' <summary>
    ''' Builds the tree that the fill routines write into. Root nodes get indices 0 to 3 in the
    ''' order added, so "Mode 01:" is Nodes(3). Under it, the child index equals the PID minus 4
    ''' from PID 04 (index 0) through PID 5F (index 91). PIDs 60 and 80 have no row, so after 5F the
    ''' index drifts from that rule. Calling this twice adds a second set of roots, while Nodes(3)
    ''' still names the first Mode 01 node.
    ''' </summary>
    Public Sub Tree_Fiche_CAN()
        ' The keyword rows stay "-" here; the keyword text from Init_Fiche_CAN goes only to
        ' TextBox_Kw.
        Form2.TREE_OBD.Nodes.Add("Addres: " & "7E0")
        Form2.TREE_OBD.Nodes.Add("Keyword1: -")
        Form2.TREE_OBD.Nodes.Add("Keyword2: -")
        ' Every Nodes(3) reference below and in the fill routines depends on this being the fourth
        ' root added.
        Form2.TREE_OBD.Nodes.Add("Mode 01:")

        Form2.TREE_OBD.Nodes(3).Nodes.Add("04 Calculated engine load:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("05 Engine coolant temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("06 Short term fuel trim:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("07 Long term fuel trim:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("08 Short term fuel trim:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("09 Long term fuel trim:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("0A Fuel pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("0B Intake manifold pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("0C Engine RPM:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("0D Vehicle speed:")

        Form2.TREE_OBD.Nodes(3).Nodes.Add("0E Timing advance:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("0F Intake air temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("10 Mass airflow rate:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("11 Throttle position:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("12 Commanded secondary air status:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("13 Oxygen sensors present:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("14 Bank 1, Sensor 1:Oxygen sensor voltage,Short term fuel trim:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("15 Bank 1, Sensor 2:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("16 Bank 1, Sensor 3:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("17 Bank 1, Sensor 4:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("18 Bank 2, Sensor 1:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("19 Bank 2, Sensor 2:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("1A Bank 2, Sensor 3:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("1B Bank 2, Sensor 4:Oxygen sensor voltage,Short term fuel trim::")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("1C OBD standards this vehicle conforms to:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("1D Oxygen sensors present:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("1E Auxiliary input status:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("1F Run time since engine start:")

        Form2.TREE_OBD.Nodes(3).Nodes.Add("20 PIDs supported 21-40:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("21 Distance traveled with malfunction indicator lamp (MIL) on:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("22 Fuel Rail Pressure (relative to manifold vacuum):")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("23 Fuel Rail Pressure (diesel, or gasoline direct inject):")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("24 O2S1_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("25 O2S2_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("26 O2S3_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("27 O2S4_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("28 O2S5_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("29 O2S6_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("2A O2S7_WR_lambda(1): Equivalence(Ratio) Voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("2B O2S8_WR_lambda(1): Equivalence(Ratio) Voltage:")

        Form2.TREE_OBD.Nodes(3).Nodes.Add("2C Commanded EGR:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("2D EGR Error:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("2E Commanded evaporative purge:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("2F Fuel Level Input:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("30 # of warm-ups since codes cleared:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("31 Distance traveled since codes cleared:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("32 Evap. System Vapor Pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("33 Barometric pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("34 O2S1_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("35 O2S2_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("36 O2S3_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("37 O2S4_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("38 O2S5_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("39 O2S6_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("3A O2S7_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("3B O2S8_WR_lambda(1):Equivalence(Ratio) Current:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("3C Catalyst Temperature Bank 1, Sensor 1:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("3D Catalyst Temperature Bank 2, Sensor 1:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("3E Catalyst Temperature Bank 1, Sensor 2:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("3F Catalyst Temperature Bank 2, Sensor 2:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("40 PIDs supported 41-60:")

        Form2.TREE_OBD.Nodes(3).Nodes.Add("41 Monitor status this drive cycle:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("42 Control module voltage:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("43 Absolute load value:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("44 Command equivalence ratio:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("45 Relative throttle position:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("46 Ambient air temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("47 Absolute throttle position B:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("48 Absolute throttle position C:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("49 Accelerator pedal position D:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("4A Accelerator pedal position E:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("4B Accelerator pedal position F:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("4C Commanded throttle actuator:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("4D Time run with MIL on:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("4E Time since trouble codes cleared:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("4F Maximum value for equivalence ratio:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("50 Maximum value for air flow rate from mass air flow sensor:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("51 Fuel Type:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("52 Ethanol fuel %:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("53 Absoulute Evap system Vapour Pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("54 Evap system vapor pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("55 Short term secondary oxygen sensor trim bank 1 and bank 3:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("56 Long term secondary oxygen sensor trim bank 1 and bank 3:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("57 Short term secondary oxygen sensor trim bank 2 and bank 4:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("58 Long term secondary oxygen sensor trim bank 2 and bank 4:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("59 Fuel rail pressure (absolute):")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("5A Relative accelerator pedal position:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("5B Hybrid battery pack remaining life:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("5C Engine oil temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("5D Fuel injection timing:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("5E Engine fuel rate:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("5F Emission requirements to which vehicle is designed:")

        ' No row is added for 60, so from here on a row's index is the PID minus 5; 61 is index
        ' 92.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("61 Driver's demand engine - percent torque:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("62 Actual engine - percent torque:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("63 Engine reference torque:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("64 Engine percent torque data:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("65 Auxiliary input / output supported:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("66 Mass air flow sensor:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("67 Engine coolant temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("68 Intake air temperature sensor:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("69 Commanded EGR and EGR Error:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("6A Commanded Diesel intake air flow control and relative intake air flow position:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("6B Exhaust gas recirculation temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("6C Commanded throttle actuator control and relative throttle position:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("6D Fuel pressure control system:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("6E Injection pressure control system:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("6F Turbocharger compressor inlet pressure:")

        Form2.TREE_OBD.Nodes(3).Nodes.Add("70 Boost pressure control:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("71 Variable Geometry turbo (VGT) control:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("72 Wastegate control:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("73 Exhaust pressure:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("74 Turbocharger RPM:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("75 Turbocharger temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("76 Turbocharger temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("77 Charge air cooler temperature (CACT):")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("78 Exhaust Gas temperature (EGT) Bank 1:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("79 Exhaust Gas temperature (EGT) Bank 2:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("7A Diesel particulate filter (DPF):")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("7B Diesel particulate filter (DPF):")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("7C Diesel Particulate filter (DPF) temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("7D NOx NTE control area status:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("7E PM NTE control area status:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("7F Engine run time:")

        ' No row is added for 80 either, so from 81 on the index is the PID minus 6; the last row,
        ' 87, is index 129.
        Form2.TREE_OBD.Nodes(3).Nodes.Add("81 Engine run time for AECD:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("82 Engine run time for AECD:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("83 NOx sensor:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("84 Manifold surface temperature:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("85 NOx reagent system:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("86 Particulate matter (PM) sensor:")
        Form2.TREE_OBD.Nodes(3).Nodes.Add("87 Intake manifold absolute pressure:")
    End Sub
    ''' <summary>
    ''' Polls PIDs 04 through 11 in turn and writes them to rows 0 to 13. A reply counts only when
    ''' characters 3–4 read "03", or "04" for the two-byte PIDs 0C and 10. The first data byte is at
    ''' characters 9–10 and the second at 11–12, and any other reply shows 0. Text there that is not
    ''' hex makes CDec throw out of this routine. Format "#000" rounds and pads to at least three
    ''' digits.
    ''' </summary>
    Public Sub Fill_Fiche_CAN_F()
        ' Each R value holds the formatted text for one PID and lives only for this call; what
        ' persists is the tree text and the txt_key fields.
        Dim R0104, R0105, R0106, R0107, R0108, R0109, R010A, R010B, R010C, R010D, R010E, R010F, R0110, R0111 As String 'Function 01

        write_string("0104")
        Dim comdata As String = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' A times 100 over 255 gives a percent: byte 80 hex = 128 gives 50.196, shown as
            ' "050", and FF gives "100".
            R0104 = Format((CDec("&h" & Mid(comdata, 9, 2)) * 100) / 255, "#000")  'Calculated Engine Load
        Else : R0104 = 0
        End If

        ' Row 0 is PID 04 because the tree starts mode 01 at PID 04.
        Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "04 Calculated engine load: " & R0104

        write_string("0105")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' A minus 40 gives degrees Celsius: 5A hex = 90 gives "050", and 00 gives "-040",
            ' since the format pads after the sign.
            R0105 = Format(CDec("&h" & Mid(comdata, 9, 2)) - 40, "#000")  'Engine coolant temperature
        Else : R0105 = 0
        End If
        ' Only the coolant value goes to txt_key_02; every PID after it writes txt_key_01 instead.
        Form2.txt_key_02 = R0105 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "05 Engine coolant temperature: " & R0105

        write_string("0106")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' (A-128)*100/128, in percent: 80 hex = 128 gives "000", and C0 hex = 192 gives "050".
            ' PIDs 07, 08 and 09 use the same formula.
            R0106 = Format((CDec("&h" & Mid(comdata, 9, 2)) - 128) * 100 / 128, "#000")  'Short term fuel trim
        Else : R0106 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "06 Short term fuel trim: " & R0106

        write_string("0107")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0107 = Format((CDec("&h" & Mid(comdata, 9, 2)) - 128) * 100 / 128, "#000")  'Long term fuel trim
        Else : R0107 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "07 Long term fuel trim: " & R0107

        write_string("0108")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0108 = Format((CDec("&h" & Mid(comdata, 9, 2)) - 128) * 100 / 128, "#000")  'Short term fuel trim
        Else : R0108 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "08 Short term fuel trim: " & R0108

        write_string("0109")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0109 = Format((CDec("&h" & Mid(comdata, 9, 2)) - 128) * 100 / 128, "#000")  'Long term fuel trim
        Else : R0109 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "09 Long term fuel trim: " & R0109

        write_string("010A")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' A times 3 gives kPa: 64 hex = 100 gives "300".
            R010A = Format((CDec("&h" & Mid(comdata, 9, 2)) * 3), "#000")  'Fuel pressure
        Else : R010A = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "0A Fuel pressure: " & R010A

        write_string("010B")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' Raw byte A in kPa with no scaling: 65 hex = 101 gives "101".
            R010B = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Intake manifold pressure
        Else : R010B = 0
        End If
        ' Each later PID writes txt_key_01 again, so when the routine ends it holds the throttle
        ' value from PID 11.
        Form2.txt_key_01 = R010B
        Form2.TREE_OBD.Nodes(3).Nodes(7).Text = "0B Intake manifold pressure: " & R010B

        write_string("010C")
        comdata = read_line_obd2("> ")
        ' PID 0C replies with two data bytes, so the length check is "04" and bytes A and B are
        ' joined into one hex number.
        If Mid(comdata, 3, 2) = "04" Then
            ' (256A+B)/4 gives rpm: 1A F8 hex = 6904 gives "1726", and "#0000" pads to four
            ' digits, so 00 00 gives "0000".
            R010C = Format(CDec("&h" & Mid(comdata, 9, 2) & Mid(comdata, 11, 2)) / 4, "#0000")  'Engine RPM
        Else : R010C = 0
        End If
        Form2.txt_key_01 = R010C 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(8).Text = "0C Engine RPM: " & R010C

        write_string("010D")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' Raw byte in km/h: 3C hex = 60 gives "060".
            R010D = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000") 'Vehicle speed
        Else : R010D = 0
        End If
        Form2.txt_key_01 = R010D 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(9).Text = "0D Vehicle speed: " & R010D

        write_string("010E")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' A/2 minus 64 gives degrees of advance: 90 hex = 144 gives 72 - 64 = "008", and 00
            ' gives "-064".
            R010E = Format(((CDec("&h" & Mid(comdata, 9, 2)) / 2) - 64), "#000")  'Timing advance
        Else : R010E = 0
        End If
        Form2.txt_key_01 = R010E 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(10).Text = "0E Timing advance: " & R010E

        write_string("010F")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' Same A minus 40 as coolant: 41 hex = 65 gives "025".
            R010F = Format(CDec("&h" & Mid(comdata, 9, 2)) - 40, "#000")  'Air temp
        Else : R010F = 0
        End If
        Form2.txt_key_01 = R010F 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(11).Text = "0F Intake air temperature: " & R010F

        write_string("0110")
        comdata = read_line_obd2("> ")
        ' Two data bytes again, so the length check is "04".
        If Mid(comdata, 3, 2) = "04" Then
            ' (256A+B)/100 gives grams per second, rounded by the format: 02 71 hex = 625 gives
            ' 6.25, shown as "006".
            R0110 = Format(CDec("&h" & Mid(comdata, 9, 2) & Mid(comdata, 11, 2)) / 100, "#000")  'MAF lit airdebit
        Else : R0110 = 0
        End If
        Form2.txt_key_01 = R0110 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(12).Text = "10 Mass airflow rate: " & R0110

        write_string("0111")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            ' Same percent scale as PID 04: 33 hex = 51 gives "020".
            R0111 = Format((CDec("&h" & Mid(comdata, 9, 2)) * 100) / 255, "#000")  'Throttle position
        Else : R0111 = 0
        End If
        Form2.txt_key_01 = R0111 'fixe couleur background sertie ds thread
        Form2.TREE_OBD.Nodes(3).Nodes(13).Text = "11 Throttle position: " & R0111

        ' From here each pair of L fields on Form2 gets a fixed "0" or "1" or one character of
        ' flgp2, taken from positions 1, 2, 3, 4, 5, 7 or 8. None of it depends on the replies
        ' read above. If flgp2 is shorter than a requested position, Mid returns an empty string
        ' for that field.
        Form2.L1G = "0"
        Form2.L1D = "1"
        Form2.L2G = "0"
        Form2.L2D = "0"
        Form2.L3G = "0"
        Form2.L3D = "0"
        Form2.L4G = "0"
        Form2.L4D = "0"
        ' Positions 1 and 3 feed the fifth pair, and position 1 is used again by L6G.
        Form2.L5G = Mid(flgp2, 1, 1)
        Form2.L5D = Mid(flgp2, 3, 1)
        Form2.L6G = Mid(flgp2, 1, 1)
        Form2.L6D = "0"
        ' Positions 8 and 5 feed this pair, 8 and 2 feed L8, and position 5 is used again for L9D.
        Form2.L7G = Mid(flgp2, 8, 1)
        Form2.L7D = Mid(flgp2, 5, 1)
        Form2.L8G = Mid(flgp2, 8, 1)
        Form2.L8D = Mid(flgp2, 2, 1)
        Form2.L9G = "1"
        Form2.L9D = Mid(flgp2, 5, 1)
        ' Positions 7 and 8 are copied the same way into L10, L11 and L12.
        Form2.L10G = Mid(flgp2, 7, 1)
        Form2.L10D = Mid(flgp2, 8, 1)
        Form2.L11G = Mid(flgp2, 7, 1)
        Form2.L11D = Mid(flgp2, 8, 1)
        Form2.L12G = Mid(flgp2, 7, 1)
        Form2.L12D = Mid(flgp2, 8, 1)
        Form2.L13G = "0"
        ' Position 4 feeds only L13D, and every field from L14 to L20 is a fixed "0".
        Form2.L13D = Mid(flgp2, 4, 1)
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
    ''' Polls PIDs 12 through 1B in order into rows 14 to 23, the rows just after those
    ''' Fill_Fiche_CAN_F writes. Together the two routines cover rows 0 to 23 with no overlap. Every
    ''' PID here uses the same "03" check on characters 3–4 and shows only the byte at characters
    ''' 9–10 as an unscaled decimal, so 05 hex gives "005". A reply that fails the check shows 0.
    ''' This routine writes no txt_key or L fields.
    ''' </summary>
    Public Sub Fill_Fiche_CAN_S()
        Dim R0112, R0113, R0114, R0115, R0116, R0117, R0118, R0119, R011A, R011B As String
        write_string("0112")
        Dim comdata As String = read_line_obd2("> ")
        ' Row 14 matches PID 12 because the row index is the PID minus 4: 12 hex = 18, minus 4.
        If Mid(comdata, 3, 2) = "03" Then
            R0112 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Commanded secondary air status
        Else : R0112 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(14).Text = "12 Commanded secondary air status: " & R0112

        write_string("0113")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0113 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Oxygen sensors present
        Else : R0113 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(15).Text = "13 Oxygen sensors present: " & R0113

        write_string("0114")
        comdata = read_line_obd2("> ")
        ' From PID 14 on, only the first data byte is read, whatever follows it from character 11
        ' onward.
        If Mid(comdata, 3, 2) = "03" Then
            R0114 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 1, Sensor 1:Oxygen sensor voltage,Short term fuel trim
        Else : R0114 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(16).Text = "14 Bank 1, Sensor 1:Oxygen sensor voltage,Short term fuel trim: " & R0114

        write_string("0115")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0115 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 1, Sensor 2:Oxygen sensor voltage,Short term fuel trim
        Else : R0115 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(17).Text = "15 Bank 1, Sensor 2:Oxygen sensor voltage,Short term fuel trim: " & R0115

        write_string("0116")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0116 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 1, Sensor 3:Oxygen sensor voltage,Short term fuel trim
        Else : R0116 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(18).Text = "16 Bank 1, Sensor 3:Oxygen sensor voltage,Short term fuel trim: " & R0116

        write_string("0117")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0117 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 1, Sensor 4:Oxygen sensor voltage,Short term fuel trim
        Else : R0117 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(19).Text = "17 Bank 1, Sensor 4:Oxygen sensor voltage,Short term fuel trim: " & R0117

        write_string("0118")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0118 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 2, Sensor 1:Oxygen sensor voltage,Short term fuel trim
        Else : R0118 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(20).Text = "18 Bank 2, Sensor 1:Oxygen sensor voltage,Short term fuel trim: " & R0118

        write_string("0119")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R0119 = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 2, Sensor 2:Oxygen sensor voltage,Short term fuel trim
        Else : R0119 = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(21).Text = "19 Bank 2, Sensor 2:Oxygen sensor voltage,Short term fuel trim: " & R0119

        write_string("011A")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R011A = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 2, Sensor 3:Oxygen sensor voltage,Short term fuel trim
        Else : R011A = 0
        End If
        Form2.TREE_OBD.Nodes(3).Nodes(22).Text = "1A Bank 2, Sensor 3:Oxygen sensor voltage,Short term fuel trim: " & R011A

        write_string("011B")
        comdata = read_line_obd2("> ")
        If Mid(comdata, 3, 2) = "03" Then
            R011B = Format(CDec("&h" & Mid(comdata, 9, 2)), "#000")  'Bank 2, Sensor 4:Oxygen sensor voltage,Short term fuel trim
        Else : R011B = 0
        End If
        ' 1B is the last row written, index 23, which is 1B hex (27) minus 4.
        Form2.TREE_OBD.Nodes(3).Nodes(23).Text = "1B Bank 2, Sensor 4:Oxygen sensor voltage,Short term fuel trim: " & R011B
    End Sub
End Module
