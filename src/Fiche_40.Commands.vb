Partial Module Fiche_40

    ''' <summary>
    ''' Sends the fixed frame for the clicked action cell; only column 4 triggers, and each row maps
    ''' to one frame.
    ''' </summary>
    Public Sub OUTPUT_FICHE_40(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim trame As String
        ' The first byte counts the bytes after it and the last byte is the low byte of the sum
        ' before it: 02+45 = 47.
        If e.ColumnIndex = 4 And e.RowIndex = 0 Then write_trame("024547") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 1 Then write_trame("023F41") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 2 Then write_trame("044003054C") 'CYL
        ' Rows 3 to 23 step the third byte from 01 to 15, so the checksum rises with it:
        ' 04+61+01+03 = 69.
        If e.ColumnIndex = 4 And e.RowIndex = 3 Then write_trame("0461010369") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 4 Then write_trame("046102036A") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 5 Then write_trame("046103036B") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 6 Then write_trame("046104036C") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 7 Then write_trame("046105036D") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 8 Then write_trame("046106036E") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 9 Then write_trame("046107036F") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 10 Then write_trame("0461080370") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 11 Then write_trame("0461090371") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 12 Then write_trame("04610A0372") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 13 Then write_trame("04610B0373") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 14 Then write_trame("04610C0374") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 15 Then write_trame("04610D0375") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 16 Then write_trame("04610E0376") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 17 Then write_trame("04610F0377") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 18 Then write_trame("0461100378") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 19 Then write_trame("0461110379") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 20 Then write_trame("046112037A") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 21 Then write_trame("046113037B") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 22 Then write_trame("046114037C") ' acquisition OK
        If e.ColumnIndex = 4 And e.RowIndex = 23 Then write_trame("046115037D") ' acquisition OK

        ' These rows vary only the page byte after 044003 (00 to 07, with 05 on row 2); a new page
        ' needs its checksum raised by the same amount.
        If e.ColumnIndex = 4 And e.RowIndex = 24 Then write_trame("0440030047")
        If e.ColumnIndex = 4 And e.RowIndex = 25 Then write_trame("0440030148")
        If e.ColumnIndex = 4 And e.RowIndex = 26 Then write_trame("044003034A")
        If e.ColumnIndex = 4 And e.RowIndex = 27 Then write_trame("044003044B")
        If e.ColumnIndex = 4 And e.RowIndex = 28 Then write_trame("044003064D")
        If e.ColumnIndex = 4 And e.RowIndex = 29 Then write_trame("044003074E")

        ' Three-byte frames use length 03, e.g. 03+40+0A = 4D.
        If e.ColumnIndex = 4 And e.RowIndex = 30 Then write_trame("03400A4D")
        If e.ColumnIndex = 4 And e.RowIndex = 31 Then write_trame("0340084B")
        If e.ColumnIndex = 4 And e.RowIndex = 32 Then write_trame("0340094C")

        ' Length 06 leaves room for 40 01, three user bytes and the checksum, so the cell should
        ' hold six hex digits.
        If e.ColumnIndex = 4 And e.RowIndex = 33 Then
            trame = "" ' Init trame 
            ' A cell holding Nothing concatenates as an empty string, so the frame is sent without
            ' parameter bytes.
            trame = Form2.Grid_OBD_Op.Rows(33).Cells(2).Value
            write_trame("064001" & trame & cs("064001" & trame))
        End If

    End Sub

    ''' <summary>
    ''' Polls the keypad code in Form2.key_c and replays the same frames as the grid, so a frame
    ''' changed here must change in OUTPUT_FICHE_40 too.
    ''' </summary>
    Public Sub key_fiche_40()           'Lecture ports USB  (Commandes clavier in IFrame)

        ' Clearing key_c to a space right after a match keeps every later test in this call from
        ' firing, so one code sends at most one frame.
        If Form2.key_c = "G01*" Then Beep() : Form2.key_c = " " : Form2.ComboBox_Page.Text = "40-1"
        If Form2.key_c = "G02*" Then Beep() : Form2.key_c = " " : Form2.ComboBox_Page.Text = "40-2"

        ' G03 to G24 send the frames of grid rows 3 to 23 in order.
        If Form2.key_c = "G03*" Then Beep() : Form2.key_c = " " : write_trame("0461010369") ' Vacuum Sensor Injection Loop (inlet strip)
        If Form2.key_c = "G04*" Then Beep() : Form2.key_c = " " : write_trame("046102036A") ' Oxygen Sensor Injection Loop
        If Form2.key_c = "G05*" Then Beep() : Form2.key_c = " " : write_trame("046103036B") ' Vacuum Sensor FAT Loop
        If Form2.key_c = "G06*" Then Beep() : Form2.key_c = " " : write_trame("046104036C") ' Throttle MBC Potentiometer Motor
        If Form2.key_c = "G07*" Then Beep() : Form2.key_c = " " : write_trame("046105036D") ' Diag CAT Loop Potentiometer
        If Form2.key_c = "G08*" Then Beep() : Form2.key_c = " " : write_trame("046106036E") ' Diag OXYGEN Loop Potentiometer
        If Form2.key_c = "G09*" Then Beep() : Form2.key_c = " " : write_trame("046107036F") ' Diag Injection RG Interrogation Potentiometer
        If Form2.key_c = "G10*" Then Beep() : Form2.key_c = " " : write_trame("0461080370") ' Vacuum Sensor FROZEN Loop
        If Form2.key_c = "G11*" Then Beep() : Form2.key_c = " " : write_trame("0461090371") ' SPARE
        If Form2.key_c = "G12*" Then Beep() : Form2.key_c = " " : write_trame("04610A0372") ' Driving Circuit Coil No. 1- Engine Comp.
        If Form2.key_c = "G14*" Then Beep() : Form2.key_c = " " : write_trame("04610B0373") ' Driving Circuit Coil No. 2- Engine Comp.
        If Form2.key_c = "G15*" Then Beep() : Form2.key_c = " " : write_trame("04610C0374") ' Driving Circuit Coil No. 3- Engine Comp.
        If Form2.key_c = "G16*" Then Beep() : Form2.key_c = " " : write_trame("04610D0375") ' Driving Circuit Coil No. 4- Engine Comp.
        If Form2.key_c = "G17*" Then Beep() : Form2.key_c = " " : write_trame("04610E0376") ' Supply voltage RAS actuator.
        If Form2.key_c = "G18*" Then Beep() : Form2.key_c = " " : write_trame("04610F0377") ' Heating Resistors Throttle Potentiometer
        If Form2.key_c = "G19*" Then Beep() : Form2.key_c = " " : write_trame("0461100378") ' Canister solenoid valve control
        If Form2.key_c = "G20*" Then Beep() : Form2.key_c = " " : write_trame("0461110379")
        If Form2.key_c = "G21*" Then Beep() : Form2.key_c = " " : write_trame("046112037A") ' OP - Fan Control 1 (Single-speed fan)
        If Form2.key_c = "G22*" Then Beep() : Form2.key_c = " " : write_trame("046113037B") ' OP - 3-speed fan control
        If Form2.key_c = "G23*" Then Beep() : Form2.key_c = " " : write_trame("046114037C") ' OP - LH11 Bypass Solenoid Valve Feedback
        If Form2.key_c = "G24*" Then Beep() : Form2.key_c = " " : write_trame("046115037D") ' OP - RG CLIM 22 pins connector (OP 6084)

        If Form2.key_c = "G41*" Then Beep() : Form2.key_c = " " ' YTDS OP 6105
        If Form2.key_c = "G43*" Then Beep() : Form2.key_c = " " : write_trame("03400A4D") ' YDTS
        If Form2.key_c = "G48*" Then Beep() : Form2.key_c = " " : write_trame("0340084B") ' EFRG (solenoid valve) (OP 6126)
        If Form2.key_c = "G49*" Then Beep() : Form2.key_c = " " : write_trame("0340094C") ' Oil thermostat opening

        ' The digit between the asterisks selects the page byte, matching grid rows 24 to 29.
        If Form2.key_c = "G50*0*" Then Beep() : Form2.key_c = " " : write_trame("0440030047") ' ABS
        If Form2.key_c = "G50*1*" Then Beep() : Form2.key_c = " " : write_trame("0440030148") ' ASR
        If Form2.key_c = "G50*3*" Then Beep() : Form2.key_c = " " : write_trame("044003034A") ' BOITE VITESSE Page 3
        If Form2.key_c = "G50*4*" Then Beep() : Form2.key_c = " " : write_trame("044003044B") ' BOITE VITESSE Page 4
        If Form2.key_c = "G50*6*" Then Beep() : Form2.key_c = " " : write_trame("044003064D") ' BOITE VITESSE Page 6
        If Form2.key_c = "G50*7*" Then Beep() : Form2.key_c = " " : write_trame("044003074E") ' BOITE VITESSE Page 7

        If Form2.key_c = "G72*" Then Beep() : Form2.key_c = " " : write_trame("064001" & Form2.Grid_OBD_Op.Rows(33).Cells(2).Value & cs("064001" & Form2.Grid_OBD_Op.Rows(33).Cells(2).Value)) ' Date, as grid row 33
        If Form2.key_c = "G73*" Then Beep() : Form2.key_c = " " ' In-line selection and basic settings

        ' Same frame as grid row 2; the exact comparison means its place after the other G50 codes
        ' changes nothing.
        If Form2.key_c = "G50*5*" Then Beep() : Form2.key_c = " " : write_trame("044003054C")

    End Sub

End Module
