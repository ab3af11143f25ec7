' Reads three frames into the shared TRAME_3150, TRAME_3151 and TRAME_3152 variables, shows
' TRAME_3150 in Form2.TextBox_Frame, and writes fixed-position two-character fields of each frame
' into tree nodes 3, 4 and 5 of Form2.TREE_OBD. Four flag fields of TRAME_3152 then go through
' HexToBin into the shared flgpm1, flgpm2, flgpp1 and flgpp2 strings. Those strings set Form2's
' L1G to L20D lamp values to "0" or "1". Whether Timer2 is enabled decides how a set flag is
' shown. TREE_OBD must already hold these nodes and their children, because the code only sets the
' Text of existing nodes.
Partial Module Fiche_19
    Public Sub Fill_Fiche_19_F_X54()
        ' All three reads happen before anything is displayed. The results stay in module-level
        ' variables, and the lamp section at the end reads them again.
        TRAME_3150 = read_trame_id1_043150()
        TRAME_3151 = read_trame_043151()
        TRAME_3152 = read_trame_043152()

        ' The box is cleared and then appended to, so it ends up holding only TRAME_3150 and a
        ' CRLF. The other two frames are not written here.
        Form2.TextBox_Frame.Text = ""
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text & TRAME_3150 & vbCrLf

        ' A frame of 10 characters or fewer skips its whole block, so that node and its children
        ' keep their previous text. Fields are read at a stride of three characters, with two
        ' characters taken at each position (39, 42, 45 and so on).
        If Len(TRAME_3150) > 10 Then
            Form2.TREE_OBD.Nodes.Item(3).Text = "Trame 3150: (identification) " & TRAME_3150
            Form2.TREE_OBD.Nodes.Item(3).Nodes(0).Text = "Program:  " & Mid(TRAME_3150, 39, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes(1).Text = "Version:  " & Mid(TRAME_3150, 42, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes(2).Text = "Calibration:  " & Mid(TRAME_3150, 45, 2)
            ' This field takes 14 characters starting at 48 and so covers characters 48 to 61. The
            ' day, month and year fields then resume at 69, 72 and 75.
            Form2.TREE_OBD.Nodes.Item(3).Nodes(3).Text = "NRenault:  " & Mid(TRAME_3150, 48, 14)
            Form2.TREE_OBD.Nodes.Item(3).Nodes(4).Text = "Day:  " & Mid(TRAME_3150, 69, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes(5).Text = "Month:  " & Mid(TRAME_3150, 72, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes(6).Text = "Year:  " & Mid(TRAME_3150, 75, 2)
        End If

        ' Node 4 gets five two-character fields at positions 39 to 51. The first of them is also
        ' compared with "00" for lamp L3G further down.
        If Len(TRAME_3151) > 10 Then
            Form2.TREE_OBD.Nodes.Item(4).Text = "Trame 3151:" & TRAME_3151
            Form2.TREE_OBD.Nodes.Item(4).Nodes(0).Text = "Program:  " & Mid(TRAME_3151, 39, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes(1).Text = "-:  " & Mid(TRAME_3151, 42, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes(2).Text = "-:  " & Mid(TRAME_3151, 45, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes(3).Text = "-:  " & Mid(TRAME_3151, 48, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes(4).Text = "-:  " & Mid(TRAME_3151, 51, 2)
        End If

        If Len(TRAME_3152) > 10 Then
            Form2.TREE_OBD.Nodes.Item(5).Text = "Trame 3152:" & TRAME_3152

            ' Each flag field gets a parent node that shows the raw two characters. Its eight
            ' children show binval of that same field with indexes 1 to 8, so child k uses index
            ' k+1. The parent needs at least eight children, or the Nodes indexer throws.
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Text = "FLGPM1:" & Mid(TRAME_3152, 39, 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(0).Text = "Voltage loss:  " & binval(Mid(TRAME_3152, 39, 2), 1)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(1).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(2).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 3)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(3).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 4)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(4).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 5)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(5).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 6)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(6).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 7)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(0).Nodes(7).Text = "-:" & binval(Mid(TRAME_3152, 39, 2), 8)

            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Text = "FLGPM2:" & Mid(TRAME_3152, 42, 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(0).Text = "Motor DAV CC:" & binval(Mid(TRAME_3152, 42, 2), 1)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(1).Text = "Motor DAV CO:" & binval(Mid(TRAME_3152, 42, 2), 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(2).Text = "-:" & binval(Mid(TRAME_3152, 42, 2), 3)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(3).Text = "Speed differences:" & binval(Mid(TRAME_3152, 42, 2), 4)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(4).Text = "Speed error:" & binval(Mid(TRAME_3152, 42, 2), 5)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(5).Text = "Speed intermittend:" & binval(Mid(TRAME_3152, 42, 2), 6)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(6).Text = "Speed signal error:" & binval(Mid(TRAME_3152, 42, 2), 7)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(1).Nodes(7).Text = "No speed:" & binval(Mid(TRAME_3152, 42, 2), 8)

            ' FLGPP1 reuses the FLGPM1 labels, and FLGPP2 reuses the FLGPM2 labels. Each pair
            ' differs only in its start position: 39 and 45 for the first pair, 42 and 48 for the
            ' second.
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Text = "FLGPP1:" & Mid(TRAME_3152, 45, 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(0).Text = "Voltage loss:  " & binval(Mid(TRAME_3152, 45, 2), 1)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(1).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(2).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 3)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(3).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 4)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(4).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 5)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(5).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 6)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(6).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 7)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(2).Nodes(7).Text = "-:" & binval(Mid(TRAME_3152, 45, 2), 8)

            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Text = "FLGPP2:" & Mid(TRAME_3152, 48, 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(0).Text = "Motor DAV CC:" & binval(Mid(TRAME_3152, 48, 2), 1)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(1).Text = "Motor DAV CO:" & binval(Mid(TRAME_3152, 48, 2), 2)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(2).Text = "-:" & binval(Mid(TRAME_3152, 48, 2), 3)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(3).Text = "Speed differences:" & binval(Mid(TRAME_3152, 48, 2), 4)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(4).Text = "Speed error:" & binval(Mid(TRAME_3152, 48, 2), 5)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(5).Text = "Speed intermittend:" & binval(Mid(TRAME_3152, 48, 2), 6)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(6).Text = "Speed signal error:" & binval(Mid(TRAME_3152, 48, 2), 7)
            Form2.TREE_OBD.Nodes.Item(5).Nodes(3).Nodes(7).Text = "No speed:" & binval(Mid(TRAME_3152, 48, 2), 8)

        End If

        '-------------------------------------------------------------------------------

        flgpm1 = HexToBin(Mid(TRAME_3152, 39, 2))
        ' Together with the line above, these conversions sit outside the length guard. They
        ' therefore also run when TRAME_3152 is 10 characters or fewer, and the lamp tests then
        ' use whatever HexToBin gives for the shorter pieces.
        flgpm2 = HexToBin(Mid(TRAME_3152, 42, 2))
        flgpp1 = HexToBin(Mid(TRAME_3152, 45, 2))
        flgpp2 = HexToBin(Mid(TRAME_3152, 48, 2))


        ' The L1 pair is fixed on every call: G is "0" and D is "1".
        Form2.L1G = "0"
        Form2.L1D = "1"

        ' Lamp rule used below: when the flag character is "1", the lamp is "0" while Timer2 is
        ' enabled and "1" otherwise. When the character is not "1", the lamp is "0".
        If Mid(flgpp2, 5, 1) = 1 Or Mid(flgpm2, 5, 1) = 1 Then Form2.L2G = "1" Else Form2.L2G = "0"
        ' Example: if character 5 of flgpp2 or of flgpm2 is "1", L2G ends as "0" while Timer2 is
        ' enabled and as "1" when it is not. If neither character is "1", this block changes
        ' nothing and the one-line If above leaves L2G at "0".
        If (Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L2G = "0"
        ElseIf Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1" Then
            Form2.L2G = "1"
        End If
        Form2.L2D = "0"

        Form2.L3G = "0"
        ' Mid returns "" when TRAME_3151 is shorter than 39 characters, so the test fails and L3G
        ' stays "0".
        If Mid(TRAME_3151, 39, 2) = "00" Then Form2.L3G = "1"
        Form2.L3D = "0"

        ' The L4 and L5 pairs are set to "0" on every call and do not depend on any frame.
        Form2.L4G = "0"
        Form2.L4D = "0"

        Form2.L5G = "0"
        Form2.L5D = "0"


        ' From here on, each lamp tests one character of flgpp1 or flgpm1 (or of flgpp2 or
        ' flgpm2), joined with Or. A "1" in either string is enough to trigger the lamp rule. L6G
        ' uses character 4.
        If Mid(flgpp1, 4, 1) = 1 Or Mid(flgpm1, 4, 1) = 1 Then Form2.L6G = "1" Else Form2.L6G = "0"
        If (Mid(flgpp1, 4, 1) = "1" Or Mid(flgpm1, 4, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L6G = "0"
        ElseIf Mid(flgpp1, 4, 1) = "1" Or Mid(flgpm1, 4, 1) = "1" Then
            Form2.L6G = "1"
        End If
        Form2.L6D = "0"

        ' Character 8 of flgpp1 and flgpm1 drives L7G here and L9D further down. The conditions
        ' are identical, so the two lamps always get the same value.
        If Mid(flgpp1, 8, 1) = 1 Or Mid(flgpm1, 8, 1) = 1 Then Form2.L7G = "1" Else Form2.L7G = "0"
        If (Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L7G = "0"
        ElseIf Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1" Then
            Form2.L7G = "1"
        End If
        Form2.L7D = "0"

        ' L8G uses character 7 of the first flag pair. L8D below uses character 5, the same
        ' character as L10G, so L8D and L10G always match.
        If Mid(flgpp1, 7, 1) = 1 Or Mid(flgpm1, 7, 1) = 1 Then Form2.L8G = "1" Else Form2.L8G = "0"
        If (Mid(flgpp1, 7, 1) = "1" Or Mid(flgpm1, 7, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L8G = "0"
        ElseIf Mid(flgpp1, 7, 1) = "1" Or Mid(flgpm1, 7, 1) = "1" Then
            Form2.L8G = "1"
        End If

        If Mid(flgpp1, 5, 1) = 1 Or Mid(flgpm1, 5, 1) = 1 Then Form2.L8D = "1" Else Form2.L8D = "0"
        If (Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L8D = "0"
        ElseIf Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1" Then
            Form2.L8D = "1"
        End If

        ' L9G uses character 6. L9D then repeats the character-8 test that L7G uses.
        If Mid(flgpp1, 6, 1) = 1 Or Mid(flgpm1, 6, 1) = 1 Then Form2.L9G = "1" Else Form2.L9G = "0"
        If (Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9G = "0"
        ElseIf Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1" Then
            Form2.L9G = "1"
        End If

        If Mid(flgpp1, 8, 1) = 1 Or Mid(flgpm1, 8, 1) = 1 Then Form2.L9D = "1" Else Form2.L9D = "0"
        If (Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9D = "0"
        ElseIf Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1" Then
            Form2.L9D = "1"
        End If

        If Mid(flgpp1, 5, 1) = 1 Or Mid(flgpm1, 5, 1) = 1 Then Form2.L10G = "1" Else Form2.L10G = "0"
        If (Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L10G = "0"
        ElseIf Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1" Then
            Form2.L10G = "1"
        End If
        ' L10D and the L11 pair are set to "0" on every call, with no flag involved.
        Form2.L10D = "0"

        Form2.L11G = "0"
        Form2.L11D = "0"


        ' L12G is the only lamp that reads character 1 of the first flag pair.
        If Mid(flgpp1, 1, 1) = 1 Or Mid(flgpm1, 1, 1) = 1 Then Form2.L12G = "1" Else Form2.L12G = "0"
        If (Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12G = "0"
        ElseIf Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1" Then
            Form2.L12G = "1"
        End If

        ' L12D reads character 8 of the second flag pair, flgpp2 and flgpm2. That pair's character
        ' 5 drives L2G.
        If Mid(flgpp2, 8, 1) = 1 Or Mid(flgpm2, 8, 1) = 1 Then Form2.L12D = "1" Else Form2.L12D = "0"
        If (Mid(flgpp2, 8, 1) = "1" Or Mid(flgpm2, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12D = "0"
        ElseIf Mid(flgpp2, 8, 1) = "1" Or Mid(flgpm2, 8, 1) = "1" Then
            Form2.L12D = "1"
        End If

        ' The L13 to L20 pairs are all set to "0" on each call, regardless of the frames'
        ' contents.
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
