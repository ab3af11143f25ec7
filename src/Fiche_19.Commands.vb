' Sends fixed or computed hex frames through write_trame for one test sheet, triggered either by a
' click on column 4 of a grid row or by a key code waiting in Form2.key_c. Both methods choose
' most frames by the exact text of Form2.ComboBox_Soft, so the same row or key can send different
' bytes per variant. The computed frames append the value typed in Grid_OBD_Op row 3, cell 2 to a
' prefix, followed by cs of that combined string. Handled keys, and the row 3 click, beep and set
' key_c to a single space so the pending code is consumed.
Partial Module Fiche_19


    ''' <summary>
    ''' Only column 4 reacts. Rows 0–2 and 6 send the same frame whatever the variant, while rows
    ''' 3–5 depend on the selected software text. The conditions use And, so both comparisons are
    ''' always evaluated.
    ''' </summary>
    Public Sub OUTPUT_FICHE_19(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        '*********************************************
        '   DEPART DAV
        '*********************************************
        If e.ColumnIndex = 4 And e.RowIndex = 0 Then
            ' Appends a grid row holding "3F", an empty cell and "-" before sending, so the grid
            ' gains a row on each click of row 0.
            Form2.Grid_OBD_Op.Rows.Add("3F", "", "-")
            write_trame("024547")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 1 Then
            write_trame("023F41")
        End If
        If e.ColumnIndex = 4 And e.RowIndex = 2 Then
            ' Row 2 appends an empty grid row before its frame, the same way row 0 does.
            Form2.Grid_OBD_Op.Rows.Add()
            write_trame("024446")
        End If
        ' Each variant block is a separate If on exact text, so a selection that matches none of
        ' the four strings sends nothing for rows 3–5.
        If Form2.ComboBox_Soft.Text = "DAV X54" Then

            If e.ColumnIndex = 4 And e.RowIndex = 3 Then
                Dim up As String = ""
                ' Cell Value is an Object assigned to String. An empty cell gives Nothing, which
                ' concatenates as an empty string, so the frame then becomes "0543" followed by
                ' cs("0543").
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("0543" & up & cs("0543" & up))
                Beep()
                ' Clearing key_c here keeps key_fiche_19 from also acting on a code left over from
                ' before the click.
                Form2.key_c = " "
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 4 Then
                write_trame("026264")
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 5 Then
                write_trame("026567")
            End If
        End If
        '*********************************************
        '   DEPART DAV X54 PH2
        '*********************************************
        If Form2.ComboBox_Soft.Text = "DAV X54 PH2" Then

            ' Same row 3 pattern as above, but with the "064001" prefix. For example, up = "12"
            ' sends "06400112" followed by cs("06400112").
            If e.ColumnIndex = 4 And e.RowIndex = 3 Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("064001" & up & cs("064001" & up))
                Beep()
                Form2.key_c = " "
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 4 Then
                write_trame("03610467")
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 5 Then
                write_trame("03610568")
            End If
        End If
        '********************************************
        '   DEPART DAV X56
        '********************************************
        If Form2.ComboBox_Soft.Text = "DAV X56" Then

            ' X56 and X56 PH2 send identical frames for rows 3–5 from this handler.
            If e.ColumnIndex = 4 And e.RowIndex = 3 Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("064000" & up & cs("064000" & up))
                Beep()
                Form2.key_c = " "
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 4 Then
                write_trame("03610064")
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 5 Then
                write_trame("03610165")
            End If
        End If

        '********************************************
        '   DEPART DAV X56 PH2
        '********************************************
        If Form2.ComboBox_Soft.Text = "DAV X56 PH2" Then

            If e.ColumnIndex = 4 And e.RowIndex = 3 Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("064000" & up & cs("064000" & up))
                Beep()
                Form2.key_c = " "
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 4 Then
                write_trame("03610064")
            End If
            If e.ColumnIndex = 4 And e.RowIndex = 5 Then
                write_trame("03610165")
            End If
        End If
        ' Row 6 sits outside every variant block, so it sends "026062" for any selection,
        ' including one that matches none.
        If e.ColumnIndex = 4 And e.RowIndex = 6 Then
            write_trame("026062")
        End If

    End Sub

    ''' <summary>
    ''' Acts on the key code last stored in Form2.key_c. Because each match sets key_c to " ", every
    ''' later comparison in the same call fails, so at most one key is handled per call. For
    ''' example, with "DAV X54" selected and key_c = "G01*", it beeps, clears key_c and sends
    ''' "026466". A code that no branch recognises is left in key_c unchanged.
    ''' </summary>
    Public Sub key_fiche_19()
        '*********************************************
        '   DEPART DAV X54
        '*********************************************
        If Form2.ComboBox_Soft.Text = "DAV X54" Then


            ' "G4*" is recognised only under DAV X54 and sends the same frame as clicking row 4
            ' for that variant.
            If Form2.key_c = "G4*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026264")
            End If

            If Form2.key_c = "G01*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026466")
            End If
            If Form2.key_c = "G02*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026567")
            End If
            If Form2.key_c = "G03*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If


            ' G72* builds the same frame as the row 3 click for this variant, reading the current
            ' row 3 value at the moment the key arrives.
            If Form2.key_c = "G72*" Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("0543" & up & cs("0543" & up))
                Beep()
                Form2.key_c = " "
            End If
            ' These codes are only acknowledged: they beep and clear key_c without sending a
            ' frame.
            If Form2.key_c = "G73*" Then
                Beep()
                Form2.key_c = " "
            End If
            If Form2.key_c = "G74**" Then
                Beep()
                Form2.key_c = " "
            End If
            If Form2.key_c = "G74*4*" Then
                Beep()
                Form2.key_c = " "
            End If
        End If
        '*********************************************
        '   DEPART DAV X54 PH2
        '*********************************************
        If Form2.ComboBox_Soft.Text = "DAV X54 PH2" Then
            ' Under X54 PH2, G01*, G02* and G03* all send "026062", the frame that a click on row
            ' 6 sends.
            If Form2.key_c = "G01*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If
            If Form2.key_c = "G02*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If
            If Form2.key_c = "G03*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If
            If Form2.key_c = "G72*" Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("064001" & up & cs("064001" & up))
                Beep()
                Form2.key_c = " "
            End If
            If Form2.key_c = "G73*" Then
                Beep()
                Form2.key_c = " "
            End If

        End If

        '*********************************************
        '   DEPART DAV X56
        '*********************************************
        If Form2.ComboBox_Soft.Text = "DAV X56" Then


            ' X56 likewise maps G01*–G03* to the single frame "026062".
            If Form2.key_c = "G01*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If
            If Form2.key_c = "G02*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If
            If Form2.key_c = "G03*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If

            If Form2.key_c = "G72*" Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("064000" & up & cs("064000" & up))
                Beep()
                Form2.key_c = " "
            End If
            If Form2.key_c = "G73*" Then
                Beep()
                Form2.key_c = " "
            End If
        End If
        '*********************************************
        '   DEPART DAV X56 PH2
        '*********************************************
        If Form2.ComboBox_Soft.Text = "DAV X56 PH2" Then


            ' Here G01* and G02* send the same frames as clicking rows 4 and 5 for this variant.
            If Form2.key_c = "G01*" Then
                Beep()
                Form2.key_c = " "
                write_trame("03610064")
            End If
            If Form2.key_c = "G02*" Then
                Beep()
                Form2.key_c = " "
                write_trame("03610165")
            End If
            If Form2.key_c = "G03*" Then
                Beep()
                Form2.key_c = " "
                write_trame("026062")
            End If

            ' This uses the "064001" prefix, whereas the row 3 click under "DAV X56 PH2" uses
            ' "064000", so the key and the click send different frames for the same value.
            If Form2.key_c = "G72*" Then
                Dim up As String = ""
                up = Form2.Grid_OBD_Op.Rows(3).Cells(2).Value
                write_trame("064001" & up & cs("064001" & up))
                Beep()
                Form2.key_c = " "
            End If
            ' G73* under X56 PH2 only beeps and clears key_c.
            If Form2.key_c = "G73*" Then
                Beep()
                Form2.key_c = " "
            End If
        End If

    End Sub

End Module
