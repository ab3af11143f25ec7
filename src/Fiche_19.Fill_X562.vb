' Decodes three diagnostic frames, 3150, 3151 and 3152, into labelled nodes of Form2.TREE_OBD and
' into string flags on Form2 holding "0" or "1". The frames are read once at the top. Each later
' step slices two-character hex fields from the stored strings. The TREE_OBD branches for each
' frame are filled only when that frame passes a length check. The four flag bytes from frame 3151
' are then converted through HexToBin, and single characters of the results drive the L*G/L*D
' fields, with Form2.Timer2.Enabled able to force a set flag back to "0".
Partial Module Fiche_19

    Public Sub Fill_Fiche_19_F_X562()

        ' The reads happen once per call, and every tree text and flag below is cut from these
        ' three stored strings.
        TRAME_3150 = read_trame_id1_043150()
        TRAME_3151 = read_trame_043151()
        TRAME_3152 = read_trame_043152()

        ' The box is emptied first, so only the raw 3150 frame shows after each call.
        Form2.TextBox_Frame.Text = ""

        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_3150 & vbCrLf
        ' Tree nodes 3 to 5 and their child nodes must already exist, because this code only sets
        ' their Text.
        If Len(TRAME_3150) > 10 Then
            Form2.TREE_OBD.Nodes(3).Text = "Trame 3150: (identification) " & TRAME_3150

            ' Byte n of a frame is taken as two characters starting at position 27 + 3n, so field
            ' n = 4 starts at position 39. This same rule gives every offset in this method.
            Form2.TREE_OBD.Nodes(3).Nodes(0).Text = "Program:  " & Mid(TRAME_3150, 27 + 3 * 4, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(1).Text = "Version:  " & Mid(TRAME_3150, 27 + 3 * 5, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(2).Text = "Calibration:  " & Mid(TRAME_3150, 27 + 3 * 6, 2)
            ' This 14-character slice starts at position 48 and covers bytes 7 through 11 together
            ' with the separators between them.
            Form2.TREE_OBD.Nodes(3).Nodes(3).Text = "NRenault:  " & Mid(TRAME_3150, 27 + 3 * 7, 14)
            ' Day, month and year are bytes 14, 15 and 16, shown as raw hex text.
            Form2.TREE_OBD.Nodes(3).Nodes(4).Text = "Day:  " & Mid(TRAME_3150, 27 + 3 * 14, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(5).Text = "Month:  " & Mid(TRAME_3150, 27 + 3 * 15, 2)
            Form2.TREE_OBD.Nodes(3).Nodes(6).Text = "Year:  " & Mid(TRAME_3150, 27 + 3 * 16, 2)

        End If
        If Len(TRAME_3151) > 10 Then
            Form2.TREE_OBD.Nodes(4).Text = "Trame 3151:" & TRAME_3151
            Form2.TREE_OBD.Nodes(4).Nodes(0).Text = "Program:  " & Mid(TRAME_3151, 27 + 3 * 4, 2)

            ' Byte 5 is shown raw, and its eight children show binval of that same byte for
            ' indexes 1 to 8.
            Form2.TREE_OBD.Nodes(4).Nodes(1).Text = "FLGPM1:" & Mid(TRAME_3151, 27 + 3 * 5, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(0).Text = "Motor DAV CO:  " & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(1).Text = "Circuit light CP:  " & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(2).Text = "-:  " & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(4).Text = "No RPM:" & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(5).Text = "Speed signal error:" & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(6).Text = "Speed intermittent:" & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(1).Nodes(7).Text = "No speed:" & binval(Mid(TRAME_3151, 27 + 3 * 5, 2), 8)

            ' Byte 6 is split the same way as byte 5, with most of its indexes left unlabelled.
            Form2.TREE_OBD.Nodes(4).Nodes(2).Text = "FLGPM2:" & Mid(TRAME_3151, 27 + 3 * 6, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(0).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(1).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(2).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(4).Text = "Calculator defect:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(5).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(6).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(2).Nodes(7).Text = "Motor DAV CC:" & binval(Mid(TRAME_3151, 27 + 3 * 6, 2), 8)

            ' Bytes 7, 8, 9, 10 and 12 are listed unlabelled. Byte 11 is not shown here.
            Form2.TREE_OBD.Nodes(4).Nodes(3).Text = "-:  " & Mid(TRAME_3151, 27 + 3 * 7, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(4).Text = "-:  " & Mid(TRAME_3151, 27 + 3 * 8, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(5).Text = "-:  " & Mid(TRAME_3151, 27 + 3 * 9, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(6).Text = "-:  " & Mid(TRAME_3151, 27 + 3 * 10, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(7).Text = "-:  " & Mid(TRAME_3151, 27 + 3 * 12, 2)

            Form2.TREE_OBD.Nodes(4).Nodes(8).Text = "FLGPP1:" & Mid(TRAME_3151, 27 + 3 * 13, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(0).Text = "Motor DAV CO:  " & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(1).Text = "Circuit light CP:  " & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(2).Text = "-:  " & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(4).Text = "No RPM:" & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(5).Text = "Speed signal error:" & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(6).Text = "Speed intermittent:" & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(8).Nodes(7).Text = "No speed:" & binval(Mid(TRAME_3151, 27 + 3 * 13, 2), 8)

            Form2.TREE_OBD.Nodes(4).Nodes(9).Text = "FLGPP2:" & Mid(TRAME_3151, 27 + 3 * 14, 2)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(0).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 1)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(1).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 2)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(2).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 3)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(3).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 4)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(4).Text = "Calculator defect:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 5)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(5).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 6)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(6).Text = "-:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 7)
            Form2.TREE_OBD.Nodes(4).Nodes(9).Nodes(7).Text = "Motor DAV CC:" & binval(Mid(TRAME_3151, 27 + 3 * 14, 2), 8)

        End If
        ' This frame has its own threshold of 42 characters instead of the 10 used for the other
        ' two frames.
        If Len(TRAME_3152) > 42 Then
            Form2.TREE_OBD.Nodes(5).Text = "Trame 3152:" & TRAME_3152
            ' Both values are parsed as hex and scaled. For example, "0A" gives 10 × 1, shown as
            ' "0010", and engine byte "1E" gives 30 × 50 = 1500, shown as "1500".
            Form2.TREE_OBD.Nodes(5).Nodes(0).Text = "Driving speed:" & Format(CDec("&h" & Mid(TRAME_3152, 27 + 3 * 4, 2)) * 1, "#0000")
            Form2.TREE_OBD.Nodes(5).Nodes(1).Text = "Engine speed:" & Format(CDec("&h" & Mid(TRAME_3152, 27 + 3 * 5, 2)) * 50, "#0000")
            Form2.TREE_OBD.Nodes(5).Nodes(2).Text = "-:" & Mid(TRAME_3152, 27 + 3 * 6, 2)
        End If

        flgpm1 = HexToBin(Mid(TRAME_3151, 27 + 3 * 5, 2))
        flgpm2 = HexToBin(Mid(TRAME_3151, 27 + 3 * 6, 2))
        flgpp1 = HexToBin(Mid(TRAME_3151, 27 + 3 * 13, 2))
        flgpp2 = HexToBin(Mid(TRAME_3151, 27 + 3 * 14, 2))

        ' Most indicator fields are fixed values. Only L2G, L3G, L8D, L9G, L9D, L10G, L11D, L12G
        ' and L12D depend on the frame.
        Form2.L1G = "0"
        Form2.L1D = "1"

        ' Each flag-driven indicator uses this same pattern: character 5 of flgpp2 or of flgpm2
        ' being "1" sets the field to "1".
        If Mid(flgpp2, 5, 1) = 1 Or Mid(flgpm2, 5, 1) = 1 Then Form2.L2G = "1" Else Form2.L2G = "0"

        If (Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L2G = "0"
        Else
            If Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1" Then Form2.L2G = "1"
        End If

        Form2.L2D = "0"
        Form2.L3G = "0"
        If Mid(TRAME_3151, 27 + 3 * 4, 2) = "00" Then Form2.L3G = "1"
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

        ' L8D follows character 5 of flgpp1 or flgpm1, with the same Timer2 override applied
        ' below.
        If Mid(flgpp1, 5, 1) = 1 Or Mid(flgpm1, 5, 1) = 1 Then Form2.L8D = "1" Else Form2.L8D = "0"

        If (Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L8D = "0"
        Else
            If Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1" Then Form2.L8D = "1"
        End If


        ' L9G follows character 7 of flgpp1 or flgpm1.
        If Mid(flgpp1, 7, 1) = 1 Or Mid(flgpm1, 7, 1) = 1 Then Form2.L9G = "1" Else Form2.L9G = "0"

        If (Mid(flgpp1, 7, 1) = "1" Or Mid(flgpm1, 7, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9G = "0"
        Else
            If Mid(flgpp1, 7, 1) = "1" Or Mid(flgpm1, 7, 1) = "1" Then Form2.L9G = "1"
        End If

        ' L9D follows character 8 of the same pair.
        If Mid(flgpp1, 8, 1) = 1 Or Mid(flgpm1, 8, 1) = 1 Then Form2.L9D = "1" Else Form2.L9D = "0"

        If (Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9D = "0"
        Else
            If Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1" Then Form2.L9D = "1"
        End If

        ' L10G follows character 6 of flgpp1 or flgpm1.
        If Mid(flgpp1, 6, 1) = 1 Or Mid(flgpm1, 6, 1) = 1 Then Form2.L10G = "1" Else Form2.L10G = "0"

        If (Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L10G = "0"
        Else
            If Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1" Then Form2.L10G = "1"
        End If

        Form2.L10D = "0"
        Form2.L11G = "0"

        ' L11D follows character 2 of flgpp1 or flgpm1.
        If Mid(flgpp1, 2, 1) = 1 Or Mid(flgpm1, 2, 1) = 1 Then Form2.L11D = "1" Else Form2.L11D = "0"

        If (Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L11D = "0"
        Else
            If Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1" Then Form2.L11D = "1"
        End If

        ' L12G follows character 1 of flgpp1 or flgpm1.
        If Mid(flgpp1, 1, 1) = 1 Or Mid(flgpm1, 1, 1) = 1 Then Form2.L12G = "1" Else Form2.L12G = "0"

        If (Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12G = "0"
        Else
            If Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1" Then Form2.L12G = "1"
        End If

        ' L12D uses the second pair of flags, flgpp2 and flgpm2, at character 8.
        If Mid(flgpp2, 8, 1) = 1 Or Mid(flgpm2, 8, 1) = 1 Then Form2.L12D = "1" Else Form2.L12D = "0"

        If (Mid(flgpp2, 8, 1) = "1" Or Mid(flgpm2, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12D = "0"
        Else
            If Mid(flgpp2, 8, 1) = "1" Or Mid(flgpm2, 8, 1) = "1" Then Form2.L12D = "1"
        End If

        ' From L13 through L20, both sides are always set to "0", whatever the frames contain.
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

    End Sub

End Module
