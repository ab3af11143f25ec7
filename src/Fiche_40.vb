' Runs a setup exchange at address "32" and 10400 baud while Form2's Timer1 and Timer2 are paused,
' reads the keywords, then restarts all four timers, shows the settings on Form2 and calls
' read_trame_3231.
Partial Module Fiche_40
    Sub Init_Fiche_40()
        With Form2
            .Timer4A.Interval = 3000
            .Timer5A.Interval = 6000
            .Timer1.Enabled = False
            .Timer2.Enabled = False
        End With

        word1 = init_a("32")
        dialog(10400, "32", word1)
        Threading.Thread.Sleep(300)
        wait_00()
        ' Reads up to the "> " prompt; this text fills TextBox_Kw.
        keywords = read_line_obd2("> ")
        Threading.Thread.Sleep(50)

        With Form2
            .Timer4A.Enabled = True
            .Timer5A.Enabled = True
            .Timer1.Enabled = True
            .Timer2.Enabled = True
            .TextBox_Ad.Text = "32"
            .TextBox_Kw.Text = keywords
            .TextBox_Bd.Text = "10400,N,8,1"
        End With
        read_trame_3231()

    End Sub


End Module
