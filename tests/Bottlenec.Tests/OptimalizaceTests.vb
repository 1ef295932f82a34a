Public Class OptimalizaceTests

    Private Shared Function Hodnoty(radek As DataGridViewRow) As Single()
        Return radek.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(c) CSng(c.Value)).ToArray()
    End Function

    <Fact>
    Public Sub Start_runs_the_genetic_algorithm_and_lists_the_final_population_by_criterion()
        Ui.Bezet(Sub()
                     Program1.Optimalizace_otevrit()
                     Dim o = Formy.Optimalizace
                     o.Start_optim.PerformClick()
                     Assert.Equal(10, o.Tabulka_reseni.Rows.Count)
                     Assert.Equal(11, o.Tabulka_reseni.Columns.Count)
                     Dim predchozi = Single.MinValue
                     For Each radek As DataGridViewRow In o.Tabulka_reseni.Rows
                         Dim poradi = CStr(radek.Cells(0).Value).Split("-"c).Select(Function(s) CInt(s))
                         Assert.Equal({1, 2, 3, 4, 5, 6}, poradi.OrderBy(Function(n) n))
                         Dim h = Hodnoty(radek)
                         ' Criterion = 0,1 x changeover + 0,9 x weighted delay.
                         Assert.Equal(0.1 * h(0) + 0.9 * h(8), h(9), 3)
                         Assert.True(h(9) >= predchozi)
                         predchozi = h(9)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub Start_with_two_orders_crosses_them_over()
        Ui.Bezet(Sub()
                     Program1.Otevrit_databazi(Program1.Databaze_s("DELETE FROM ORDER001 WHERE ORDERID NOT IN ('Z001', 'Z002');"))
                     Program1.Vybrat("FREZA")
                     Formy.Zakazky.Optimalizace_button.PerformClick()
                     Dim o = Formy.Optimalizace
                     o.Start_optim.PerformClick()
                     Assert.Equal(10, o.Tabulka_reseni.Rows.Count)
                     Assert.All(o.Tabulka_reseni.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Contains(CStr(r.Cells(0).Value), {"1-2", "2-1"}))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Criterion_weighs_changeover_and_the_priority_weighted_delay_over_the_tolerance()
        Ui.Bezet(Sub()
                     Program1.Optimalizace_otevrit()
                     Dim o = Formy.Optimalizace
                     Dim poradi = {3, 1, 4, 6, 2, 5}
                     o.Start_optim.PerformClick()
                     ' Delays along 3-1-4-6-2-5: 0; 11,25; -5,25; -4,75; 30 (priority 2, weight 6); 27.
                     ' Z003 holds FREZA for 10 h, from 0,25 h to 1,5 h of each piece.
                     Assert.Equal(1.5F, o.Spocitat_dobu_preserizeni(poradi))
                     Assert.Equal(218.25F, o.Spocitat_celkove_zpozdeni(poradi))
                     Assert.Equal(0.1 * 1.5 + 0.9 * 218.25, o.Spocitat_hodnotu_kritfce(poradi), 3)
                     ' A delay below the tolerance adds nothing; one at or above it adds in full.
                     o.Tolerance_textbox.Text = "27"
                     o.Start_optim.PerformClick()
                     Assert.Equal(207.0F, o.Spocitat_celkove_zpozdeni(poradi))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Saving_the_best_adds_a_row_each_time_and_clearing_empties_the_table()
        Ui.Bezet(Sub()
                     Program1.Optimalizace_otevrit()
                     Dim o = Formy.Optimalizace
                     Assert.Equal({"Nejdříve je potřeba spustit genetický algoritmus a vytvořit tak konečnou populaci!"}, Ui.Krok(Sub() o.Button_save_best.PerformClick()))
                     Assert.Equal(0, o.Tabulka_nejlepsich.Rows.Count)

                     o.Start_optim.PerformClick()
                     o.Button_save_best.PerformClick()
                     o.Start_optim.PerformClick()
                     o.Button_save_best.PerformClick()
                     Assert.Equal(2, o.Tabulka_nejlepsich.Rows.Count)
                     Assert.Equal("2.", o.Tabulka_nejlepsich.Rows(1).HeaderCell.Value)
                     For i = 0 To 10
                         Assert.Equal(o.Tabulka_reseni.Rows(0).Cells(i).Value, o.Tabulka_nejlepsich.Rows(1).Cells(i).Value)
                     Next

                     o.Button2.PerformClick()
                     Assert.Equal(0, o.Tabulka_nejlepsich.Rows.Count)
                     Assert.Equal(0, o.Tabulka_nejlepsich.Columns.Count)
                 End Sub)
    End Sub
End Class
