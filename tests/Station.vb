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

    ''' <summary>Closes this thread's main window: the next use of F opens a new one, with no fiche running.</summary>
    Public Sub Fresh()
        Global.XR25_PC1_335.My.MyProject.Forms.Form2 = Nothing
    End Sub

    ''' <summary>Lets a timer of the window tick once.</summary>
    Public Sub Tick(ByVal timer As Timer)
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(timer, {EventArgs.Empty})
    End Sub

    ''' <summary>A click on a cell of a grid.</summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>Keys typed on the window.</summary>
    Public Sub Type(ByVal keys As String)
        Dim press = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each key In keys
            press.Invoke(F, {New KeyPressEventArgs(key)})
        Next
    End Sub

    ''' <summary>The colour of lamp name (as "6G") of the bargraph.</summary>
    Public Function Lamp(ByVal name As String) As Color
        Return F.Panel_Lamps.Controls("Lamp" & name).BackColor
    End Function

    ''' <summary>The frames sent, in the stand-in's log lines.</summary>
    Public Function Sent(ByVal lines As String()) As String()
        Return lines.Where(Function(l) l.StartsWith("sent: ")).Select(Function(l) l.Substring(6)).ToArray()
    End Function

    ''' <summary>Puts the vehicle of these lines behind the interface until disposed.</summary>
    Public Function Vehicle(ByVal ParamArray lines As String()) As IDisposable
        Return New VehicleFile(lines)
    End Function

    ''' <summary>Puts the vehicle of this file of the tests behind the interface until disposed.</summary>
    Public Function VehicleOf(ByVal name As String) As IDisposable
        Dim folder = IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("FTD2XX_VEHICLE"))
        Return New VehicleFile(IO.File.ReadAllLines(IO.Path.Combine(folder, name)))
    End Function

    Private Class VehicleFile
        Implements IDisposable
        Private ReadOnly before As String = Environment.GetEnvironmentVariable("FTD2XX_VEHICLE")
        Public Sub New(lines As String())
            Dim path = IO.Path.GetTempFileName()
            IO.File.WriteAllLines(path, lines)
            Environment.SetEnvironmentVariable("FTD2XX_VEHICLE", path)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            IO.File.Delete(Environment.GetEnvironmentVariable("FTD2XX_VEHICLE"))
            Environment.SetEnvironmentVariable("FTD2XX_VEHICLE", before)
        End Sub
    End Class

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

''' <summary>A test class whose tests run with tests/vehicle2.txt behind the interface.</summary>
Public MustInherit Class OnVehicle2
    Implements IDisposable
    Private ReadOnly vehicle2 As IDisposable = VehicleOf("vehicle2.txt")

    Public Sub Dispose() Implements IDisposable.Dispose
        vehicle2.Dispose()
    End Sub
End Class
