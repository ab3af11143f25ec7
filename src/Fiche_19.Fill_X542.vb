' Reads three response frames, shows the first one raw in Form2's frame text box, and writes
' fields cut from each frame into fixed nodes 3, 4 and 5 of Form2's TREE_OBD tree. Each tree
' section is filled only when its frame passes a length check. Fields are two-character hex slices
' at fixed 1-based positions. Four flag slices from the second frame are turned into strings by
' HexToBin. Single characters of those strings then set the string-valued L…G and L…D fields on
' Form2, with Timer2's enabled state deciding whether a set flag shows as "1" or "0". The frame
' and flag variables are declared outside this method.
Partial Module Fiche_19

    ''' <summary>
    ''' Each call rereads all three frames and rewrites every L field, so the values from the latest
    ''' call always replace earlier ones. Form2's tree must already contain the node structure
    ''' indexed here, because TreeNodeCollection throws on a missing index.
    ''' </summary>
    Public Sub Fill_Fiche_19_F_X542()
        TRAME_3150 = read_trame_id1_043150()
        TRAME_3151 = read_trame_043151()
        TRAME_3152 = read_trame_043152()

        ' Clearing first leaves the box holding only this call's identification frame and one line
        ' break. Frames 3151 and 3152 are never written to it.
        Form2.TextBox_Frame.Text = ""
        Form2.TextBox_Frame.Text = Form2.TextBox_Frame.Text + TRAME_3150 + vbNewLine


        ' The check only requires more than 10 characters, while the fields read reach character
        ' 76. Mid returns a shorter or empty string past the end, so a short frame gives blank
        ' labels. Node 3 needs at least 7 children.
        If Len(TRAME_3150) > 10 Then
            Form2.TREE_OBD.Nodes.Item(3).Text = "Trame 3150: (identification) " + TRAME_3150
            ' Fields start three characters apart (39, 42, 45): two hex digits, then one skipped
            ' character. The 14-character slice at 48 spans several such fields at once.
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(0).Text = "Program:  " + Mid(TRAME_3150, 39, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(1).Text = "Version:  " + Mid(TRAME_3150, 42, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(2).Text = "Calibration:  " + Mid(TRAME_3150, 45, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(3).Text = "NRenault:  " + Mid(TRAME_3150, 48, 14)
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(4).Text = "Day:  " + Mid(TRAME_3150, 69, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(5).Text = "Month:  " + Mid(TRAME_3150, 72, 2)
            Form2.TREE_OBD.Nodes.Item(3).Nodes.Item(6).Text = "Year:  " + Mid(TRAME_3150, 75, 2)
        End If

        If Len(TRAME_3151) > 10 Then
            ' Node 4 needs 10 children. Children 1, 2, 8 and 9 each need 8 sub-nodes, one per bit
            ' passed to binval.
            Form2.TREE_OBD.Nodes.Item(4).Text = "Trame 3151:" + TRAME_3151
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(0).Text = "Program:  " + Mid(TRAME_3151, 39, 2)
            'flgpm1
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Text = "FLGPM1:" + Mid(TRAME_3151, 42, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(0).Text = "Motor DAV CO:  " + binval(Mid(TRAME_3151, 42, 2), 1)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(1).Text = "Circuit light CP:  " + binval(Mid(TRAME_3151, 42, 2), 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(2).Text = "-:  " + binval(Mid(TRAME_3151, 42, 2), 3)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(3).Text = "-:" + binval(Mid(TRAME_3151, 42, 2), 4)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(4).Text = "No RPM:" + binval(Mid(TRAME_3151, 42, 2), 5)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(5).Text = "Speed signal error:" + binval(Mid(TRAME_3151, 42, 2), 6)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(6).Text = "Speed intermittent:" + binval(Mid(TRAME_3151, 42, 2), 7)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(1).Nodes.Item(7).Text = "No speed:" + binval(Mid(TRAME_3151, 42, 2), 8)

            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Text = "FLGPM2:" + Mid(TRAME_3151, 45, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(0).Text = "-:" + binval(Mid(TRAME_3151, 45, 2), 1)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(1).Text = "-:" + binval(Mid(TRAME_3151, 45, 2), 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(2).Text = ":" + binval(Mid(TRAME_3151, 45, 2), 3)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(3).Text = "Circuit light CO:" + binval(Mid(TRAME_3151, 45, 2), 4)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(4).Text = "Calculator defect:" + binval(Mid(TRAME_3151, 45, 2), 5)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(5).Text = "-:" + binval(Mid(TRAME_3151, 45, 2), 6)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(6).Text = "-:" + binval(Mid(TRAME_3151, 45, 2), 7)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(2).Nodes.Item(7).Text = "Motor DAV CC:" + binval(Mid(TRAME_3151, 45, 2), 8)

            ' These five slices are shown raw, with no bit breakdown. The slice at 63 comes six
            ' characters after 57 rather than three.
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(3).Text = "-:  " + Mid(TRAME_3151, 48, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(4).Text = "-:  " + Mid(TRAME_3151, 51, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(5).Text = "-:  " + Mid(TRAME_3151, 54, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(6).Text = "-:  " + Mid(TRAME_3151, 57, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(7).Text = "-:  " + Mid(TRAME_3151, 63, 2)

            'flgpp1
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Text = "FLGPP1:" + Mid(TRAME_3151, 66, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(0).Text = "Motor DAV CO:  " + binval(Mid(TRAME_3151, 66, 2), 1)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(1).Text = "Circuit light CP:  " + binval(Mid(TRAME_3151, 66, 2), 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(2).Text = "-:  " + binval(Mid(TRAME_3151, 66, 2), 3)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(3).Text = "-:" + binval(Mid(TRAME_3151, 66, 2), 4)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(4).Text = "No RPM:" + binval(Mid(TRAME_3151, 66, 2), 5)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(5).Text = "Speed signal error:" + binval(Mid(TRAME_3151, 66, 2), 6)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(6).Text = "Speed intermittent:" + binval(Mid(TRAME_3151, 66, 2), 7)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(8).Nodes.Item(7).Text = "No speed:" + binval(Mid(TRAME_3151, 66, 2), 8)

            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Text = "FLGPP2:" + Mid(TRAME_3151, 69, 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(0).Text = "-:" + binval(Mid(TRAME_3151, 69, 2), 1)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(1).Text = "-:" + binval(Mid(TRAME_3151, 69, 2), 2)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(2).Text = "-:" + binval(Mid(TRAME_3151, 69, 2), 3)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(3).Text = "Circuit light CO:" + binval(Mid(TRAME_3151, 69, 2), 4)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(4).Text = "Calculator defect:" + binval(Mid(TRAME_3151, 69, 2), 5)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(5).Text = "-:" + binval(Mid(TRAME_3151, 69, 2), 6)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(6).Text = "-:" + binval(Mid(TRAME_3151, 69, 2), 7)
            Form2.TREE_OBD.Nodes.Item(4).Nodes.Item(9).Nodes.Item(7).Text = "Motor DAV CC:" + binval(Mid(TRAME_3151, 69, 2), 8)


        End If

        ' Node 5 needs 3 children. More than 42 characters guarantees that the slices at 39 and 42
        ' are complete, so both numeric conversions get two hex digits.
        If Len(TRAME_3152) > 42 Then
            Form2.TREE_OBD.Nodes.Item(5).Text = "Trame 3152:" + TRAME_3152
            ' Prefixing "&h" makes CDec read the slice as hexadecimal. For example, "3C" gives 60,
            ' which "#0000" pads to at least four digits as "0060".
            Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(0).Text = "Driving speed:" + Format(CDec("&h" + Mid(TRAME_3152, 39, 2)) * (1), "#0000")
            ' This uses the same conversion scaled by 50. "3C" gives 60 × 50 = 3000, shown as
            ' "3000", and "FF" gives 255 × 50 = 12750.
            Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(1).Text = "Engine speed:" + Format(CDec("&h" + Mid(TRAME_3152, 42, 2)) * (50), "#0000")
            Form2.TREE_OBD.Nodes.Item(5).Nodes.Item(2).Text = "-:" + Mid(TRAME_3152, 45, 2)
        End If

        ' These lines run regardless of the length checks above, so they slice whatever TRAME_3151
        ' holds. Each later test reads one character of these strings by 1-based position and ORs
        ' the PM and PP copies, so a "1" in either copy sets the field.
        flgpm1 = HexToBin(Mid(TRAME_3151, 42, 2))
        flgpm2 = HexToBin(Mid(TRAME_3151, 45, 2))
        flgpp1 = HexToBin(Mid(TRAME_3151, 66, 2))
        flgpp2 = HexToBin(Mid(TRAME_3151, 69, 2))

        ' L1G and L1D are fixed values. Only the fields tested below depend on the frame contents.
        Form2.L1G = "0"
        Form2.L1D = "1"    'fiche non aliméntée

        ' If the flag bit is set, the result depends on Timer2. When Timer2 is enabled the lamp
        ' ends at "0", otherwise at "1". When the bit is clear, L2G is "0". L8D, L9, L10G, L11 and
        ' L12 follow the same pattern.
        If Mid(flgpp2, 5, 1) = 1 Or Mid(flgpm2, 5, 1) = 1 Then
            Form2.L2G = "1"
        Else
            Form2.L2G = "0"
        End If
        ' This second test overrides the first whenever the flag is set. The result therefore
        ' depends on Timer2.Enabled at the moment of the call, and repeated calls with an
        ' unchanged frame give a different value only when Timer2.Enabled changes between them.
        If (Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L2G = "0"
        ElseIf (Mid(flgpp2, 5, 1) = "1" Or Mid(flgpm2, 5, 1) = "1") Then
            Form2.L2G = "1"
        End If
        Form2.L2D = "0"

        ' L3G becomes "1" when the Program slice of frame 3151, the same slice shown under node
        ' 4's first child, equals "00". It ignores Timer2 and the flag strings.
        Form2.L3G = "0"
        If Mid(TRAME_3151, 39, 2) = "00" Then
            Form2.L3G = "1"
        End If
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
        ' Character 5 of the first flag strings drives L8D, with the same Timer2 override as L2G.
        ' L8G stays "0".
        If Mid(flgpp1, 5, 1) = 1 Or Mid(flgpm1, 5, 1) = 1 Then
            Form2.L8D = "1"
        Else
            Form2.L8D = "0"
        End If
        If (Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L8D = "0"
        ElseIf (Mid(flgpp1, 5, 1) = "1" Or Mid(flgpm1, 5, 1) = "1") Then
            Form2.L8D = "1"
        End If

        ' L9G uses character 7 of the first flag strings, next to the character 8 used for L9D
        ' below.
        If Mid(flgpp1, 7, 1) = 1 Or Mid(flgpm1, 7, 1) = 1 Then
            Form2.L9G = "1"
        Else
            Form2.L9G = "0"
        End If
        If (Mid(flgpp1, 7, 1) = "1" Or Mid(flgpm1, 7, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9G = "0"
        ElseIf (Mid(flgpp1, 7, 1) = "1" Or Mid(flgpm1, 7, 1) = "1") Then
            Form2.L9G = "1"
        End If
        ' Bit 8 of the first flag bytes drives L9D.
        If Mid(flgpp1, 8, 1) = 1 Or Mid(flgpm1, 8, 1) = 1 Then
            Form2.L9D = "1"
        Else
            Form2.L9D = "0"
        End If
        If (Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L9D = "0"
        ElseIf (Mid(flgpp1, 8, 1) = "1" Or Mid(flgpm1, 8, 1) = "1") Then
            Form2.L9D = "1"
        End If

        ' L10G uses character 6 of the first flag strings. L10D is "0" for every frame.
        If Mid(flgpp1, 6, 1) = 1 Or Mid(flgpm1, 6, 1) = 1 Then
            Form2.L10G = "1"
        Else
            Form2.L10G = "0"
        End If
        If (Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L10G = "0"
        ElseIf (Mid(flgpp1, 6, 1) = "1" Or Mid(flgpm1, 6, 1) = "1") Then
            Form2.L10G = "1"
        End If
        Form2.L10D = "0"
        ' L11G comes from character 4 of the second flag strings, while L11D below comes from
        ' character 2 of the first ones.
        If Mid(flgpp2, 4, 1) = 1 Or Mid(flgpm2, 4, 1) = 1 Then
            Form2.L11G = "1"
        Else
            Form2.L11G = "0"
        End If
        If (Mid(flgpp2, 4, 1) = "1" Or Mid(flgpm2, 4, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L11G = "0"
        ElseIf (Mid(flgpp2, 4, 1) = "1" Or Mid(flgpm2, 4, 1) = "1") Then
            Form2.L11G = "1"
        End If
        If Mid(flgpp1, 2, 1) = 1 Or Mid(flgpm1, 2, 1) = 1 Then
            Form2.L11D = "1"
        Else
            Form2.L11D = "0"
        End If
        If (Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L11D = "0"
        ElseIf (Mid(flgpp1, 2, 1) = "1" Or Mid(flgpm1, 2, 1) = "1") Then
            Form2.L11D = "1"
        End If

        ' L12G uses character 1 of the first flag strings, and L12D below uses character 8 of the
        ' second ones.
        If Mid(flgpp1, 1, 1) = 1 Or Mid(flgpm1, 1, 1) = 1 Then
            Form2.L12G = "1"
        Else
            Form2.L12G = "0"
        End If
        If (Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12G = "0"
        ElseIf (Mid(flgpp1, 1, 1) = "1" Or Mid(flgpm1, 1, 1) = "1") Then
            Form2.L12G = "1"
        End If
        If Mid(flgpp2, 8, 1) = 1 Or Mid(flgpm2, 8, 1) = 1 Then
            Form2.L12D = "1"
        Else
            Form2.L12D = "0"
        End If
        If (Mid(flgpp2, 8, 1) = "1" Or Mid(flgpm2, 8, 1) = "1") And Form2.Timer2.Enabled Then
            Form2.L12D = "0"
        ElseIf (Mid(flgpp2, 8, 1) = "1" Or Mid(flgpm2, 8, 1) = "1") Then
            Form2.L12D = "1"
        End If

        ' L13 through L20 are set to "0" for every frame, so no flag from these frames can turn
        ' them on.
        Form2.L13G = "0"    'not possible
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
