' Handles a grid cell event by passing a fixed string to write_trame for column 4, rows 0 or 1.
Partial Module Fiche_63

    '---------------------------------
    'OUTPUT

    Public Sub OUTPUT_FICHE_63(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        If e.ColumnIndex = 4 And e.RowIndex = 0 Then write_trame("024547")
        ' Any other cell sends nothing.
        If e.ColumnIndex = 4 And e.RowIndex = 1 Then write_trame("023F41")


    End Sub

End Module
