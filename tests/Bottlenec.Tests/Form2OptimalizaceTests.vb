Public Class Form2OptimalizaceTests

    ''' <summary>The typed orders handed on to the Optimalizace window.</summary>
    Private Shared Function Optimalizace_otevrit() As Bottlenec.Optimalizace
        Program2.Matice_zadat()
        Program2.Doby_zadat()
        Formy.Form2.Button_optimalizace.PerformClick()
        Return Formy.Optimalizace
    End Function

    <Fact>
    Public Sub Typed_orders_are_optimised_saved_and_shown_in_Detail()
        Ui.Bezet(Sub()
                     Dim o = Optimalizace_otevrit()
                     Assert.True(o.Visible)
                     o.Start_optim.PerformClick()
                     ' 0,1 x changeover hours + 0,9 x the positive delays, as in Graf's table.
                     Dim kriterium As New Dictionary(Of String, Double) From {
                         {"1-2-3", 0.1 * 0.75 + 0.9 * 3.75}, {"1-3-2", 0.1 * 2.5 + 0.9 * 3.5}, {"2-1-3", 0.1 * 1.75 + 0.9 * 6.5},
                         {"2-3-1", 0.1 * 35 / 60 + 0.9 * (1.25 + 2.5 + 1 / 12)}, {"3-1-2", 0.1 * 50 / 60 + 0.9 * 5 / 6}, {"3-2-1", 0.1 * 2.25 + 0.9 * 4.25}}
                     Assert.Equal(10, o.Tabulka_reseni.Rows.Count)
                     For Each radek As DataGridViewRow In o.Tabulka_reseni.Rows
                         Assert.Equal(kriterium(CStr(radek.Cells(0).Value)), CSng(radek.Cells(7).Value), 3)
                     Next

                     o.Button_save_best.PerformClick()
                     o.ShowDetail_button.PerformClick()
                     Dim d = Formy.Detail
                     Assert.Equal({"Zakázka číslo 1" & Environment.NewLine & "Začátek práce"}, {d.DetailReseni.Rows(4).HeaderCell.Value})
                     Assert.Contains(CStr(o.Tabulka_nejlepsich.Rows(0).Cells(0).Value), d.DetailReseni.Columns(0).HeaderText)
                     ' The least changeover, 2-3-1: order 1 starts after 3 h + 15 min + 1 h + 20 min.
                     Assert.Contains("2-3-1", d.DetailReseni.Columns(1).HeaderText)
                     Assert.Equal(35 / 60, CSng(d.DetailReseni.Rows(1).Cells(1).Value), 4)
                     Assert.Equal(4.5833, (CDate(d.DetailReseni.Rows(4).Cells(1).Value) - Formy.Zakazky.Datum_zacatku.Value).TotalHours, 3)
                     Assert.Equal(2.5833, CSng(d.DetailReseni.Rows(7).Cells(1).Value), 3)
                     Assert.Equal(2, d.Graf_reseni.Series("Zpoždění zakázky Zakázka číslo 3 [h]").Points.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Optimalizace_after_Graf_still_hands_on_the_orders()
        Ui.Bezet(Sub()
                     Program2.Graf_otevrit()
                     Formy.Form2.Button_optimalizace.PerformClick()
                     Assert.Equal(3, Formy.Zakazky.PocetZakazek)
                     Assert.Equal({2, 3, 1}, Formy.Zakazky.MinReseni)
                 End Sub)
    End Sub
End Class
