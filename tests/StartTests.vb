''' <summary>
''' Checks that the application's startup makes Form2 the main window, through a subclass that
''' exposes the protected OnCreateMainForm and MainForm.
''' </summary>
Public Class StartTests
    Private Class Start
        Inherits Global.XR25_PC1_335.My.MyApplication
        Public Function MainWindow() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub The_start_opens_Form2_as_the_main_window()
        Dim window = New Start().MainWindow()
        Assert.Same(Global.XR25_PC1_335.My.MyProject.Forms.Form2, window)
        window.Show()
        Assert.True(window.Visible)
        Assert.Equal(14, Global.XR25_PC1_335.My.MyProject.Forms.Form2.ComboBox_Page.Items.Count)
        window.Close()
    End Sub
End Class
