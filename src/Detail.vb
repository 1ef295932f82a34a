' Shows a side-by-side comparison grid and chart of production sequences. The grid gets one column
' per row of Optimalizace.Tabulka_nejlepsich, an optional minimum-changeover column, and any
' sequences the user types in. Every column is filled the same way: Rozdelit_retezec parses a
' sequence string such as 3-1-2 into jmeno, Spocitat_zpozdeni fills the shared arrays zacatek,
' Konec, termin, zpozdeni and celkova_doba_vyroby, and the caller copies them into the grid before
' the next sequence overwrites them. Vykreslit_graf rebuilds the whole chart from the grid after
' each change.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class Detail
    ''' <summary>
    ''' Order numbers of the sequence last parsed by Rozdelit_retezec, one per position and 1-based;
    ''' a position is 0 where the input had fewer pieces than orders.
    ''' </summary>
    Dim jmeno() As Integer
    Dim pocetzakazek As Integer
    ''' <summary>
    ''' These four arrays are indexed by position in the sequence, not by order number. They hold
    ''' hours relative to datum, and Spocitat_zpozdeni reallocates them on every call.
    ''' </summary>
    Dim zpozdeni() As Single
    Dim zacatek() As Single
    Dim Konec() As Single
    Dim termin() As Single
    ''' <summary>
    ''' Start of work taken from Zakazky; every hour offset is shown as datum plus that offset.
    ''' </summary>
    Dim datum As Date
    ''' <summary>
    ''' Hours from the first order's start to the end of the last order, set by Spocitat_zpozdeni.
    ''' </summary>
    Dim celkova_doba_vyroby As Single


    Private Sub Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------
        'Kopiruji poloze tlacitka z Optimalizace, nastavuji jeho polohu
        Dim poloha_tlacitka As Point
        Dim zjisteni_sirky_displeje As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim zjisteni_vysky_displeje As Integer = Screen.PrimaryScreen.Bounds.Height
        ' On a 1920x1080 screen the button lands at (1570, 505), and the text box 200 px to its
        ' left at (1370, 505).
        poloha_tlacitka.X = zjisteni_sirky_displeje - 100 - 250
        poloha_tlacitka.Y = (zjisteni_vysky_displeje - 70) / 2

        Me.Add_solution_button.Location = poloha_tlacitka
        poloha_tlacitka.X = poloha_tlacitka.X - 200
        Me.Reseni_textbox.Location = poloha_tlacitka

        '-----------------------------------------------------------------------
        'Vytvorení sloupců
        Dim index_posledniho_nej As Integer = Optimalizace.Tabulka_nejlepsich.Columns.Count - 1
        Dim jmeno_kombinace As String

        datum = Zakazky.Zacatek_prace

        pocetzakazek = Zakazky.Zakazky_tabulka.Rows.Count
        ' Also the index of the minimum-changeover column, since that column is added right after
        ' the one column per best solution.
        Dim pocet_reseni = Optimalizace.Tabulka_nejlepsich.Rows.Count

        ' Column i matches row i of Tabulka_nejlepsich, so the fill loop below can use the same
        ' index for both.
        For i = 0 To Optimalizace.Tabulka_nejlepsich.Rows.Count - 1
            jmeno_kombinace = Optimalizace.Tabulka_nejlepsich.Rows(i).Cells(0).Value
            DetailReseni.Columns.Add("Jmeno", "Kombinace" & Environment.NewLine & jmeno_kombinace)
            DetailReseni.Columns.Item(i).Width = 150
        Next

        'Vytvoreni radku
        DetailReseni.Rows.Add()
        DetailReseni.Rows.Add()
        DetailReseni.Rows.Add()
        DetailReseni.Rows.Add()

        ' Rows 0 to 3 are summaries; the per-order blocks start at row 4.
        DetailReseni.Rows.Item(0).HeaderCell.Value = "Hodnota kriteriální funkce"
        DetailReseni.Rows.Item(1).HeaderCell.Value = "Celkový přeseřizovací čas [h]"
        DetailReseni.Rows.Item(2).HeaderCell.Value = "Celkové zpoždění [h]"
        DetailReseni.Rows.Item(3).HeaderCell.Value = "Celková doba výroby [h]"

        ' Each order gets a block of four rows starting at 4 + 4*i, in Zakazky_tabulka row order,
        ' so order 3 (i = 2) uses rows 12 to 15 for start, finish, due date and delay.
        For i = 0 To pocetzakazek - 1
            DetailReseni.Rows.Add()
            DetailReseni.Rows.Add()
            DetailReseni.Rows.Add()
            DetailReseni.Rows.Add()
            DetailReseni.Rows(4 + i * 4).Height = 50
            DetailReseni.Rows(5 + i * 4).Height = 50
            DetailReseni.Rows(6 + i * 4).Height = 50
            DetailReseni.Rows(7 + i * 4).Height = 50
            '4 = pocet radku vlastni u dole
            DetailReseni.Rows(4 + i * 4).HeaderCell.Value = Zakazky.Zakazky_tabulka.Rows.Item(i).Cells(0).Value & Environment.NewLine & "Začátek práce"
            DetailReseni.Rows(5 + i * 4).HeaderCell.Value = Zakazky.Zakazky_tabulka.Rows.Item(i).Cells(0).Value & Environment.NewLine & "Dokončení zakázky"
            DetailReseni.Rows(6 + i * 4).HeaderCell.Value = Zakazky.Zakazky_tabulka.Rows.Item(i).Cells(0).Value & Environment.NewLine & "Termín zakázky"
            DetailReseni.Rows(7 + i * 4).HeaderCell.Value = Zakazky.Zakazky_tabulka.Rows.Item(i).Cells(0).Value & Environment.NewLine & "Zpoždění [hod]"
        Next

        '-----------------------------------------------------------------------
        'Nyní naplnění řešením z tabulky nejlepších
        For i = 0 To Optimalizace.Tabulka_nejlepsich.Rows.Count - 1
            jmeno_kombinace = Optimalizace.Tabulka_nejlepsich.Rows(i).Cells(0).Value
            ' Row 0 takes the best table's last column and row 2 its second-to-last column,
            ' matching the row headers; row 1 takes column 1.
            DetailReseni.Rows.Item(0).Cells(i).Value = Optimalizace.Tabulka_nejlepsich.Rows(i).Cells(index_posledniho_nej).Value
            DetailReseni.Rows.Item(1).Cells(i).Value = Optimalizace.Tabulka_nejlepsich.Rows(i).Cells(1).Value
            DetailReseni.Rows.Item(2).Cells(i).Value = Optimalizace.Tabulka_nejlepsich.Rows(i).Cells(index_posledniho_nej - 1).Value

            Rozdelit_retezec(jmeno_kombinace)   'output - do array "jmeno"
            ' Must come after the parse: it reads the fresh jmeno and refills the position arrays
            ' that the loop below reads.
            Spocitat_zpozdeni(jmeno)

            For j = 0 To pocetzakazek - 1
                ' Position j holds order jmeno(j), so its values go to that order's block: for
                ' sequence 3-1-2, position 0 writes rows 12 to 15.
                DetailReseni.Rows(4 + (jmeno(j) - 1) * 4).Cells(i).Value = datum.AddHours(zacatek(j))
                DetailReseni.Rows(5 + (jmeno(j) - 1) * 4).Cells(i).Value = datum.AddHours(Konec(j))
                DetailReseni.Rows(6 + (jmeno(j) - 1) * 4).Cells(i).Value = datum.AddHours(termin(j))
                DetailReseni.Rows(7 + (jmeno(j) - 1) * 4).Cells(i).Value = zpozdeni(j)
            Next
            DetailReseni.Rows(3).Cells(i).Value = celkova_doba_vyroby
        Next


        '-----------------------------------------------------------------------
        'Nyni do posledního sloupce minimálního řešení
        ' From 8 products Zakazky finds no minimum-changeover solution, so there is no column for it.
        If Zakazky.MinReseni IsNot Nothing Then
            ' The name is built from the array, because this solution has no row and no name
            ' string in the best table.
            jmeno_kombinace = Vytvorit_jmeno(Zakazky.MinReseni)

            DetailReseni.Columns.Add("Jmeno", "Minimální přeseřízení" & Environment.NewLine & " Kombinace" & Environment.NewLine & jmeno_kombinace)
            DetailReseni.Columns.Item(pocet_reseni).Width = 150

            Spocitat_zpozdeni(Zakazky.MinReseni)

            ' These values are computed by Optimalizace from the array, except row 1, which comes
            ' from Zakazky.min.
            DetailReseni.Rows(0).Cells(pocet_reseni).Value = Optimalizace.Spocitat_hodnotu_kritfce(Zakazky.MinReseni)
            DetailReseni.Rows(1).Cells(pocet_reseni).Value = Zakazky.min
            DetailReseni.Rows(2).Cells(pocet_reseni).Value = Optimalizace.Spocitat_celkove_zpozdeni(Zakazky.MinReseni)

            For i = 0 To pocetzakazek - 1
                DetailReseni.Rows(4 + (Zakazky.MinReseni(i) - 1) * 4).Cells(pocet_reseni).Value = datum.AddHours(zacatek(i))
                DetailReseni.Rows(5 + (Zakazky.MinReseni(i) - 1) * 4).Cells(pocet_reseni).Value = datum.AddHours(Konec(i))
                DetailReseni.Rows(6 + (Zakazky.MinReseni(i) - 1) * 4).Cells(pocet_reseni).Value = datum.AddHours(termin(i))
                DetailReseni.Rows(7 + (Zakazky.MinReseni(i) - 1) * 4).Cells(pocet_reseni).Value = zpozdeni(i)
            Next


            DetailReseni.Rows(3).Cells(pocet_reseni).Value = celkova_doba_vyroby
        End If

        ' Runs last, once every column is filled, because the chart reads its values back from the
        ' grid.
        Vykreslit_graf()


    End Sub


    ''' <summary>
    ''' Turns a dash-separated sequence into jmeno. A piece that is not a number makes
    ''' Convert.ToInt16 throw, and Add_solution_button_Click reports that.
    ''' </summary>
    Private Sub Rozdelit_retezec(retezec As String)
        ' Sized to the order count: more pieces than orders throw, and so does a repeated number;
        ' fewer pieces leave trailing zeros.
        ReDim jmeno(pocetzakazek - 1)
        Dim kousek() As String = Split(retezec, "-")

        For i = 0 To kousek.Length - 1
            jmeno(i) = Convert.ToInt16(kousek(i))
            ' IndexOf returns the first match, so a value seen earlier gives an index below i: for
            ' 1-2-1, the third piece finds index 0 and throws.
            If Array.IndexOf(jmeno, jmeno(i)) < i Then Throw New FormatException()

        Next

    End Sub


    ''' <summary>
    ''' Simulates running the orders of kombi one after another on a single timeline and fills the
    ''' position-indexed arrays and celkova_doba_vyroby. kombi holds 1-based order numbers, so order
    ''' n is ListZakazek(n - 1).
    ''' </summary>
    Private Sub Spocitat_zpozdeni(kombi() As Integer)
        ReDim zpozdeni(pocetzakazek - 1)
        ReDim zacatek(pocetzakazek - 1)
        ReDim Konec(pocetzakazek - 1)
        ReDim termin(pocetzakazek - 1)
        celkova_doba_vyroby = 0

        'Do termin vložím terminy odevzdání
        For i = 0 To kombi.Length - 1
            zpozdeni(i) = 0
            ' The due date of the order at position i, stored by position like the other arrays.
            termin(i) = Zakazky.ListZakazek(kombi(i) - 1).termin
        Next

        Dim termin_zacatku_aktualni As Single
        ' termin_zacatku_aktualni is the running clock in hours. Starting it at the first order's
        ' termin_zacatku makes that order start at 0.
        termin_zacatku_aktualni = Zakazky.ListZakazek(kombi(0) - 1).termin_zacatku

        For i = 0 To kombi.Length - 1
            ' Example: termin_zacatku_aktualni 5, termin_zacatku 5, vyroba 8 and termin 10 give start
            ' 0 and finish 8.
            zacatek(i) = termin_zacatku_aktualni - Zakazky.ListZakazek(kombi(i) - 1).termin_zacatku
            Konec(i) = zacatek(i) + Zakazky.ListZakazek(kombi(i) - 1).vyroba
            ' Equals Konec(i) minus termin(i), so it is negative when an order finishes early:
            ' finish 8 against termin 10 gives -2.
            zpozdeni(i) = termin_zacatku_aktualni + (Zakazky.ListZakazek(kombi(i) - 1).vyroba - Zakazky.ListZakazek(kombi(i) - 1).termin_zacatku) - Zakazky.ListZakazek(kombi(i) - 1).termin

            'Zjištění celkové doby výroby
            If i = kombi.Length - 1 Then
                ' Set only at the last position, from the clock value termin_zacatku_aktualni has
                ' reached there.
                celkova_doba_vyroby = termin_zacatku_aktualni + Zakazky.ListZakazek(kombi(i) - 1).termin_konce - Zakazky.ListZakazek(kombi(i) - 1).termin_zacatku - Zakazky.ListZakazek(kombi(0) - 1).termin_zacatku
            End If

            'Pricteni preserizovaciho casu mezi vyrobky
            If i <> kombi.Length - 1 Then
                Dim cas_prese As Single
                Dim index_vyrobku, index_vyrobku_dalsiho As Integer

                ' Consecutive orders of the same product need no changeover. Otherwise the time is
                ' read from Serizovaci_tabulka, using the current product's row and the next
                ' product's column.
                If Zakazky.ListZakazek(kombi(i) - 1).id_vyrobku = Zakazky.ListZakazek(kombi(i + 1) - 1).id_vyrobku Then
                    cas_prese = 0
                Else
                    index_vyrobku = Zakazky.ListZakazek(kombi(i) - 1).index_vyrobku
                    index_vyrobku_dalsiho = Zakazky.ListZakazek(kombi(i + 1) - 1).index_vyrobku
                    cas_prese = Zakazky.Serizovaci_tabulka.Rows(index_vyrobku).Cells(index_vyrobku_dalsiho).Value
                End If

                ' The clock moves on by the changeover plus the current order's termin_konce minus
                ' termin_zacatku: clock 0, changeover 2 and a span of 6 give 8 for the next order.
                termin_zacatku_aktualni = termin_zacatku_aktualni + cas_prese + (Zakazky.ListZakazek(kombi(i) - 1).termin_konce - Zakazky.ListZakazek(kombi(i) - 1).termin_zacatku)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Joins the numbers with dashes, so {3, 1, 2} gives 3-1-2, the format Rozdelit_retezec parses.
    ''' The result builds up in the function's own name, so an empty array returns Nothing.
    ''' </summary>
    Private Function Vytvorit_jmeno(pole() As Integer) As String
        For i = 0 To pole.Length - 1
            If i <> pole.Length - 1 Then
                Vytvorit_jmeno = Vytvorit_jmeno & Convert.ToString(pole(i)) & "-"
            Else
                Vytvorit_jmeno = Vytvorit_jmeno & Convert.ToString(pole(i))
            End If
        Next
    End Function

    ''' <summary>
    ''' Rebuilds the chart from the grid. One changeover series gets a point per column, labelled
    ''' with that column's header, and each order gets a delay series read from row 7 + 4*j.
    ''' </summary>
    Private Sub Vykreslit_graf()
        ' Clearing first lets the chart be redrawn after each added column without duplicating any
        ' series.
        Graf_reseni.Series.Clear()
        'Pro každý sloupec tabulky vykreslit přeseřizovací čas a pro každou zakázku její zpoždění
        For i = 0 To DetailReseni.Columns.Count - 1
            Dim name As String
            'Nejprve serie pro prehled celkoveho prestaveni
            If i = 0 Then
                Graf_reseni.Series.Add("Celkový přeseřizovací čas [h]")
                Graf_reseni.Series.Item("Celkový přeseřizovací čas [h]").Color = Color.Aquamarine
                Graf_reseni.Series.Item("Celkový přeseřizovací čas [h]").BorderColor = Color.Black
                Graf_reseni.Series.Item("Celkový přeseřizovací čas [h]").CustomProperties = "PixelPointWidth = 40"
            End If
            Graf_reseni.Series.Item("Celkový přeseřizovací čas [h]").Points.AddXY(DetailReseni.Columns.Item(i).HeaderCell.Value, DetailReseni.Rows(1).Cells(i).Value)
            For j = 0 To pocetzakazek - 1
                name = Zakazky.Zakazky_tabulka.Rows(j).Cells(0).Value
                If i = 0 Then
                    Graf_reseni.Series.Add("Zpoždění zakázky " & name & " [h]")
                    Graf_reseni.Series.Item("Zpoždění zakázky " & name & " [h]").Points.Add(DetailReseni.Rows(j * 4 + 7).Cells(i).Value)
                    Graf_reseni.Series.Item("Zpoždění zakázky " & name & " [h]").BorderColor = Color.Black
                    Graf_reseni.Series.Item("Zpoždění zakázky " & name & " [h]").CustomProperties = "PixelPointWidth = 40"
                Else
                    Graf_reseni.Series.Item("Zpoždění zakázky " & name & " [h]").Points.Add(DetailReseni.Rows(j * 4 + 7).Cells(i).Value)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Parsing and adding are guarded separately. A parse failure exits before any column exists,
    ''' while a failure during the add leaves a new column behind, which the catch removes.
    ''' </summary>
    Private Sub Add_solution_button_Click(sender As Object, e As EventArgs) Handles Add_solution_button.Click
        Dim Reseni As String

        Reseni = Reseni_textbox.Text

        Try
            Rozdelit_retezec(Reseni)
        Catch ex As Exception
            MsgBox("CHYBA! Řešení musí být zadáno správně, viz nápověda.")
            Exit Sub
        End Try

        Try
            Pridat_reseni_do_tabulky(jmeno)
        Catch ex As Exception
            MsgBox("CHYBA! Řešení musí být zadáno ve formě např. 1-2-3-4 a musí obsahovat všechny zakázky.")
            ' With four orders, 1-2-3 parses to {1, 2, 3, 0}, and the 0 is read as ListZakazek(-1)
            ' in Spocitat_zpozdeni. That happens after the column was added, so the last column is
            ' the one to drop.
            Me.DetailReseni.Columns.RemoveAt(DetailReseni.Columns.Count - 1)
        End Try

    End Sub

    ''' <summary>
    ''' Appends one column for a user sequence; pocetsl, the column count before the add, is the new
    ''' column's index.
    ''' </summary>
    Private Sub Pridat_reseni_do_tabulky(reseni() As Integer)
        Dim jm As String

        Dim pocetsl = DetailReseni.Columns.Count

        jm = Vytvorit_jmeno(reseni)

        DetailReseni.Columns.Add("Jmeno", "Vlastní řešení" & Environment.NewLine & " Kombinace" & Environment.NewLine & jm)
        DetailReseni.Columns.Item(pocetsl).Width = 150
        Spocitat_zpozdeni(reseni)


        DetailReseni.Rows(0).Cells(pocetsl).Value = Optimalizace.Spocitat_hodnotu_kritfce(reseni)
        ' Unlike the best-solution columns, rows 0 to 2 are all computed from the array by
        ' Optimalizace; row 3 comes from Spocitat_zpozdeni.
        DetailReseni.Rows(1).Cells(pocetsl).Value = Optimalizace.Spocitat_dobu_preserizeni(reseni)
        DetailReseni.Rows(2).Cells(pocetsl).Value = Optimalizace.Spocitat_celkove_zpozdeni(reseni)
        DetailReseni.Rows(3).Cells(pocetsl).Value = celkova_doba_vyroby

        For i = 0 To pocetzakazek - 1
            DetailReseni.Rows(4 + (reseni(i) - 1) * 4).Cells(pocetsl).Value = datum.AddHours(zacatek(i))
            DetailReseni.Rows(5 + (reseni(i) - 1) * 4).Cells(pocetsl).Value = datum.AddHours(Konec(i))
            DetailReseni.Rows(6 + (reseni(i) - 1) * 4).Cells(pocetsl).Value = datum.AddHours(termin(i))
            DetailReseni.Rows(7 + (reseni(i) - 1) * 4).Cells(pocetsl).Value = zpozdeni(i)
        Next
        ' Redrawn so the chart includes the new column.
        Vykreslit_graf()
    End Sub

    Private Sub OAplikaciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OAplikaciToolStripMenuItem.Click
        About.Show()
    End Sub

    Private Sub NápovědaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NápovědaToolStripMenuItem.Click
        Help_Detail.Show()
    End Sub

End Class
