''' <summary>
''' Test helpers: the main window of this thread, shown, a message pump for its timers and the stand-in's log.
''' </summary>
Module Station
    Public ReadOnly Property F As Form2
        Get
            ' Shown, as a user sees it: a hidden window's buttons do not click.
            Dim window = Global.XR25_PC1_335.My.MyProject.Forms.Form2
            If Not window.Visible Then window.Show()
            Return window
        End Get
    End Property

    ''' <summary>Pumps the window's messages until done() or the seconds have passed.</summary>
    Public Sub Pump(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 120)
        Dim limit = Now.AddSeconds(seconds)
        While Not done() And Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The stand-in's log lines written from now on, read by the returned function.</summary>
    Public Function LogFromNow() As Func(Of String())
        Dim path = Environment.GetEnvironmentVariable("FTD2XX_LOG")
        Dim start = If(IO.File.Exists(path), IO.File.ReadAllLines(path).Length, 0)
        Return Function() IO.File.ReadAllLines(path).Skip(start).ToArray()
    End Function
End Module
