Public Class HelpTests

    <Fact>
    Public Sub Help_menu_in_Zakazky_opens_its_help_text()
        Ui.Bezet(Sub()
                     Formy.Zakazky.Show()
                     Ui.Overit_okno(Formy.Zakazky.miHelpZakazky, Function() Formy.Help_Zakazky, "Otevřít databázi")
                 End Sub)
    End Sub

    <Fact>
    Public Sub Help_menu_in_Optimalizace_opens_its_help_text()
        Ui.Bezet(Sub()
                     Formy.Optimalizace.Show()
                     Ui.Overit_okno(Formy.Optimalizace.NápovědaToolStripMenuItem, Function() Formy.Help_Optimalizace, "Kroků do konce algoritmu")
                 End Sub)
    End Sub

    <Fact>
    Public Sub Help_menu_in_Detail_opens_its_help_text()
        Ui.Bezet(Sub()
                     Dim d = DetailTests.Otevrit_detail()
                     Ui.Overit_okno(d.NápovědaToolStripMenuItem, Function() Formy.Help_Detail, "1-2-3-4")
                 End Sub)
    End Sub
End Class
