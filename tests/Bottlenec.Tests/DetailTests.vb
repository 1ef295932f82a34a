Public Class DetailTests

    ''' <summary>One saved solution, then Detail opened from Optimalizace.</summary>
    Friend Shared Function Otevrit_detail() As Bottlenec.Detail
        Program1.Optimalizace_otevrit()
        Formy.Optimalizace.Start_optim.PerformClick()
        Formy.Optimalizace.Button_save_best.PerformClick()
        Formy.Optimalizace.ShowDetail_button.PerformClick()
        Return Formy.Detail
    End Function

    <Fact>
    Public Sub Detail_shows_the_saved_and_the_minimum_changeover_solutions_with_their_schedule()
        Ui.Bezet(Sub()
                     Dim d = Otevrit_detail()
                     Dim tabulka = d.DetailReseni
                     Assert.True(d.Visible)
                     Assert.Equal(2, tabulka.Columns.Count)
                     Assert.Equal(4 + 6 * 4, tabulka.Rows.Count)
                     Dim nejlepsi = Formy.Optimalizace.Tabulka_nejlepsich.Rows(0)
                     Assert.Contains(CStr(nejlepsi.Cells(0).Value), tabulka.Columns(0).HeaderText)
                     Assert.Equal(nejlepsi.Cells(10).Value, tabulka.Rows(0).Cells(0).Value)

                     ' The minimum-changeover column, 3-1-4-6-2-5 from 5. 1. 2027 6:00.
                     Assert.Contains("3-1-4-6-2-5", tabulka.Columns(1).HeaderText)
                     Assert.Equal({1.5F, 218.25F, 39.0F}, {tabulka.Rows(1).Cells(1).Value, tabulka.Rows(2).Cells(1).Value, tabulka.Rows(3).Cells(1).Value})
                     Assert.Equal("Z002" & Environment.NewLine & "Začátek práce", tabulka.Rows(8).HeaderCell.Value)
                     ' Z002: starts after 27 h, takes 9 h, is due at 12:00 and 30 h late.
                     Assert.Equal(New Date(2027, 1, 6, 9, 0, 0), tabulka.Rows(8).Cells(1).Value)
                     Assert.Equal(New Date(2027, 1, 6, 18, 0, 0), tabulka.Rows(9).Cells(1).Value)
                     Assert.Equal(New Date(2027, 1, 5, 12, 0, 0), tabulka.Rows(10).Cells(1).Value)
                     Assert.Equal(30.0F, tabulka.Rows(11).Cells(1).Value)
                     ' Z001 starts once Z003 has held FREZA for 10 h and VYR-C is changed over to VYR-A.
                     Assert.Equal(New Date(2027, 1, 5, 16, 15, 0), tabulka.Rows(4).Cells(1).Value)

                     Dim serie = d.Graf_reseni.Series
                     Assert.Equal(7, serie.Count)
                     Assert.Equal(1.5, serie("Celkový přeseřizovací čas [h]").Points(1).YValues(0))
                     Assert.Equal(30.0, serie("Zpoždění zakázky Z002 [h]").Points(1).YValues(0))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Own_solution_becomes_a_new_column_and_chart_points()
        Ui.Bezet(Sub()
                     Dim d = Otevrit_detail()
                     d.Reseni_textbox.Text = "6-5-4-3-2-1"
                     Assert.Empty(Ui.Krok(Sub() d.Add_solution_button.PerformClick()))
                     Assert.Equal(3, d.DetailReseni.Columns.Count)
                     Assert.Contains("6-5-4-3-2-1", d.DetailReseni.Columns(2).HeaderText)
                     Assert.Equal(Formy.Optimalizace.Spocitat_hodnotu_kritfce({6, 5, 4, 3, 2, 1}), d.DetailReseni.Rows(0).Cells(2).Value)
                     ' Z006 goes first and starts at once.
                     Assert.Equal(Program1.Zacatek, d.DetailReseni.Rows(24).Cells(2).Value)
                     Assert.Equal(3, d.Graf_reseni.Series("Zpoždění zakázky Z001 [h]").Points.Count)
                 End Sub)
    End Sub

    <Theory>
    <InlineData("1-2-3")>
    <InlineData("1-2-3-4-5-6-7")>
    <InlineData("1-1-3-4-5-6")>
    Public Sub Malformed_own_solution_gives_the_error_and_leaves_no_column(reseni As String)
        Ui.Bezet(Sub()
                     Dim d = Otevrit_detail()
                     d.Reseni_textbox.Text = reseni
                     Dim zpravy = Ui.Krok(Sub() d.Add_solution_button.PerformClick())
                     Assert.StartsWith("CHYBA! ", Assert.Single(zpravy))
                     Assert.Equal(2, d.DetailReseni.Columns.Count)
                     Assert.Equal(2, d.Graf_reseni.Series("Zpoždění zakázky Z001 [h]").Points.Count)
                 End Sub)
    End Sub
End Class
