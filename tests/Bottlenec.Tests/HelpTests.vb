Public Class HelpTests

    Private Shared Sub Overit_napovedu(menu As ToolStripMenuItem, okno As Func(Of Form), text As String)
        menu.PerformClick()
        Dim napoveda = okno()
        Assert.True(napoveda.Visible)
        Assert.Contains(text, napoveda.Controls("Label1").Text)
        CType(napoveda.Controls("Button1"), Button).PerformClick()
        Assert.True(napoveda.IsDisposed)
    End Sub

    <Fact>
    Public Sub Help_menu_in_Zakazky_opens_its_help_text()
        Ui.Bezet(Sub()
                     Formy.Zakazky.Show()
                     Overit_napovedu(Formy.Zakazky.miHelpZakazky, Function() Formy.Help_Zakazky, "Otevřít databázi")
                 End Sub)
    End Sub

    <Fact>
    Public Sub Help_menu_in_Optimalizace_opens_its_help_text()
        Ui.Bezet(Sub()
                     Formy.Optimalizace.Show()
                     Overit_napovedu(Formy.Optimalizace.NápovědaToolStripMenuItem, Function() Formy.Help_Optimalizace, "Kroků do konce algoritmu")
                 End Sub)
    End Sub
End Class
