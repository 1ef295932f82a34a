' Shows rows computed elsewhere (Form2.Pole_vysledku and Form2.Dynamicke_pole) as a chart and a
' grid, and lets the user mark, filter or hand-pick rows against a tolerance. On load the form
' lays its controls out to fit the primary screen. It copies the row count from Form2.rozmer and
' the order count from Uzke_misto.PocetZakazek, fills the two public arrays, and then builds the
' grid from those arrays plus Form2.Dynamicke_pole. Every grid rebuild clears rows and columns
' first; the fill routine then re-adds columns while writing the first row. The chart buttons read
' back from grid cells, so they chart whatever rows the grid holds at that moment.
Imports System.Windows.Forms.DataVisualization.Charting
Public Class Graf
    ''' <summary>
    ''' Per-row value taken from column pocet_zakazek of Form2.Pole_vysledku. It is shown in the
    ''' grid's minutes column and divided by 60 for the chart. Graf_Load sizes it to rozmer.
    ''' </summary>
    Public Pole_preserizeni() As Single
    ''' <summary>
    ''' Per-row label that joins the row's first pocet_zakazek values of Form2.Pole_vysledku with
    ''' hyphens; for example, values 3, 1, 2 give "3-1-2". It fills the grid's first column and
    ''' gives the chart's X labels.
    ''' </summary>
    Public Pole_nazvu() As String
    ''' <summary>
    ''' Row count copied from Form2 at load. Every fill routine walks 0 to rozmer - 1, so the arrays
    ''' here and Form2's arrays must hold at least that many rows.
    ''' </summary>
    Dim rozmer As Long
    ''' <summary>
    ''' Number of per-order columns. The grid has pocet_zakazek + 4 columns: the label, the minutes
    ''' column, one column per order, the total gap and the positive-delay sum. Summary cells are
    ''' therefore addressed at pocet_zakazek + 2 and pocet_zakazek + 3.
    ''' </summary>
    Dim pocet_zakazek As Integer

    ''' <summary>
    ''' Last value parsed from the text box. Each tolerance handler parses it again before use, so
    ''' the earlier value never leaks into a new run.
    ''' </summary>
    Dim Tolerance As Single

    Private Sub Graf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim velikost_okna As Size
        Dim bod As Point, bod_tabulka As Point, bod_ovladani As Point
        Dim velikost_okna_graf As Size
        Dim velikost_okna_tabulka As Size
        ' The layout fits the primary screen: the chart is 500 px tall and spans the width minus
        ' 20, controls sit in a strip below it, and the grid fills the rest. For example, a 1080
        ' px tall screen puts the grid top at 10 + 500 + 40 = 550 and gives it a height of 1080 -
        ' 550 - 75 = 455.
        velikost_okna.Height = Screen.PrimaryScreen.Bounds.Height
        velikost_okna.Width = Screen.PrimaryScreen.Bounds.Width

        velikost_okna_graf.Height = 500
        velikost_okna_graf.Width = velikost_okna.Width - 20
        bod.X = 10
        bod.Y = 10

        bod_tabulka.X = 10
        bod_tabulka.Y = bod.Y + velikost_okna_graf.Height + 40

        velikost_okna_tabulka.Height = velikost_okna.Height - bod_tabulka.Y - 75
        velikost_okna_tabulka.Width = velikost_okna.Width - 20

        bod_ovladani.X = 5
        ' The control strip starts at the chart's bottom edge, Y 510. The two radio buttons stack
        ' 20 px apart, the other controls sit at Y 520 at fixed X offsets, and the two chart
        ' buttons are placed relative to the right screen edge.
        bod_ovladani.Y = bod.Y + velikost_okna_graf.Height
        RB_Individual_tolerance.Location = bod_ovladani
        bod_ovladani.Y = bod_ovladani.Y + 20
        RB_Total_tolerance.Location = bod_ovladani
        bod_ovladani.X = 190
        bod_ovladani.Y = bod.Y + velikost_okna_graf.Height + 10
        Tolerance_txtbox.Location = bod_ovladani
        bod_ovladani.X = 250
        tolerance_button_mark.Location = bod_ovladani
        bod_ovladani.X = 320
        tolerance_button_delete.Location = bod_ovladani
        bod_ovladani.X = 390
        Cancel_button.Location = bod_ovladani
        bod_ovladani.X = velikost_okna.Width - 500
        Graph_button_display_chosen.Location = bod_ovladani
        bod_ovladani.X = velikost_okna.Width - 300
        Graph_button_display_all.Location = bod_ovladani
        bod_ovladani.X = 600
        Button_remove_unmarked.Location = bod_ovladani
        bod_ovladani.X = 800
        Button_Remove_marked.Location = bod_ovladani
        bod_ovladani.X = 460
        ' The row-count label ends up at Y 525, 5 px lower than the buttons beside it.
        bod_ovladani.Y = bod_ovladani.Y + 5
        Pocet_radku_label.Location = bod_ovladani

        Graf1.Size = velikost_okna_graf
        Graf1.Location = bod

        Tabulka_hodnot.Size = velikost_okna_tabulka
        Tabulka_hodnot.Location = bod_tabulka

        ' Both counts are copied once here. A later change in Form2 or Uzke_misto is not picked up
        ' by the fill routines, which use these fields.
        rozmer = Form2.rozmer
        pocet_zakazek = Uzke_misto.PocetZakazek

        Pocet_radku_label.Text = "Zobrazeno " & rozmer & " řádků"

        ReDim Pole_preserizeni(0 To rozmer - 1)
        ReDim Pole_nazvu(0 To rozmer - 1)

        ' The order of these calls matters: Naplneni_tabulky reads both arrays, so they must be
        ' filled first.
        Naplneni_casu_preserizeni()
        Vytvoreni_pole_jmen()
        Naplneni_tabulky()

        ' An interval of 1 gives every category its own axis label, so each combination name is
        ' shown.
        Graf1.ChartAreas(0).AxisX.Interval = 1

        ' The initial chart is drawn only for 25 rows or fewer. With more rows, no points are
        ' added here until a chart button is pressed.
        If rozmer <= 25 Then

            Dim i As Integer
            Dim j As Integer
            For i = 0 To Form2.rozmer - 1
                ' The "Přeseřízení" and "Dynamická mezera" series are not created in this method,
                ' so they must already exist on the chart. The per-order series are created while
                ' the first row is written and get one point per later row, so every series holds
                ' one point per combination. Dividing minutes by 60 gives hours, e.g. 90 becomes
                ' 1.5, matching the delay series.
                Graf1.Series("Přeseřízení").Points.AddXY(Pole_nazvu(i), Form2.Pole_vysledku(i, Uzke_misto.PocetZakazek) / 60)
                Graf1.Series("Přeseřízení").Color = Color.Aquamarine
                Graf1.Series("Přeseřízení").BorderColor = Color.Black
                Graf1.Series("Přeseřízení").CustomProperties = "PixelPointWidth = 40"

                For j = 0 To Uzke_misto.PocetZakazek - 1
                    If i = 0 Then
                        Graf1.Series.Add("Zpoždění " & j + 1 & ". zakázky")
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").BorderColor = Color.Black
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").CustomProperties = "PixelPointWidth = 40"
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").Points.Add(Form2.Dynamicke_pole(i, j))
                    Else
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").Points.Add(Form2.Dynamicke_pole(i, j))
                    End If
                Next
                ' Column pocet_zakazek of Dynamicke_pole is the same total-gap value that the grid
                ' shows in its gap column.
                Graf1.Series("Dynamická mezera").Points.Add(Form2.Dynamicke_pole(i, Uzke_misto.PocetZakazek))
                Graf1.Series("Dynamická mezera").Color = Color.Green
                Graf1.Series("Dynamická mezera").BorderColor = Color.Black
                Graf1.Series("Dynamická mezera").CustomProperties = "PixelPointWidth = 40"

            Next

        End If

    End Sub

    ''' <summary>
    ''' Copies the last result column of each row; for example, with pocet_zakazek 3 it reads column
    ''' 3, after the three values that make the name.
    ''' </summary>
    Private Sub Naplneni_casu_preserizeni()

        Dim i As Integer
        For i = 0 To rozmer - 1
            Pole_preserizeni(i) = Form2.Pole_vysledku(i, pocet_zakazek)
        Next
    End Sub
    ''' <summary>
    ''' jmeno is reset to Nothing for each row, and concatenating Nothing adds nothing, so the first
    ''' value gets no leading hyphen. With pocet_zakazek 0 the name stays Nothing and the cell is
    ''' blank.
    ''' </summary>
    Private Sub Vytvoreni_pole_jmen()
        Dim jmeno As String
        Dim i As Integer
        Dim j As Integer
        For i = 0 To rozmer - 1
            jmeno = Nothing
            For j = 0 To pocet_zakazek - 1
                If j = 0 Then
                    jmeno = jmeno & Convert.ToString(Form2.Pole_vysledku(i, j))
                Else
                    jmeno = jmeno & "-" & Convert.ToString(Form2.Pole_vysledku(i, j))
                End If
            Next
            Pole_nazvu(i) = jmeno
        Next
    End Sub

    'současný kód neumožňuje přidávat další prvky do grafu (max. 25)

    Private Sub Naplneni_tabulky()

        ' Builds the full grid: two fixed columns, then the per-order columns added while row 0 is
        ' written, then two summary columns. Each column is added before the first cell that uses
        ' its index; rows added earlier grow to the new column count. With rozmer 0, only the two
        ' fixed columns appear.
        Dim i As Integer
        Dim j As Integer
        Dim soucet_kladna_zpozdeni_kombinace As Single

        Tabulka_hodnot.Columns.Add("Jmeno", "Kombinace")
        Tabulka_hodnot.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [min]")

        For i = 0 To rozmer - 1
            soucet_kladna_zpozdeni_kombinace = 0
            Tabulka_hodnot.Rows.Add()
            ' Row headers are 1-based, e.g. "1." for the first row.
            Tabulka_hodnot.Rows(i).HeaderCell.Value = i + 1 & "."
            Tabulka_hodnot.Rows(i).Cells(0).Value = Pole_nazvu(i)
            Tabulka_hodnot.Rows(i).Cells(1).Value = Pole_preserizeni(i)

            For j = 0 To pocet_zakazek - 1
                If i = 0 Then
                    Tabulka_hodnot.Columns.Add("Zpozdeni" & j, "Zpoždění " & j + 1 & ". zakázky [h]")
                End If
                Tabulka_hodnot.Rows(i).Cells(j + 2).Value = Form2.Dynamicke_pole(i, j)
                ' Only positive delays count toward the sum; for example, delays 2, -1 and 3 give
                ' 5.
                If Form2.Dynamicke_pole(i, j) > 0 Then
                    soucet_kladna_zpozdeni_kombinace = soucet_kladna_zpozdeni_kombinace + Form2.Dynamicke_pole(i, j)
                End If
            Next
            If i = 0 Then
                Tabulka_hodnot.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_hodnot.Columns.Add("Soucet_zpozdeni", "Součet kladných zpoždění [h]")
            End If
            Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 2).Value = Form2.Dynamicke_pole(i, pocet_zakazek)
            Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 3).Value = soucet_kladna_zpozdeni_kombinace
        Next

        ' The label is set again here so that the cancel button restores it after a marking run
        ' has changed it.
        Pocet_radku_label.Text = "Zobrazeno " & rozmer & " řádků"
    End Sub

    ''' <summary>
    ''' Builds the same grid as Naplneni_tabulky, but a delay cell above omezeni turns red and every
    ''' other cell in its row turns orange. The test is strictly greater, so a delay equal to the
    ''' tolerance is not marked.
    ''' </summary>
    Private Sub Naplneni_tabulky_oznaceni(ByVal omezeni As Single)
        Dim i As Integer
        Dim j As Integer
        Dim marked_rows As Integer = 0
        Dim marked_row As Boolean
        Dim soucet_kladna_zpozdeni_kombinace As Single

        Tabulka_hodnot.Columns.Add("Jmeno", "Kombinace")
        Tabulka_hodnot.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [min]")

        For i = 0 To rozmer - 1
            soucet_kladna_zpozdeni_kombinace = 0
            Tabulka_hodnot.Rows.Add()
            Tabulka_hodnot.Rows(i).HeaderCell.Value = i + 1 & "."
            Tabulka_hodnot.Rows(i).Cells(0).Value = Pole_nazvu(i)
            Tabulka_hodnot.Rows(i).Cells(1).Value = Pole_preserizeni(i)
            marked_row = False
            For j = 0 To pocet_zakazek - 1
                If i = 0 Then
                    Tabulka_hodnot.Columns.Add("Zpozdeni" & j, "Zpoždění " & j + 1 & ". zakázky [h]")
                End If
                Tabulka_hodnot.Rows(i).Cells(j + 2).Value = Form2.Dynamicke_pole(i, j)
                If Form2.Dynamicke_pole(i, j) > omezeni Then
                    marked_row = True
                    Tabulka_hodnot.Rows(i).Cells(j + 2).Style.BackColor = Color.Red
                End If
                If Form2.Dynamicke_pole(i, j) > 0 Then
                    soucet_kladna_zpozdeni_kombinace = soucet_kladna_zpozdeni_kombinace + Form2.Dynamicke_pole(i, j)
                End If
            Next
            If i = 0 Then
                Tabulka_hodnot.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_hodnot.Columns.Add("Soucet_zpozdeni", "Součet kladných zpoždění [h]")
            End If

            Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 2).Value = Form2.Dynamicke_pole(i, pocet_zakazek)
            If marked_row = True Then
                marked_rows = marked_rows + 1
                ' This loop reaches pocet_zakazek + 3, so it also colours the sum cell, which is
                ' written only after this. Setting its value later does not change its style.
                For j = 0 To pocet_zakazek + 3
                    If Not Tabulka_hodnot.Rows(i).Cells(j).Style.BackColor = Color.Red Then
                        Tabulka_hodnot.Rows(i).Cells(j).Style.BackColor = Color.Orange
                    End If
                Next
            End If

            Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 3).Value = soucet_kladna_zpozdeni_kombinace

        Next
        ' Gives, for example, "Označeno 4 z 20 řádků" when 4 of 20 rows have at least one delay
        ' over the tolerance.
        Pocet_radku_label.Text = "Označeno " & marked_rows & " z " & rozmer & " řádků"
    End Sub

    ''' <summary>
    ''' Marks by the row's sum of positive delays instead of by single delays. When the sum is above
    ''' omezeni, the sum cell turns red and the rest of the row turns orange. For example, delays 2,
    ''' -1 and 3 sum to 5: with tolerance 4 the row is marked, with tolerance 5 it is not.
    ''' </summary>
    Private Sub Naplneni_tabulky_oznaceni_soucet(ByVal omezeni As Single)
        Dim i As Integer
        Dim j As Integer

        Dim marked_rows As Integer = 0
        Dim marked_row As Boolean
        Dim soucet_kladna_zpozdeni_kombinace As Single

        Tabulka_hodnot.Columns.Add("Jmeno", "Kombinace")
        Tabulka_hodnot.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [min]")

        For i = 0 To rozmer - 1
            soucet_kladna_zpozdeni_kombinace = 0
            Tabulka_hodnot.Rows.Add()
            Tabulka_hodnot.Rows(i).HeaderCell.Value = i + 1 & "."
            Tabulka_hodnot.Rows(i).Cells(0).Value = Pole_nazvu(i)
            Tabulka_hodnot.Rows(i).Cells(1).Value = Pole_preserizeni(i)
            marked_row = False
            For j = 0 To pocet_zakazek - 1
                If i = 0 Then
                    Tabulka_hodnot.Columns.Add("Zpozdeni" & j, "Zpoždění " & j + 1 & ". zakázky [h]")
                End If
                Tabulka_hodnot.Rows(i).Cells(j + 2).Value = Form2.Dynamicke_pole(i, j)
                If Form2.Dynamicke_pole(i, j) > 0 Then
                    soucet_kladna_zpozdeni_kombinace = soucet_kladna_zpozdeni_kombinace + Form2.Dynamicke_pole(i, j)
                End If
            Next
            If i = 0 Then
                Tabulka_hodnot.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_hodnot.Columns.Add("Soucet_zpozdeni", "Součet kladných zpoždění [h]")
            End If
            Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 2).Value = Form2.Dynamicke_pole(i, pocet_zakazek)
            Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 3).Value = soucet_kladna_zpozdeni_kombinace
            If soucet_kladna_zpozdeni_kombinace > omezeni Then
                Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 3).Style.BackColor = Color.Red
                marked_row = True
            End If

            If marked_row = True Then
                marked_rows = marked_rows + 1
                ' The loop stops at pocet_zakazek + 2, so the red sum cell at pocet_zakazek + 3
                ' keeps its colour.
                For j = 0 To pocet_zakazek + 2
                    Tabulka_hodnot.Rows(i).Cells(j).Style.BackColor = Color.Orange
                Next
            End If


        Next
        Pocet_radku_label.Text = "Označeno " & marked_rows & " z " & rozmer & " řádků"
    End Sub

    ''' <summary>
    ''' Keeps only rows in which every delay is at most omezeni. A row with any delay above it jumps
    ''' to Dalsi before anything is written, so it leaves no trace. Kept rows are numbered from 1
    ''' through row_number, which is separate from the source index i.
    ''' </summary>
    Private Sub Naplneni_tabulky_odstraneni(ByVal omezeni As Single)
        Dim i As Integer
        Dim j As Integer
        Dim row_number As Integer = 0
        Dim soucet_kladna_zpozdeni_kombinace As Single

        Tabulka_hodnot.Columns.Add("Jmeno", "Kombinace")
        Tabulka_hodnot.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [min]")

        For i = 0 To rozmer - 1
            soucet_kladna_zpozdeni_kombinace = 0
            For j = 0 To pocet_zakazek - 1

                If Form2.Dynamicke_pole(i, j) > omezeni Then
                    GoTo Dalsi

                End If

            Next
            Tabulka_hodnot.Rows.Add()
            Tabulka_hodnot.Rows(row_number).HeaderCell.Value = row_number + 1 & "."
            Tabulka_hodnot.Rows(row_number).Cells(0).Value = Pole_nazvu(i)
            Tabulka_hodnot.Rows(row_number).Cells(1).Value = Pole_preserizeni(i)
            For j = 0 To pocet_zakazek - 1
                ' Per-order and summary columns are added when the first kept row is written. If
                ' no row passes, the grid keeps only the two fixed columns.
                If row_number = 0 Then
                    Tabulka_hodnot.Columns.Add("Zpozdeni" & j, "Zpoždění " & j + 1 & ". zakázky [h]")
                End If
                Tabulka_hodnot.Rows(row_number).Cells(j + 2).Value = Form2.Dynamicke_pole(i, j)
                If Form2.Dynamicke_pole(i, j) > 0 Then
                    soucet_kladna_zpozdeni_kombinace = soucet_kladna_zpozdeni_kombinace + Form2.Dynamicke_pole(i, j)
                End If
            Next
            If row_number = 0 Then
                Tabulka_hodnot.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_hodnot.Columns.Add("Soucet_zpozdeni", "Součet kladných zpoždění [h]")
            End If
            Tabulka_hodnot.Rows(row_number).Cells(pocet_zakazek + 2).Value = Form2.Dynamicke_pole(i, pocet_zakazek)
            Tabulka_hodnot.Rows(row_number).Cells(pocet_zakazek + 3).Value = soucet_kladna_zpozdeni_kombinace

            row_number = row_number + 1
' The label sits at the end of the loop body, so the jump carries on with the next i.
Dalsi:
        Next

        ' Reports the number of kept rows, not rozmer.
        Pocet_radku_label.Text = "Zobrazeno " & row_number & " řádků"
    End Sub

    ''' <summary>
    ''' Filters by the sum of positive delays: rows whose sum is above omezeni are skipped, and the
    ''' others are written and renumbered from 1. Equality keeps the row.
    ''' </summary>
    Private Sub Naplneni_tabulky_odstraneni_soucet(ByVal omezeni As Single)
        Dim i As Integer
        Dim j As Integer
        Dim row_number As Integer = 0
        Dim soucet_kladna_zpozdeni_kombinace As Single

        Tabulka_hodnot.Columns.Add("Jmeno", "Kombinace")
        Tabulka_hodnot.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [min]")

        For i = 0 To rozmer - 1
            soucet_kladna_zpozdeni_kombinace = 0
            For j = 0 To pocet_zakazek - 1
                If Form2.Dynamicke_pole(i, j) > 0 Then
                    soucet_kladna_zpozdeni_kombinace = soucet_kladna_zpozdeni_kombinace + Form2.Dynamicke_pole(i, j)
                End If
            Next
            If soucet_kladna_zpozdeni_kombinace > omezeni Then
                GoTo Dalsi

            End If
            ' The sum is reset and then rebuilt while the cells are written; the same positive
            ' delays give the same total as the check above.
            soucet_kladna_zpozdeni_kombinace = 0
            Tabulka_hodnot.Rows.Add()
            Tabulka_hodnot.Rows(row_number).HeaderCell.Value = row_number + 1 & "."
            Tabulka_hodnot.Rows(row_number).Cells(0).Value = Pole_nazvu(i)
            Tabulka_hodnot.Rows(row_number).Cells(1).Value = Pole_preserizeni(i)
            For j = 0 To pocet_zakazek - 1
                If row_number = 0 Then
                    Tabulka_hodnot.Columns.Add("Zpozdeni" & j, "Zpoždění " & j + 1 & ". zakázky [h]")
                End If
                Tabulka_hodnot.Rows(row_number).Cells(j + 2).Value = Form2.Dynamicke_pole(i, j)
                If Form2.Dynamicke_pole(i, j) > 0 Then
                    soucet_kladna_zpozdeni_kombinace = soucet_kladna_zpozdeni_kombinace + Form2.Dynamicke_pole(i, j)
                End If
            Next
            If row_number = 0 Then
                Tabulka_hodnot.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_hodnot.Columns.Add("Soucet_zpozdeni", "Součet kladných zpoždění [h]")
            End If
            Tabulka_hodnot.Rows(row_number).Cells(pocet_zakazek + 2).Value = Form2.Dynamicke_pole(i, pocet_zakazek)
            Tabulka_hodnot.Rows(row_number).Cells(pocet_zakazek + 3).Value = soucet_kladna_zpozdeni_kombinace

            row_number = row_number + 1
Dalsi:
        Next
        Pocet_radku_label.Text = "Zobrazeno " & row_number & " řádků"
    End Sub
    ''' <summary>
    ''' Backs the remove-unmarked button. The grid keeps whatever subset remains, so the chart
    ''' buttons and later removals work on it until the grid is rebuilt.
    ''' </summary>
    Private Sub Naplneni_tabulky_oznacenymi_radky()

        ' The passes repeat until the row count equals the selected count, that is, until only
        ' selected rows remain. With no row selected, every row is removed. Only whole rows
        ' selected via the row header count; selected cells alone do not. Each pass walks a copy
        ' of the rows, because removing rows from the collection being walked is refused.
        Do
            For Each radek_tabulky As DataGridViewRow In Tabulka_hodnot.Rows.Cast(Of DataGridViewRow).ToList()
                If Tabulka_hodnot.SelectedRows.Contains(radek_tabulky) = False Then
                    Tabulka_hodnot.Rows.Remove(radek_tabulky)
                End If
            Next
        Loop Until Tabulka_hodnot.Rows.Count = Tabulka_hodnot.SelectedRows.Count
        Pocet_radku_label.Text = "Zobrazeno " & Tabulka_hodnot.Rows.Count & " řádků"
    End Sub
    ''' <summary>
    ''' Removes the rows selected in the grid and keeps the rest. For example, with 10 rows and 3
    ''' selected the target is 7.
    ''' </summary>
    Private Sub Odstraneni_oznacenych_radku()
        Dim limit_opakovani As Integer
        ' The target count is taken before anything is removed, because SelectedRows shrinks as
        ' selected rows go and could no longer give it. Each pass
        ' walks a copy of the rows, because removing rows from the collection being walked is
        ' refused.
        limit_opakovani = Tabulka_hodnot.Rows.Count - Tabulka_hodnot.SelectedRows.Count
        Do
            For Each radek_tabulky As DataGridViewRow In Tabulka_hodnot.Rows.Cast(Of DataGridViewRow).ToList()
                If Tabulka_hodnot.SelectedRows.Contains(radek_tabulky) Then
                    Tabulka_hodnot.Rows.Remove(radek_tabulky)
                End If
            Next
        Loop Until Tabulka_hodnot.Rows.Count = limit_opakovani
        Pocet_radku_label.Text = "Zobrazeno " & Tabulka_hodnot.Rows.Count & " řádků"
    End Sub


    ''' <summary>
    ''' Rebuilds the whole grid from the source data with tolerance colouring, so earlier removals
    ''' are undone. If neither radio button is checked, the grid stays empty after the clear.
    ''' </summary>
    Private Sub tolerance_button_mark_Click(sender As Object, e As EventArgs) Handles tolerance_button_mark.Click

        ' The text is checked before the table is cleared, so text that is not a number gives a
        ' message and leaves the table as it was. The decimal separator follows the current
        ' culture. The tolerance is compared with delays in hours.
        If Not IsNumeric(Tolerance_txtbox.Text) Then
            MsgBox("Neplatná hodnota!")
            Exit Sub
        End If
        Tolerance = Convert.ToSingle(Tolerance_txtbox.Text)

        Tabulka_hodnot.Rows.Clear()
        Tabulka_hodnot.Columns.Clear()
        If RB_Individual_tolerance.Checked = True Then

            Naplneni_tabulky_oznaceni(Tolerance)

        ElseIf RB_Total_tolerance.Checked = True Then
            Naplneni_tabulky_oznaceni_soucet(Tolerance)

        End If

    End Sub

    ''' <summary>
    ''' Same validation and branch as the mark button, but rows over the tolerance are left out
    ''' instead of coloured. The rebuild also restores any rows removed by hand earlier.
    ''' </summary>
    Private Sub tolerance_button_delete_Click(sender As Object, e As EventArgs) Handles tolerance_button_delete.Click

        If Not IsNumeric(Tolerance_txtbox.Text) Then
            MsgBox("Neplatná hodnota!")
            Exit Sub
        End If
        Tolerance = Convert.ToSingle(Tolerance_txtbox.Text)

        Tabulka_hodnot.Rows.Clear()
        Tabulka_hodnot.Columns.Clear()
        If RB_Individual_tolerance.Checked = True Then

            Naplneni_tabulky_odstraneni(Tolerance)

        ElseIf RB_Total_tolerance.Checked = True Then
            Naplneni_tabulky_odstraneni_soucet(Tolerance)

        End If
    End Sub

    ''' <summary>
    ''' Restores the full, uncoloured grid from the arrays and Form2's data and drops all marks,
    ''' filters and manual removals. The chart is left as it is.
    ''' </summary>
    Private Sub Cancel_button_Click(sender As Object, e As EventArgs) Handles Cancel_button.Click
        Tabulka_hodnot.Rows.Clear()
        Tabulka_hodnot.Columns.Clear()

        Naplneni_tabulky()
    End Sub

    ''' <summary>
    ''' Charts only the selected grid rows, reading values back from their cells. Points follow the
    ''' order of the SelectedRows collection.
    ''' </summary>
    Private Sub Graph_button_display_chosen_Click(sender As Object, e As EventArgs) Handles Graph_button_display_chosen.Click
        Dim i As Integer
        Dim j As Integer

        If Tabulka_hodnot.SelectedRows.Count = 0 Then
            MsgBox("Nevybrán žádný řádek!")
        Else


            ' Clearing removes every series, including the ones Graf_Load relied on, so all series
            ' are created again on the first pass.
            Graf1.Series.Clear()

            For i = 0 To Tabulka_hodnot.SelectedRows.Count - 1
                If i = 0 Then
                    Graf1.Series.Add("Přeseřízení")
                    Graf1.Series("Přeseřízení").Color = Color.Aquamarine
                    Graf1.Series("Přeseřízení").BorderColor = Color.Black
                    Graf1.Series("Přeseřízení").CustomProperties = "PixelPointWidth = 40"

                End If

                ' Cell 1 holds minutes, so dividing by 60 puts the column on the same hour scale
                ' as at load.
                Graf1.Series("Přeseřízení").Points.AddXY(Tabulka_hodnot.SelectedRows(i).Cells(0).Value, Tabulka_hodnot.SelectedRows(i).Cells(1).Value / 60)

                For j = 0 To Uzke_misto.PocetZakazek - 1
                    If (i = 0) Then
                        Graf1.Series.Add("Zpoždění " & j + 1 & ". zakázky")
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").Points.Add(Tabulka_hodnot.SelectedRows(i).Cells(j + 2).Value)
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").BorderColor = Color.Black
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").CustomProperties = "PixelPointWidth = 40"
                    Else
                        Graf1.Series("Zpoždění " & j + 1 & ". zakázky").Points.Add(Tabulka_hodnot.SelectedRows(i).Cells(j + 2).Value)
                    End If
                Next

                If i = 0 Then
                    Graf1.Series.Add("Dynamická mezera")
                    Graf1.Series("Dynamická mezera").Color = Color.Green
                    Graf1.Series("Dynamická mezera").BorderColor = Color.Black
                    Graf1.Series("Dynamická mezera").CustomProperties = "PixelPointWidth = 40"
                End If

                Graf1.Series("Dynamická mezera").Points.Add(Tabulka_hodnot.SelectedRows(i).Cells(pocet_zakazek + 2).Value)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Charts every row the grid holds now, so it reflects earlier filtering and removals. The
    ''' per-order and total series here get names that differ from those in the chosen-rows handler.
    ''' </summary>
    Private Sub Graph_button_display_all_Click(sender As Object, e As EventArgs) Handles Graph_button_display_all.Click
        Dim i As Integer
        Dim j As Integer

        Graf1.Series.Clear()

        ' With an empty grid no series is created and the chart stays blank.
        For i = 0 To Tabulka_hodnot.Rows.Count - 1
            If i = 0 Then
                Graf1.Series.Add("Přeseřízení")
                Graf1.Series("Přeseřízení").Color = Color.Aquamarine
                Graf1.Series("Přeseřízení").BorderColor = Color.Black
                Graf1.Series("Přeseřízení").CustomProperties = "PixelPointWidth = 40"

            End If

            Graf1.Series("Přeseřízení").Points.AddXY(Tabulka_hodnot.Rows(i).Cells(0).Value, Tabulka_hodnot.Rows(i).Cells(1).Value / 60)

            For j = 0 To Uzke_misto.PocetZakazek - 1
                If (i = 0) Then
                    Graf1.Series.Add("Dynamická mezera " & j + 1 & ". zakázky")
                    Graf1.Series("Dynamická mezera " & j + 1 & ". zakázky").Points.Add(Tabulka_hodnot.Rows(i).Cells(j + 2).Value)
                    Graf1.Series("Dynamická mezera " & j + 1 & ". zakázky").BorderColor = Color.Black
                    Graf1.Series("Dynamická mezera " & j + 1 & ". zakázky").CustomProperties = "PixelPointWidth = 40"
                Else
                    Graf1.Series("Dynamická mezera " & j + 1 & ". zakázky").Points.Add(Tabulka_hodnot.Rows(i).Cells(j + 2).Value)
                End If
            Next

            If i = 0 Then
                Graf1.Series.Add("Celková dynamická mezera")
                Graf1.Series("Celková dynamická mezera").Color = Color.Green
                Graf1.Series("Celková dynamická mezera").BorderColor = Color.Black
                Graf1.Series("Celková dynamická mezera").CustomProperties = "PixelPointWidth = 40"
            End If

            Graf1.Series("Celková dynamická mezera").Points.Add(Tabulka_hodnot.Rows(i).Cells(pocet_zakazek + 2).Value)
        Next

    End Sub

    Private Sub Button_remove_unmarked_Click(sender As Object, e As EventArgs) Handles Button_remove_unmarked.Click
        Naplneni_tabulky_oznacenymi_radky()

    End Sub

    Private Sub Button_Remove_marked_Click(sender As Object, e As EventArgs) Handles Button_Remove_marked.Click
        Odstraneni_oznacenych_radku()
    End Sub
End Class
