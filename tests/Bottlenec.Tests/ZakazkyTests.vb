Imports System.Globalization
Imports System.Threading

Public Class ZakazkyTests

    <Fact>
    Public Sub Open_database_loads_the_orders_and_the_bottleneck_choices()
        Ui.Bezet(Sub()
                     Dim z = Formy.Zakazky
                     z.Show()
                     Assert.Empty(Ui.Krok(Sub() z.DB_open_button.PerformClick()))
                     Assert.Equal(0, z.Zakazky_tabulka.Rows.Count)
                     Assert.True(z.DB_open_button.Enabled)

                     Program1.Otevrit_databazi()
                     Assert.Equal({"ORDERID", "PARTID", "ORDSIZE", "DUEDATE", "PRIORITY"}, z.Zakazky_tabulka.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                     Assert.Equal(6, z.Zakazky_tabulka.Rows.Count)
                     Dim radek = z.Zakazky_tabulka.Rows(1)
                     Assert.Equal("2.", radek.HeaderCell.Value)
                     Assert.Equal("Z002", radek.Cells(0).Value)
                     Assert.Equal("VYR-B", radek.Cells(1).Value)
                     Assert.Equal(New Date(2027, 1, 5, 12, 0, 0), radek.Cells(3).Value)
                     Assert.Equal({"FREZA", "LAKOVNA", "PILA", "VRTACKA"}, z.Vyber_uzke_misto.Items.Cast(Of String).OrderBy(Function(s) s))
                     Assert.False(z.DB_open_button.Enabled)
                     Assert.True(z.Create_matrix_button.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Vybrat_builds_the_changeover_matrix_and_the_minimum_sequence()
        Ui.Bezet(Sub()
                     Program1.Otevrit_databazi()
                     Assert.Empty(Program1.Vybrat("FREZA"))
                     Dim z = Formy.Zakazky
                     Dim matice = z.Serizovaci_tabulka
                     Assert.Equal({"VYR-A", "VYR-B", "VYR-C", "VYR-D", "VYR-E"}, matice.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                     Assert.Equal(5, matice.Rows.Count)
                     Assert.Equal("VYR-C", matice.Rows(2).HeaderCell.Value)
                     Assert.Equal(1.25F, matice.Rows(1).Cells(0).Value)
                     Assert.Equal(0.25F, matice.Rows(2).Cells(0).Value)
                     Assert.Null(matice.Rows(0).Cells(0).Value)

                     Assert.Contains("VYR-C -> VYR-A -> VYR-E -> VYR-B -> VYR-D -> ", z.Poradi_zakazek_textbox.Text)
                     Assert.Contains("Z003 -> Z001 -> Z004 -> Z006 -> Z002 -> Z005 -> ", z.Poradi_zakazek_textbox.Text)
                     Assert.Contains("Celkový minimální přeseřizovací čas je 1,5 hodin.", z.Poradi_zakazek_textbox.Text)
                     Assert.Equal({3, 1, 4, 6, 2, 5}, z.MinReseni)
                     Assert.True(z.Optimalizace_button.Enabled)

                     ' Another bottleneck builds them afresh: PILA changes over only between VYR-A and VYR-C.
                     Program1.Vybrat("PILA")
                     Assert.Equal(5, matice.Columns.Count)
                     Assert.Equal(5, matice.Rows.Count)
                     Assert.Null(matice.Rows(1).Cells(0).Value)
                     Assert.Equal(0.5F, matice.Rows(0).Cells(2).Value)
                     Assert.StartsWith("Idealní pořadí výrobků je: " & Environment.NewLine & "VYR-A -> VYR-B -> VYR-C", z.Poradi_zakazek_textbox.Text)
                     Assert.EndsWith("Celkový minimální přeseřizovací čas je 0 hodin." & Environment.NewLine, z.Poradi_zakazek_textbox.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Vybrat_without_a_bottleneck_asks_for_one()
        Ui.Bezet(Sub()
                     Program1.Otevrit_databazi()
                     Assert.Equal({"Vyberte úzké místo!"}, Ui.Krok(Sub() Formy.Zakazky.Create_matrix_button.PerformClick()))
                     Assert.Equal(0, Formy.Zakazky.Serizovaci_tabulka.Columns.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Eight_products_give_the_warning_and_Detail_without_a_minimum_changeover_column()
        Ui.Bezet(Sub()
                     Program1.Otevrit_databazi(Program1.Databaze_s("INSERT INTO ORDER001 VALUES ('Z007', 'VYR-F', 1, '2027-01-07 10:00:00', 0), ('Z008', 'VYR-G', 1, '2027-01-07 11:00:00', 0), ('Z009', 'VYR-X', 1, '2027-01-07 12:00:00', 0); INSERT INTO PART001 VALUES ('VYR-F', 'PP-X'), ('VYR-G', 'PP-X');"))
                     Program1.Vybrat("FREZA")
                     Assert.Equal(8, Formy.Zakazky.Serizovaci_tabulka.Columns.Count)
                     Assert.StartsWith("POZOR, počet výrobků je příliš velký!", Formy.Zakazky.Poradi_zakazek_textbox.Text)

                     Formy.Zakazky.Optimalizace_button.PerformClick()
                     Formy.Optimalizace.Start_optim.PerformClick()
                     Formy.Optimalizace.Button_save_best.PerformClick()
                     Formy.Optimalizace.ShowDetail_button.PerformClick()
                     Assert.Equal(1, Formy.Detail.DetailReseni.Columns.Count)
                     Assert.Equal(4 + 9 * 4, Formy.Detail.DetailReseni.Rows.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Optimalizace_adds_production_and_due_hours_and_opens_the_window()
        Ui.Bezet(Sub()
                     Program1.Optimalizace_otevrit()
                     Dim z = Formy.Zakazky
                     Assert.Equal(7, z.Zakazky_tabulka.Columns.Count)
                     ' Z001: VYR-A takes 0,5 + 1 + 0,5 + 0,25 h a piece, 4 pieces; due 8 h after the start.
                     Assert.Equal(9.0F, z.Zakazky_tabulka.Rows(0).Cells(5).Value)
                     Assert.Equal(8.0F, z.Zakazky_tabulka.Rows(0).Cells(6).Value)
                     ' Z004 is due at 9:00, 27 h after the start.
                     Assert.Equal(27.0F, z.Zakazky_tabulka.Rows(3).Cells(6).Value)
                     Assert.True(Formy.Optimalizace.Visible)

                     Assert.Equal(6, z.PocetZakazek)
                     ' Bottleneck offsets: VYR-A enters FREZA after 0,5 h and leaves its second
                     ' FREZA step after 2 h; VYR-C passes FREZA once, from 0,25 h to 1,5 h.
                     Dim a = z.ListZakazek(0), c = z.ListZakazek(2), b = z.ListZakazek(1)
                     Assert.Equal({0, 2.0F, 8.0F}, {a.index_vyrobku, a.termin_zacatku, a.termin_konce})
                     Assert.Equal({2, 2.0F, 12.0F, 12.0F}, {c.index_vyrobku, c.termin_zacatku, c.termin_konce, c.vyroba})
                     Assert.Equal({1.0F, 6.0F}, {a.priorita, b.priorita})

                     ' A second click, an hour earlier, builds the hours and the orders afresh.
                     z.Datum_zacatku.Value = Program1.Zacatek.AddHours(-1)
                     z.Optimalizace_button.PerformClick()
                     Assert.Equal(7, z.Zakazky_tabulka.Columns.Count)
                     Assert.Equal(6, z.ListZakazek.Count)
                     Assert.Equal({9.0F, 9.0F}, {z.ListZakazek(0).termin, z.Zakazky_tabulka.Rows(0).Cells(6).Value})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Optimalizace_takes_orders_off_the_bottleneck_priority_one_and_due_dates_in_another_culture()
        Ui.Bezet(Sub()
                     Program1.Otevrit_databazi(Program1.Databaze_s("UPDATE ORDER001 SET PRIORITY = 1 WHERE ORDERID = 'Z003';"))
                     Program1.Vybrat("PILA")
                     Dim z = Formy.Zakazky
                     z.Datum_zacatku.Value = Program1.Zacatek
                     Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                     Try
                         z.Optimalizace_button.PerformClick()
                     Finally
                         Thread.CurrentThread.CurrentCulture = New CultureInfo("cs-CZ")
                     End Try
                     ' Z002 (VYR-B) never passes PILA; Z003 has priority 1, after Z002's 2.
                     Dim b = z.ListZakazek(1), c = z.ListZakazek(2)
                     Assert.Equal({0F, 0F, 1.0F}, {b.termin_zacatku, b.termin_konce, c.priorita})
                     Assert.Equal(27.0F, z.ListZakazek(3).termin)
                 End Sub)
    End Sub
End Class
