' Opens a 10400-baud exchange with address 6E while four Form2 timers are paused, reads the
' keywords and an identification frame, then restarts the timers and shows the link settings on
' Form2.
Partial Module Fiche_63

    Sub Init_Fiche_63()
        Form2.Timer4A.Interval = 2000
        Form2.Timer5A.Interval = 10000
        ' Timers 1 and 2 stay off until the exchange below finishes and are re-enabled only at its
        ' end.
        Form2.Timer1.Enabled = False
        Form2.Timer2.Enabled = False
        word1 = init_a("6E")
        dialog(10400, "6E", word1)
        Threading.Thread.Sleep(300)
        wait_00()
        keywords = read_line_obd2("> ")
        Threading.Thread.Sleep(50)
        txbyte = &H70
        FT_Write_Bytes(FT_Handle, txbyte, 1, 1)
        Threading.Thread.Sleep(100)
        Form2.TextBox_Dialog.Text = Form2.TextBox_Dialog.Text & vbCrLf & (" T KW2\ 0x70")
        read_line_obd2("> ")
        idcom = read_trame_id_6E2180()

        Form2.Timer4A.Enabled = True
        Form2.Timer5A.Enabled = True
        Form2.Timer1.Enabled = True
        Form2.Timer2.Enabled = True
        Form2.TextBox_Ad.Text = "6E"
        Form2.TextBox_Kw.Text = keywords
        Form2.TextBox_Bd.Text = "10400,N,8,1"
    End Sub

End Module
