Public Class AboutTests

    <Fact>
    Public Sub About_menu_in_Zakazky_opens_the_window_and_its_button_closes_it()
        Ui.Bezet(Sub()
                     Formy.Zakazky.Show()
                     Ui.Overit_okno(Formy.Zakazky.miAbout, Function() Formy.About, "Bottlenec")
                 End Sub)
    End Sub
End Class
