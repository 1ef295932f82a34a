''' <summary>
''' Orders a set of numbered jobs with a genetic algorithm, looking for the sequence with the lowest
''' weighted sum of changeover time and priority-weighted delay. The start button reads the weights,
''' population size, step limit and tolerance from text boxes. It then fills a random population of
''' permutations of 1..PocetZakazek, scores and sorts it, and hands it to Run_genetic_algorithm.
''' That routine alternates between Populace and Populace_new, building each generation from copied
''' best individuals, crossover children and mutants of the previous one. Krizeni and Mutace return
''' their results through the fields potomek1, potomek2 and mutant, and Spocitat_celkove_zpozdeni
''' leaves per-job delays in zpozdeni_pole for Naplnit_tabulku to read right after the call. The
''' list holding the last generation, chosen by konecGA, is shown in Tabulka_reseni, and its first
''' row can be appended to Tabulka_nejlepsich.
''' </summary>
Public Class Optimalizace
    ''' <summary>
    ''' A single Random instance serves every draw made by this form.
    ''' </summary>
    Dim _rnd As New Random
    ''' <summary>
    ''' Working buffer for the sequence being generated, used only for the duplicate check in
    ''' Generovat_nahodnou_populaci.
    ''' </summary>
    Dim Kombinace As Integer()
    Dim PocetZakazek As Integer
    ''' <summary>
    ''' Row i holds the i-th generated sequence until Vytvorit_objekty_populace copies it into a
    ''' Prvek.
    ''' </summary>
    Dim Pole_nazvu(,) As Integer
    Dim PocetPopulace As Integer
    ''' <summary>
    ''' potomek1 and potomek2 carry the results of Krizeni and mutant carries the result of Mutace.
    ''' Each call ReDims them, so an array already stored in a Prvek is not overwritten by the next
    ''' call.
    ''' </summary>
    Dim potomek1() As Integer
    Dim potomek2() As Integer
    Dim mutant() As Integer
    ''' <summary>
    ''' True when the last pass wrote into Populace_new, False when it wrote into Populace.
    ''' </summary>
    Dim konecGA As Boolean

    ''' <summary>
    ''' Per-position delays of the sequence last passed to Spocitat_celkove_zpozdeni, replaced on
    ''' every call.
    ''' </summary>
    Dim zpozdeni_pole() As Single
    Dim vahap As Single
    Dim vahaz As Single
    ''' <summary>
    ''' The run stops only after more than this many consecutive passes leave the best criterion
    ''' value unchanged.
    ''' </summary>
    Dim Pocet_kroku As Integer


    ''' <summary>
    ''' Count of rows saved in Tabulka_nejlepsich; zero also means its columns have not been created
    ''' yet.
    ''' </summary>
    Dim pocet_nejlepsich As Integer
    ''' <summary>
    ''' Delays below this value are recorded per job but not added into the weighted total.
    ''' </summary>
    Dim Tolerance As Single

    ''' <summary>
    ''' Each pass reads one of these lists and fills the other, after which the source list is
    ''' cleared.
    ''' </summary>
    Dim Populace As New List(Of Prvek)
    Dim Populace_new As New List(Of Prvek)

    ''' <summary>
    ''' jmeno is a permutation of job numbers 1..PocetZakazek, and kritfce is its criterion value,
    ''' where lower is better. Job numbers start at 1 because 0 marks an empty slot in Krizeni and
    ''' Mutace.
    ''' </summary>
    Private Structure Prvek
        Dim jmeno As Integer()
        Dim kritfce As Single
    End Structure

    ''' <summary>
    ''' Text box values are converted implicitly to numbers. The population must be sorted before
    ''' the algorithm runs, because the copied best individuals and the crossover parents are taken
    ''' by index from the front.
    ''' </summary>
    Private Sub Start_optim_Click(sender As Object, e As EventArgs) Handles Start_optim.Click
        Populace.Clear()
        Populace_new.Clear()
        vahap = vaha_preserizeni.Text
        vahaz = vaha_zpozdeni.Text
        Pocet_kroku = Kroky_textbox.Text
        PocetPopulace = Populace_textbox.Text
        Tolerance = Tolerance_textbox.Text
        Generovat_nahodnou_populaci(PocetPopulace)
        Vytvorit_objekty_populace()
        Seradit_pole_populace()
        Dim radek As String
        For i = 0 To PocetPopulace - 1
            For j = 0 To PocetZakazek - 1
                radek = radek & Populace(i).jmeno(j) & " "
            Next
            ' Each dumped line lists the sequence, then its weighted delay between asterisks, then
            ' its criterion value.
            radek = radek & " * " & Spocitat_celkove_zpozdeni(Populace(i).jmeno) & " * "
            radek = radek & Populace(i).kritfce & Environment.NewLine

        Next
        Run_genetic_algorithm()
        radek = radek & Environment.NewLine & "GA" & Environment.NewLine

        ' The list that was the source of the last pass has been cleared, so konecGA picks the one
        ' holding the final generation.
        If konecGA = True Then
            Naplnit_tabulku(Populace_new)
            For i = 0 To PocetPopulace - 1
                For j = 0 To PocetZakazek - 1
                    radek = radek & Populace_new(i).jmeno(j) & " . "
                Next
                radek = radek & Populace_new(i).kritfce & Environment.NewLine
            Next
        Else
            Naplnit_tabulku(Populace)
            For i = 0 To PocetPopulace - 1
                For j = 0 To PocetZakazek - 1
                    radek = radek & Populace(i).jmeno(j) & " * "
                Next
                radek = radek & Populace(i).kritfce & Environment.NewLine
            Next
        End If

        Output_textbox.Text = radek
    End Sub

    Private Sub Optimalizace_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pocet_nejlepsich = 0 'indikace, zda je prázdná tabulka pro uložení nejlepších řešení
        ' The job count is read only when the form loads, and every array size in this class
        ' depends on it.
        PocetZakazek = Zakazky.PocetZakazek
        ReDim Kombinace(PocetZakazek - 1)
    End Sub

    'Subrutina vytváří libovolný počet náhodně vygenerovaných "jedinců"
    Private Sub Generovat_nahodnou_populaci(Pocet As Int16)

        ' Each row is built by rejection sampling: a job number is drawn and kept only if the row
        ' does not contain it yet.
        ReDim Pole_nazvu(Pocet - 1, PocetZakazek - 1)
        Dim j As Integer
        Dim i As Integer
        Dim Nazev As Integer
        Dim OK As Boolean
        For i = 0 To Pocet - 1
            ' Kombinace is reset to zeros for every individual, so the check sees only this row.
            ' Slot j itself is still 0 and never matches a drawn number.
            ReDim Kombinace(PocetZakazek - 1)
            j = 0
            Do While j <= PocetZakazek - 1
                OK = True
                ' The upper bound is exclusive, so draws fall in 1..PocetZakazek. Rejections grow
                ' toward the end of the row; the last slot is hit with a chance of 1 in
                ' PocetZakazek.
                Nazev = RandomNumber(1, PocetZakazek + 1)
                For k = 0 To j
                    If Nazev = Kombinace(k) Then
                        OK = False
                        Exit For
                    End If
                Next
                If OK = False Then
                    Continue Do
                End If
                Kombinace(j) = Nazev
                Pole_nazvu(i, j) = Nazev
                j = j + 1
            Loop

        Next

    End Sub

    ''' <summary>
    ''' Like Random.Next, returns low &lt;= x &lt; high, so callers pass the highest wanted value
    ''' plus one.
    ''' </summary>
    Public Function RandomNumber(low As Integer, high As Integer) As Integer
        Return _rnd.Next(low, high)
    End Function

    ''' <summary>
    ''' For example, vahap 1, vahaz 2, changeover 3 h and delay 4 h give 1*3 + 2*4 = 11. As a side
    ''' effect this also refills zpozdeni_pole.
    ''' </summary>
    Public Function Spocitat_hodnotu_kritfce(kombi As Integer()) As Single
        Dim Celkovy_preser_cas As Single = Spocitat_dobu_preserizeni(kombi)
        Dim Celkove_zpozdeni As Single = Spocitat_celkove_zpozdeni(kombi)
        Return vahap * Celkovy_preser_cas + vahaz * Celkove_zpozdeni
    End Function


    'Subrutina spočítá celkový čas přeseřizování zadané permutace
    Public Function Spocitat_dobu_preserizeni(kombi As Integer()) As Single

        Dim i As Integer
        Dim index_vyrobku As Integer
        Dim index_vyrobku_dalsiho As Integer
        Dim Celkovy_preser_cas As Single = 0

        ' n jobs give n-1 transitions, so a single job gives 0. Job numbers are 1-based, hence the
        ' -1 for the ListZakazek index. The table row is the current product and the column is the
        ' next product, and the table is read for every pair, including two jobs of the same
        ' product.
        For i = 0 To kombi.Length - 2
            index_vyrobku = Zakazky.ListZakazek(kombi(i) - 1).index_vyrobku
            index_vyrobku_dalsiho = Zakazky.ListZakazek(kombi(i + 1) - 1).index_vyrobku
            Celkovy_preser_cas += Zakazky.Serizovaci_tabulka.Rows(index_vyrobku).Cells(index_vyrobku_dalsiho).Value

        Next

        Return Celkovy_preser_cas
    End Function


    Public Function Spocitat_celkove_zpozdeni(kombi As Integer()) As Single
        ' Naplnit_tabulku reads this array right after calling this function, so any other call in
        ' between would replace the values it shows.
        ReDim zpozdeni_pole(kombi.Length - 1) ' pole uložící celková zpoždení jednotlivá

        Dim i As Integer
        Dim index_vyrobku As Integer
        Dim index_vyrobku_dalsiho As Integer
        Dim termin_zacatku_aktualni As Single
        Dim Zpozdeni_aktualni As Single
        Dim Celkove_zpozdeni As Single
        Dim cas_prese As Single

        For i = 0 To kombi.Length - 1
            zpozdeni_pole(i) = 0
        Next


        ' The timeline starts at the start date of the first job in the sequence. An empty
        ' sequence fails here, so at least one job is required.
        termin_zacatku_aktualni = Zakazky.ListZakazek(kombi(0) - 1).termin_zacatku

        For i = 0 To kombi.Length - 1

            ' Delay is the current start plus the job's own span (vyroba minus termin_zacatku)
            ' minus its due date termin. For example, start 0, termin_zacatku 2, vyroba 7 and
            ' termin 4 give 0 + 5 - 4 = 1 h; a negative value means the job is early.
            Zpozdeni_aktualni = termin_zacatku_aktualni + (Zakazky.ListZakazek(kombi(i) - 1).vyroba - Zakazky.ListZakazek(kombi(i) - 1).termin_zacatku) - Zakazky.ListZakazek(kombi(i) - 1).termin
            ' Values below Tolerance, early finishes included, are only stored. Other values are
            ' added, weighted by priorita: with Tolerance 0.5, a delay of 1 and priorita 3 add 3.
            If Zpozdeni_aktualni < Tolerance Then
                zpozdeni_pole(i) = Zpozdeni_aktualni
            Else
                Celkove_zpozdeni += Zpozdeni_aktualni * Zakazky.ListZakazek(kombi(i) - 1).priorita
                zpozdeni_pole(i) = Zpozdeni_aktualni
            End If

            If i <> kombi.Length - 1 Then 'pokud není poslední zakázka
                ' Consecutive jobs with the same product id need no changeover; otherwise the
                ' table is read as in Spocitat_dobu_preserizeni.
                If Zakazky.ListZakazek(kombi(i) - 1).id_vyrobku = Zakazky.ListZakazek(kombi(i + 1) - 1).id_vyrobku Then
                    cas_prese = 0
                Else
                    index_vyrobku = Zakazky.ListZakazek(kombi(i) - 1).index_vyrobku
                    index_vyrobku_dalsiho = Zakazky.ListZakazek(kombi(i + 1) - 1).index_vyrobku
                    cas_prese = Zakazky.Serizovaci_tabulka.Rows(index_vyrobku).Cells(index_vyrobku_dalsiho).Value
                End If

                ' The next job starts after the changeover plus this job's termin_konce minus
                ' termin_zacatku. Nothing follows the last job, so it is skipped.
                termin_zacatku_aktualni += cas_prese + (Zakazky.ListZakazek(kombi(i) - 1).termin_konce - Zakazky.ListZakazek(kombi(i) - 1).termin_zacatku)
            End If
        Next

        Return Celkove_zpozdeni
    End Function

    Private Sub Vytvorit_objekty_populace()
        Dim Uzel As Prvek

        Dim i As Integer
        Dim j As Integer
        Dim Kombi_bez_nul(PocetZakazek - 1) As Integer



        For i = 0 To PocetPopulace - 1
            ' Each Prvek gets its own fresh array, so individuals share no storage. Kombi_bez_nul
            ' is a reused buffer that serves only for scoring.
            ReDim Uzel.jmeno(PocetZakazek - 1)
            For j = 0 To PocetZakazek - 1

                Uzel.jmeno(j) = Pole_nazvu(i, j)
                Kombi_bez_nul(j) = Pole_nazvu(i, j)
            Next

            Uzel.kritfce = Spocitat_hodnotu_kritfce(Kombi_bez_nul)

            Populace.Add(Uzel)

        Next
    End Sub

    Private Sub Seradit_pole_populace()
        ' Sorting is ascending, so index 0 holds the best individual. During the algorithm one of
        ' the two lists is empty at this point. List.Sort is not stable, so ties may swap places.
        Populace.Sort(Function(x, y) x.kritfce.CompareTo(y.kritfce))
        Populace_new.Sort(Function(x, y) x.kritfce.CompareTo(y.kritfce))
    End Sub

    ''' <summary>
    ''' Builds two children. potomek1 takes Uzel2's genes inside the segment and Uzel1's genes
    ''' elsewhere where possible; potomek2 does the reverse.
    ''' </summary>
    Private Sub Krizeni(Uzel1 As Prvek, Uzel2 As Prvek)


        Dim IndexZacatku As Integer
        Dim indexKonce As Integer

        Dim i As Integer


        ' The segment start is 0 to PocetZakazek-4 and its end is start+2 to PocetZakazek-1,
        ' redrawn until the length is at most CInt(PocetZakazek/2), but at least 2. For 10 jobs
        ' that is 2 to 5 positions. With two jobs the segment is the whole sequence.
        IndexZacatku = RandomNumber(0, Math.Max(PocetZakazek - 3, 0))
        Do
            indexKonce = RandomNumber(IndexZacatku + 2, PocetZakazek)
        Loop While indexKonce - IndexZacatku > Math.Max(CInt(PocetZakazek / 2), 2)

        ReDim potomek1(PocetZakazek - 1)
        ReDim potomek2(PocetZakazek - 1)

        For i = 0 To PocetZakazek - 1
            potomek1(i) = 0
            potomek2(i) = 0
        Next

        For i = IndexZacatku To indexKonce - 1
            potomek1(i) = Uzel2.jmeno(i)
            potomek2(i) = Uzel1.jmeno(i)
        Next

        For i = 0 To PocetZakazek - 1
            ' Outside the segment a child keeps its own parent's gene at the same position, unless
            ' the segment already holds that number; such slots stay 0.
            If potomek1(i) = 0 Then
                If Retezec_obsahuje_prvek(Uzel1.jmeno(i), potomek1) = False Then
                    potomek1(i) = Uzel1.jmeno(i)
                End If
            End If

            If potomek2(i) = 0 Then
                If Retezec_obsahuje_prvek(Uzel2.jmeno(i), potomek2) = False Then
                    potomek2(i) = Uzel2.jmeno(i)
                End If
            End If
        Next

        ' The inner loop does not stop at the first missing number, so later missing numbers
        ' overwrite earlier ones and each empty slot gets the largest number still missing. With
        ' {2,5} missing in two slots, the first slot ends as 5 and the second as 2, which keeps
        ' every child a permutation.
        For i = 0 To PocetZakazek - 1
            If potomek1(i) = 0 Then

                For v = 1 To PocetZakazek
                    If Retezec_obsahuje_prvek(v, potomek1) = False Then
                        potomek1(i) = v
                    End If
                Next
            End If

            If potomek2(i) = 0 Then
                For v = 1 To PocetZakazek
                    If Retezec_obsahuje_prvek(v, potomek2) = False Then
                        potomek2(i) = v
                    End If
                Next
            End If

        Next
    End Sub

    ''' <summary>
    ''' Builds the mutant position by position with a coin flip. On 1 it puts a random unused
    ''' number; on 0 it keeps the parent's gene if that number is unused, else it draws one. Kopie
    ''' mirrors the filled prefix of mutant for the duplicate checks.
    ''' </summary>
    Private Sub Mutace(Uzel As Prvek)


        Dim Kopie(PocetZakazek - 1) As Integer
        ReDim mutant(PocetZakazek - 1) ' pole vytvořené z přímé kopie pole jednoho "jedince", který podstoupil mutaci
        Dim mutate As Short

        For i = 0 To PocetZakazek - 1
            Kopie(i) = 0
            mutant(i) = 0
        Next

        For i = 0 To PocetZakazek - 1
            mutate = RandomNumber(0, 2)

            If mutate = 1 Then

                Dim Cislo_nahrad_v_mutantovi As Integer


                ' The loop always ends: at position i, PocetZakazek - i numbers are still unused,
                ' although more draws are needed toward the end.
                Do
                    Cislo_nahrad_v_mutantovi = RandomNumber(1, PocetZakazek + 1)
                Loop While Retezec_obsahuje_prvek(Cislo_nahrad_v_mutantovi, Kopie)

                mutant(i) = Cislo_nahrad_v_mutantovi
            ElseIf mutate = 0 Then
                If Retezec_obsahuje_prvek(Uzel.jmeno(i), Kopie) Then ' aby se nezměnila mutovaná pozice na číslo, které je již v mutantovi vyskytnuje
                    Dim Cislo_nahrad_v_mutantovi As Integer
                    Do
                        Cislo_nahrad_v_mutantovi = RandomNumber(1, PocetZakazek + 1)
                    Loop While Retezec_obsahuje_prvek(Cislo_nahrad_v_mutantovi, Kopie)

                    mutant(i) = Cislo_nahrad_v_mutantovi
                Else
                    mutant(i) = Uzel.jmeno(i)
                End If
            End If
            Kopie(i) = mutant(i)
        Next

    End Sub


    ''' <summary>
    ''' Linear search. Callers look only for numbers of at least 1, so slots still holding 0 never
    ''' match.
    ''' </summary>
    Private Function Retezec_obsahuje_prvek(cislo As Integer, Retezec As Integer()) As Boolean

        For i = 0 To Retezec.Length - 1
            If Retezec(i) = cislo Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Copies row 0 of Tabulka_reseni, which holds the best individual because the displayed list
    ''' is sorted ascending.
    ''' </summary>
    Private Sub Button_save_best_Click(sender As Object, e As EventArgs) Handles Button_save_best.Click
        If Tabulka_reseni.Rows.Count = 0 Then 'Pokud není vytvořena konečná tabulka, tak neděláj nic
            MsgBox("Nejdříve je potřeba spustit genetický algoritmus a vytvořit tak konečnou populaci!")
        Else
            Dim i As Integer
            ' Tabulka_reseni has the sequence, the changeover, one delay column per job and three
            ' totals, so subtracting 5 leaves the job count.
            Dim pocet_vyplnujicich_prvku As Integer = Tabulka_reseni.Columns.Count - 5
            ' Columns are created only on the first save, in the same layout as Tabulka_reseni, so
            ' cell indices copy one to one.
            If pocet_nejlepsich = 0 Then
                Tabulka_nejlepsich.Columns.Add("Jmeno", "Kombinace")
                Tabulka_nejlepsich.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [h]")
                For i = 0 To pocet_vyplnujicich_prvku - 1
                    Tabulka_nejlepsich.Columns.Add("Zpozdeni" & i, "Zpoždění " & i + 1 & ". zakázky [h]")
                Next

                Tabulka_nejlepsich.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_nejlepsich.Columns.Add("Soucet_zpozdeni", "Celkové zpoždění [h]")
                Tabulka_nejlepsich.Columns.Add("Kriterialni funkce", "Hodnota kriteriální fuknce [-]")


                Tabulka_nejlepsich.Rows.Add() ' přidání nového prázdného řádku

                For i = 0 To Tabulka_reseni.Columns.Count - 1
                    Tabulka_nejlepsich.Rows(pocet_nejlepsich).Cells(i).Value = Tabulka_reseni.Rows(0).Cells(i).Value
                Next
                Tabulka_nejlepsich.Rows(pocet_nejlepsich).HeaderCell.Value = pocet_nejlepsich + 1 & "."

            Else

                Tabulka_nejlepsich.Rows.Add() ' přidání nového prázdného řádku

                For i = 0 To Tabulka_reseni.Columns.Count - 1
                    Tabulka_nejlepsich.Rows(pocet_nejlepsich).Cells(i).Value = Tabulka_reseni.Rows(0).Cells(i).Value
                Next
                Tabulka_nejlepsich.Rows(pocet_nejlepsich).HeaderCell.Value = pocet_nejlepsich + 1 & "."

            End If

            pocet_nejlepsich += 1 ' přičte 1 k pořadí příštího záznamu v tabulce, aby se nepřepisoval dřívější řádek
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Tabulka_nejlepsich.Rows.Clear()
        Tabulka_nejlepsich.Columns.Clear()
        ' With the counter back at zero, the next save recreates the columns.
        pocet_nejlepsich = 0 ' proměnná indikujíc prázdnou tabulku
    End Sub

    ''' <summary>
    ''' The Detail window fills the primary screen minus margins, with the chart in the upper half
    ''' and the table below it. On a 1920x1080 screen the window is 1820x1010, the chart is 1780x475
    ''' at (10,10), and the table is 1780x425 at (10,535).
    ''' </summary>
    Private Sub ShowDetail_button_Click(sender As Object, e As EventArgs) Handles ShowDetail_button.Click
        Dim screen_width As Integer
        Dim screen_height As Integer
        screen_width = Screen.PrimaryScreen.Bounds.Width
        screen_height = Screen.PrimaryScreen.Bounds.Height
        Detail.Show()
        Dim position_location As Point
        position_location.X = 30
        position_location.Y = 20
        Detail.Location = position_location
        Detail.Width = screen_width - 100
        Detail.Height = screen_height - 70

        position_location.X = 10
        position_location.Y = 10
        Detail.Graf_reseni.Location = position_location
        Detail.Graf_reseni.Size = New Size(Detail.Width - 40, Detail.Height / 2 - 30)

        position_location.Y = Detail.Height / 2 + 30
        Detail.DetailReseni.Size = New Size(Detail.Width - 40, Detail.Height - position_location.Y - 50)
        Detail.DetailReseni.Location = position_location


    End Sub

    Private Sub OAplikaciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OAplikaciToolStripMenuItem.Click
        About.Show()
    End Sub

    Private Sub NápovědaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NápovědaToolStripMenuItem.Click
        Help_Optimalizace.Show()
    End Sub

    ''' <summary>
    ''' Each pass fills the target list with copies of the first PocetBestJedincuMutace+1
    ''' individuals, then crossover children, then mutants of the remaining positions. The source
    ''' list must already be sorted ascending.
    ''' </summary>
    Private Sub Run_genetic_algorithm()

        Dim Uzel1 As Prvek
        Dim Uzel2 As Prvek
        Dim Uzel3 As Prvek

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim PocetPopulace_zaokr As Integer
        Dim PocetPopulace_prave As Integer

        'zjišťování zda je sudý nebo lichý počet populace
        If PocetPopulace Mod 2 = 0 Then 'Modulo
            PocetPopulace_zaokr = PocetPopulace
        Else
            PocetPopulace_zaokr = PocetPopulace - 1
        End If

        Dim PocetBestJedincuMutace As Int16
        Dim PocetKrizeni As Int16
        ' The Double result is rounded on conversion to Int16. For a population of 20 this gives
        ' 3, so indices 0-3 are copied. PocetKrizeni is 10, giving pairs (4,13), (5,12), (6,11),
        ' (7,10) and (8,9) for 10 children, and indices 14-19 give 6 mutants, 20 in total.
        PocetBestJedincuMutace = PocetPopulace_zaokr / 5 - 1
        PocetKrizeni = PocetPopulace_zaokr / 2
        'Zaokrouhlení půlky populace na sodý počet (aby se vytvořilo správné množství)
        If PocetKrizeni Mod 2 = 1 Then
            PocetKrizeni = PocetKrizeni + 1
        End If


        PocetPopulace_prave = 1
        j = 0
        Do
            'Lichý průběh (Od počátku do konce)
            If PocetPopulace_prave Mod 2 = 1 Then

                For i = 0 To PocetBestJedincuMutace
                    Uzel1.jmeno = Populace(i).jmeno
                    Uzel1.kritfce = Populace(i).kritfce
                    Populace_new.Add(Uzel1)

                Next

                ' Parents are paired from both ends of the block after the copied individuals: its
                ' i-th entry from the front with its i-th entry from the back.
                For i = 0 To PocetKrizeni / 2 - 1 'Vytvoření nové populace pomocí křížení

                    k = PocetKrizeni + PocetBestJedincuMutace - i


                    Krizeni(Populace(PocetBestJedincuMutace + 1 + i), Populace(k))

                    Uzel2.jmeno = potomek1
                    Uzel3.jmeno = potomek2

                    Uzel2.kritfce = Spocitat_hodnotu_kritfce(potomek1)
                    Uzel3.kritfce = Spocitat_hodnotu_kritfce(potomek2)

                    Populace_new.Add(Uzel2)
                    Populace_new.Add(Uzel3)

                Next

                ' The mutants cover every position after the crossover block, which brings the new
                ' list up to PocetPopulace.
                For i = PocetKrizeni + PocetBestJedincuMutace + 1 To PocetPopulace - 1 'Vytvoření nové populace pomocí mutace
                    Mutace(Populace(i))
                    Uzel1.jmeno = mutant
                    Uzel1.kritfce = Spocitat_hodnotu_kritfce(mutant)
                    Populace_new.Add(Uzel1)

                Next

            ElseIf PocetPopulace_prave Mod 2 = 0 Then
                For i = 0 To PocetBestJedincuMutace
                    Uzel1.jmeno = Populace_new(i).jmeno
                    Uzel1.kritfce = Populace_new(i).kritfce
                    Populace.Add(Uzel1)

                Next

                For i = 0 To PocetKrizeni / 2 - 1 'Vytvoření nové populace pomocí křížení

                    k = PocetKrizeni + PocetBestJedincuMutace - i
                    Krizeni(Populace_new(PocetBestJedincuMutace + 1 + i), Populace_new(k))

                    Uzel2.jmeno = potomek1
                    Uzel3.jmeno = potomek2

                    Uzel2.kritfce = Spocitat_hodnotu_kritfce(potomek1)
                    Uzel3.kritfce = Spocitat_hodnotu_kritfce(potomek2)

                    Populace.Add(Uzel2)
                    Populace.Add(Uzel3)


                Next

                For i = PocetKrizeni + PocetBestJedincuMutace + 1 To PocetPopulace - 1 'Vytvoření nové populace pomocí mutace
                    Mutace(Populace_new(i))
                    Uzel1.jmeno = mutant
                    Uzel1.kritfce = Spocitat_hodnotu_kritfce(mutant)
                    Populace.Add(Uzel1)

                Next

            End If

            ' j counts consecutive passes in which the best criterion values of the two lists
            ' match. The new list is not sorted yet, so its best is looked for. The loop ends once
            ' j exceeds Pocet_kroku.
            If Math.Abs(Populace.Min(Function(p) p.kritfce) - Populace_new.Min(Function(p) p.kritfce)) = 0 Then
                j += 1
            Else
                j = 0
            End If

            If PocetPopulace_prave Mod 2 = 1 Then
                konecGA = True
                Populace.Clear()
            ElseIf PocetPopulace_prave Mod 2 = 0 Then
                konecGA = False
                Populace_new.Clear()
            End If
            PocetPopulace_prave = PocetPopulace_prave + 1

            ' Sorting puts the best individual at index 0 for the next pass and for display.
            Seradit_pole_populace()
        Loop Until j > Pocet_kroku 'zadané kroky do konce



    End Sub

    ''' <summary>
    ''' Rebuilds Tabulka_reseni from scratch. The per-job and total columns are added while the
    ''' first row is filled, which relies on every sequence having the same length.
    ''' </summary>
    Private Sub Naplnit_tabulku(ByVal Seznam As List(Of Prvek))


        Tabulka_reseni.Rows.Clear()
        Tabulka_reseni.Columns.Clear()

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Zpozdeni_jedince As Single
        Dim celkove_zpozdeni_default As Single
        Dim Priprava_radku As String = ""

        Tabulka_reseni.Columns.Add("Jmeno", "Kombinace")
        Tabulka_reseni.Columns.Add("Preserizeni", "Celkový přeseřizovací čas [h]")

        k = 0
        For i = 0 To Seznam.Count - 1

            celkove_zpozdeni_default = 0

            ' The sequence is joined with dashes, as in "3-1-2".
            For j = 0 To Seznam(i).jmeno.Length - 1
                If j = 0 Then
                    Priprava_radku = Priprava_radku & Convert.ToString(Seznam(i).jmeno(j))
                Else
                    Priprava_radku = Priprava_radku & "-" & Convert.ToString(Seznam(i).jmeno(j))
                End If

            Next
            Tabulka_reseni.Rows.Add() ' přidání prvního prázdného řádku
            Tabulka_reseni.Rows(i).HeaderCell.Value = i + 1 & "."

            Tabulka_reseni.Rows(i).Cells(0).Value = Priprava_radku 'Přidání prvku do tabulky
            Tabulka_reseni.Rows(i).Cells(1).Value = Spocitat_dobu_preserizeni(Seznam(i).jmeno) 'Přidání prvku do tabulky
            ' This call must come before zpozdeni_pole is read below, because it refills that
            ' array for this sequence.
            Zpozdeni_jedince = Spocitat_celkove_zpozdeni(Seznam(i).jmeno)

            For j = 0 To Seznam(i).jmeno.Length - 1
                If i = 0 Then 'Vyplnit pouze první řádek názvy
                    Tabulka_reseni.Columns.Add("Zpozdeni" & j, "Zpoždění " & j + 1 & ". zakázky [h]")
                End If
                Tabulka_reseni.Rows(i).Cells(2 + j).Value = zpozdeni_pole(j) 'Přidání prvku do tabulky
                ' A plain, unweighted sum that also includes values below Tolerance. With delays
                ' -2 and 3, priority 2 on the second job and Tolerance 0, this column shows 1
                ' while the total delay shows 6.
                celkove_zpozdeni_default = celkove_zpozdeni_default + zpozdeni_pole(j)

            Next

            If i = 0 Then 'Vyplnit pouze první řádek názvy
                Tabulka_reseni.Columns.Add("Dynamicka_mezera", "Celková dynamická mezera [h]")
                Tabulka_reseni.Columns.Add("Soucet_zpozdeni", "Celkové zpoždění [h]")
                Tabulka_reseni.Columns.Add("Kriterialni funkce", "Hodnota kriteriální fuknce [-]")
            End If
            ' Column indices follow from the two leading columns plus one delay column per job,
            ' giving n+2, n+3 and n+4.
            Tabulka_reseni.Rows(i).Cells(Seznam(i).jmeno.Length + 2).Value = celkove_zpozdeni_default 'Přidání prvku do tabulky
            Tabulka_reseni.Rows(i).Cells(Seznam(i).jmeno.Length + 3).Value = Zpozdeni_jedince 'Přidání prvku do tabulky
            Tabulka_reseni.Rows(i).Cells(Seznam(i).jmeno.Length + 4).Value = Seznam(i).kritfce 'Přidání prvku do tabulky


            Priprava_radku = ""
            Zpozdeni_jedince = 0

        Next

    End Sub
End Class
