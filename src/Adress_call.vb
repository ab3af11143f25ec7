''' <summary>
''' The link layer: wakes a unit on the K-line (or opens a CAN dialogue) through the D2XX
''' interface, sends frames and reads the interface's reports up to its prompt.
''' </summary>
Module Adress_call
    ' Scan state: i1 the next address or identifier, y1 the next grid row number, k the next node
    ' of TreeView_ECU_List; y is the fiches' loop counter.
    Public i1, y1, k, y As Integer
    Public word1, keywords, idcom As String
    Public txbyte As Byte
    ' Speed of the last wake-up.
    Public baud As Integer
    ' Frames read by the fills, their flag bytes and decoded values.
    Public TRAME_01_58, TRAME_01_59, TRAME_01_71, TRAME_2190, TRAME_21A0, TRAME_21A1, TRAME_21A2, TRAME_21A3 As String
    Public TRAME_21A4, TRAME_21A5, TRAME_21A6, TRAME_21A7, TRAME_21A8, TRAME_21A9, TRAME_21AA, TRAME_21AB As String
    Public TRAME_21AC, TRAME_21AD, TRAME_21AE, TRAME_21AF, TRAME_21C1, TRAME_21C2, TRAME_21C3, TRAME_21C4 As String
    Public TRAME_21C5, TRAME_21C6, TRAME_3150, TRAME_3151, TRAME_3152, TRAME_3153, TRAME_3154 As String
    Public TRAME_A8, TRAME_A9, TRAME_AA, TRAME_ID As String
    Public flgp2, flgpm1, flgpm2, flgpm3, flgpm4 As String
    Public flgpm5, flgpm6, flgpp1, flgpp2, flgpp3, flgpp4, flgpp5, flgpp6 As String
    Public flgpp7 As String
    Public etain1, etain2, etain3, etain4, etain5, etain6, etain7, etain8 As String
    Public renaultno, renaultno1, renaultno2, renaultno3, renaultno4, renaultno5 As String
    Public key_01, key_02, key_03, key_04, key_05, key_06, key_10, key_12, key_13, key_14, key_15 As String
    Public key_16, key_17, key_18, key_19, key_20, key_30, key_31, key_35, key_50, key_51 As String
    Public K_02, K_03, K_04, K_05, K_06, K_07, K_12, K_14, K_16, K_17, K_18, K_19, K_20, K_21 As String
    Public K_22, K_24, K_26, K_27, K_28, K_32, K_34, K_36, K_37, K_38, K_39, K_40, K_41, K_42 As String

    ''' <summary>
    ''' The 5-baud frame of address adr as bit characters: start bit 0, the 8 address bits least
    ''' significant first, stop bit 1.
    ''' </summary>
    Public Function init_a(ByVal adr As String) As String
        Dim b As Integer = CInt("&H" & adr)
        word1 = "0"
        For n = 0 To 7
            word1 = word1 & CStr((b >> n) And 1)
        Next
        word1 = word1 & "1"
        Return word1
    End Function

    ''' <summary>
    ''' Opens the interface if needed, sets its speed and empties what waits in it.
    ''' </summary>
    Private Sub open_interface(ByVal baudrate As Integer)
        If FT_Handle = IntPtr.Zero Then FT_Status = FT_Open(0, FT_Handle)
        baud = baudrate
        FT_Status = FT_SetBaudRate(FT_Handle, baud)
        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
    End Sub

    ''' <summary>
    ''' Opens the interface if needed, sets its speed and sends the wake-up frame word as breaks,
    ''' one bit each 200 ms (a 0 holds the line low).
    ''' </summary>
    Public Sub dialog(ByVal baudrate As Integer, ByVal adr As String, ByVal word As String)
        open_interface(baudrate)
        For Each bit As Char In word
            If bit = "0"c Then FT_Status = FT_SetBreakOn(FT_Handle) Else FT_Status = FT_SetBreakOff(FT_Handle)
            Threading.Thread.Sleep(200)
        Next
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbCrLf & " T 5 baud " & adr & " @" & Str(baud)
    End Sub

    ''' <summary>
    ''' Waits, at most about 300 ms (the longest a unit takes to answer its wake-up), until the
    ''' interface has bytes waiting.
    ''' </summary>
    Public Sub wait_00()
        Dim waiting As Integer
        For n = 1 To 30
            FT_Status = FT_GetQueueStatus(FT_Handle, waiting)
            If waiting > 0 Then Exit Sub
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' Reads the interface's report until prompt arrives or about a second passes, and returns what
    ''' came before the prompt ("" when nothing came).
    ''' </summary>
    Public Function read_line_obd2(ByVal prompt As String) As String
        Dim text As New System.Text.StringBuilder
        Dim one(0) As Byte
        Dim waiting, got As Integer
        Dim limit As Date = Now.AddSeconds(1)
        Do
            FT_Status = FT_GetQueueStatus(FT_Handle, waiting)
            If waiting > 0 Then
                ' One byte at a time, so what follows the prompt stays for the next read.
                FT_Status = FT_Read(FT_Handle, one, 1, got)
                If got = 1 Then text.Append(Chr(one(0)))
                If text.Length >= prompt.Length AndAlso text.ToString(text.Length - prompt.Length, prompt.Length) = prompt Then
                    Return text.ToString(0, text.Length - prompt.Length)
                End If
            Else
                Threading.Thread.Sleep(5)
            End If
        Loop While Now < limit
        Return text.ToString()
    End Function

    ''' <summary>
    ''' One whole wake-up of adr at baudrate; returns the interface's report of it.
    ''' </summary>
    Public Function init(ByVal adr As String, ByVal baudrate As Integer) As String
        word1 = init_a(adr)
        dialog(baudrate, adr, word1)
        wait_00()
        Return read_line_obd2("> ")
    End Function

    ''' <summary>
    ''' Sends the bytes of a frame written in hex; a frame holding anything else, such as a value
    ''' cell's "-" before a value is typed, is not sent.
    ''' </summary>
    Public Sub write_trame(ByVal trame As String)
        If trame Like "*[!0-9A-Fa-f]*" Then Exit Sub
        Dim buffer(Len(trame) \ 2 - 1) As Byte
        Dim written As Integer
        For n = 0 To buffer.Length - 1
            buffer(n) = CByte("&H" & Mid(trame, 2 * n + 1, 2))
        Next
        FT_Status = FT_Write(FT_Handle, buffer, buffer.Length, written)
    End Sub

    ''' <summary>
    ''' Sends a text line (CAN side of the interface), ended by CR.
    ''' </summary>
    Public Sub write_string(ByVal text As String)
        Dim buffer() As Byte = System.Text.Encoding.ASCII.GetBytes(text & vbCr)
        Dim written As Integer
        FT_Status = FT_Write(FT_Handle, buffer, buffer.Length, written)
    End Sub

    ''' <summary>
    ''' Opens the interface if needed, selects the CAN unit id and asks it for its supported PIDs
    ''' (mode 01, PID 00); returns the reply ("NO DATA" where no unit answers).
    ''' </summary>
    Public Function init_CAN(ByVal id As String, ByVal baudrate As Integer) As String
        open_interface(baudrate)
        write_string("ATSH" & id)
        read_line_obd2("> ")
        write_string("0100")
        word1 = read_line_obd2("> ")
        Return word1
    End Function

    ''' <summary>
    ''' Opens the dialogue with CAN unit id, logged in TextBox_Dialog with the reply word of
    ''' init_CAN: asks for the supported PIDs 01 to 20, then 21 to 40, and leaves both replies for
    ''' the caller to read.
    ''' </summary>
    Public Sub dialog_CAN(ByVal baudrate As Integer, ByVal id As String, ByVal word As String)
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbCrLf & " T CAN " & id & " @" & Str(baudrate) & " " & Trim(word)
        write_string("0100")
        write_string("0120")
    End Sub

    ''' <summary>
    ''' Checksum of a frame written in hex: the low byte of the sum of its bytes, as two hex digits.
    ''' </summary>
    Public Function cs(ByVal trame As String) As String
        Dim sum As Integer
        For n = 1 To Len(trame) - 1 Step 2
            sum = sum + CInt("&H" & Mid(trame, n, 2))
        Next
        Return Right("0" & Hex(sum And &HFF), 2)
    End Function

    ''' <summary>
    ''' Sends one request for frame id ident (count of the bytes after it, the id, checksum) and
    ''' returns the report; what still waits (a command's echo and answer) is dropped first.
    ''' </summary>
    Private Function read_frame(ByVal ident As String) As String
        Dim trame As String = Right("0" & Hex(Len(ident) \ 2 + 1), 2) & ident
        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX)
        write_trame(trame & cs(trame))
        Return read_line_obd2("> ")
    End Function

    ''' <summary>
    ''' Adds the Grid_OBD_PL rows that the running fiche's fill writes by index and its tree did not
    ''' add: Fill_Fiche_23_F writes its parameters in rows 0 to 19.
    ''' </summary>
    Public Sub datagrid()
        If Form2.ComboBox_Page.Text <> "23" Then Exit Sub
        Dim names() As String = {"MAP (mB)", "ECT (°C)", "IAT (°C)", "VBAT (V)", "LAMBDA", "RPM", "-", "RR", "CLIQ", "-", "-",
                                 "AAP (mB)", "THROTTLE (Pos)", "-", "-", "ADAPTION RICH FONC", "ADAPTION RICH RAL.", "RICHESSE", "INJ", "AVC"}
        For n = Form2.Grid_OBD_PL.Rows.Count To 19
            Form2.Grid_OBD_PL.Rows.Add(n, names(n), "-", "-")
        Next
    End Sub

    ''' <summary>
    ''' The byte written in hex as 8 bit characters, most significant first.
    ''' </summary>
    Public Function HexToBin(ByVal hexa As String) As String
        If Len(hexa) < 2 Then Return "00000000"
        Return Right("0000000" & Convert.ToString(CInt(Val("&H" & hexa)) And &HFF, 2), 8)
    End Function

    ''' <summary>
    ''' Bit character n (1 to 8, most significant first) of the byte written in hex.
    ''' </summary>
    Public Function binval(ByVal hexa As String, ByVal n As Integer) As String
        Return Mid(HexToBin(hexa), n, 1)
    End Function

    Public Function read_trame_id1_043150() As String
        Return read_frame("3150")
    End Function
    Public Function read_trame_043151() As String
        Return read_frame("3151")
    End Function
    Public Function read_trame_043152() As String
        Return read_frame("3152")
    End Function
    Public Function read_trame_id_7A3150() As String
        Return read_frame("3150")
    End Function
    Public Function read_trame_7A_3151() As String
        Return read_frame("3151")
    End Function
    Public Function read_trame_7A_3152() As String
        Return read_frame("3152")
    End Function
    Public Function read_trame_id_343150() As String
        Return read_frame("3150")
    End Function
    Public Function read_trame_3151() As String
        Return read_frame("3151")
    End Function
    Public Function read_trame_3152() As String
        Return read_frame("3152")
    End Function
    Public Function read_trame_3153() As String
        Return read_frame("3153")
    End Function
    Public Function read_trame_3231() As String
        Return read_frame("3131")
    End Function
    Public Function read_trame_3251() As String
        Return read_frame("3151")
    End Function
    Public Function read_trame_3252() As String
        Return read_frame("3152")
    End Function
    Public Function read_trame_3253() As String
        Return read_frame("3153")
    End Function
    Public Function read_trame_3254() As String
        Return read_frame("3154")
    End Function
    Public Function read_trame_id_0151() As String
        Return read_frame("51")
    End Function
    Public Function read_trame_01_58() As String
        Return read_frame("58")
    End Function
    Public Function read_trame_01_59() As String
        Return read_frame("59")
    End Function
    Public Function read_trame_01_71() As String
        Return read_frame("71")
    End Function
    Public Function read_trame_id() As String
        Return read_frame("2180")
    End Function
    Public Function read_trame_A0() As String
        Return read_frame("21A0")
    End Function
    Public Function read_trame_A5() As String
        Return read_frame("21A5")
    End Function
    Public Function read_trame_A6() As String
        Return read_frame("21A6")
    End Function
    Public Function read_trame_A7() As String
        Return read_frame("21A7")
    End Function
    Public Function read_trame_A8() As String
        Return read_frame("21A8")
    End Function
    Public Function read_trame_A9() As String
        Return read_frame("21A9")
    End Function
    Public Function read_trame_AA() As String
        Return read_frame("21AA")
    End Function
    Public Function read_trame_Ab() As String
        Return read_frame("21AB")
    End Function
    Public Function read_trame_AC() As String
        Return read_frame("21AC")
    End Function
    Public Function read_trame_AD() As String
        Return read_frame("21AD")
    End Function
    Public Function Read_Trame_7A21b0() As String
        Return read_frame("21B0")
    End Function
    Public Function Read_Trame_7A21b1() As String
        Return read_frame("21B1")
    End Function
    Public Function Read_Trame_7A21b2() As String
        Return read_frame("21B2")
    End Function
    Public Function Read_Trame_7A21b3() As String
        Return read_frame("21B3")
    End Function
    Public Function Read_Trame_7A21C0() As String
        Return read_frame("21C0")
    End Function
    Public Function Read_Trame_7A21C1() As String
        Return read_frame("21C1")
    End Function
    Public Function Read_Trame_7A21C2() As String
        Return read_frame("21C2")
    End Function
    Public Function read_trame_id_6E2180() As String
        Return read_frame("2180")
    End Function
    Public Function read_trame_6E2190() As String
        Return read_frame("2190")
    End Function
    Public Function read_trame_6E21A1() As String
        Return read_frame("21A1")
    End Function
    Public Function read_trame_6E21A2() As String
        Return read_frame("21A2")
    End Function
    Public Function read_trame_6E21A3() As String
        Return read_frame("21A3")
    End Function
    Public Function read_trame_6E21A4() As String
        Return read_frame("21A4")
    End Function
    Public Function read_trame_6E21A5() As String
        Return read_frame("21A5")
    End Function
    Public Function read_trame_6E21A6() As String
        Return read_frame("21A6")
    End Function
    Public Function read_trame_6E21A7() As String
        Return read_frame("21A7")
    End Function
    Public Function read_trame_6E21A8() As String
        Return read_frame("21A8")
    End Function
    Public Function read_trame_6E21A9() As String
        Return read_frame("21A9")
    End Function
    Public Function read_trame_6E21AA() As String
        Return read_frame("21AA")
    End Function
    Public Function read_trame_6E21AB() As String
        Return read_frame("21AB")
    End Function
    Public Function read_trame_6E21AC() As String
        Return read_frame("21AC")
    End Function
    Public Function read_trame_6E21AD() As String
        Return read_frame("21AD")
    End Function
    Public Function read_trame_6E21AE() As String
        Return read_frame("21AE")
    End Function
    Public Function read_trame_6E21AF() As String
        Return read_frame("21AF")
    End Function
    Public Function read_trame_6E21C1() As String
        Return read_frame("21C1")
    End Function
    Public Function read_trame_6E21C2() As String
        Return read_frame("21C2")
    End Function
    Public Function read_trame_6E21C3() As String
        Return read_frame("21C3")
    End Function
    Public Function read_trame_6E21C4() As String
        Return read_frame("21C4")
    End Function
    Public Function read_trame_6E21C5() As String
        Return read_frame("21C5")
    End Function
    Public Function read_trame_6E21C6() As String
        Return read_frame("21C6")
    End Function
End Module
