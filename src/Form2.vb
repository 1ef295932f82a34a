Public Class Form2

    'NOTE: 1 hod = 60 min, 1 den =24 hod


    Public txtOutput As String
    ''' <summary>
    ''' Working sequence for the recursive permutation searches, 1-based: positions 1 to
    ''' PocetZakazek hold order numbers, and index 0 is not read by them.
    ''' </summary>
    Public Vysledne_pole(100) As Integer
    ''' <summary>
    ''' Best sequence so far, in the same 1-based layout as Vysledne_pole; Min_cas leaves the
    ''' least-changeover sequence here, and the deadline searches overwrite it with their own
    ''' winner.
    ''' </summary>
    Public pom_pole(100) As Single
    ''' <summary>
    ''' Lateness in hours of each order, indexed by order number, for the permutation
    ''' Vypocet_minzpozdeni is scoring; early orders are stored as 0.
    ''' </summary>
    Public zpozdeni_zakazek(100) As Single

    ''' <summary>
    ''' Least total changeover in minutes found by Kombinace, seeded from the identity sequence 1,
    ''' 2, ..., n.
    ''' </summary>
    Public min As Single
    ''' <summary>
    ''' Machine working hours per day from Stroj_pracdoba, accepted only from 1 to 24;
    ''' Optimalizace_uzkeho_mista divides and multiplies by it.
    ''' </summary>
    Public prace_stroje As Short
    ''' <summary>
    ''' PrvniReseni stays True until NovePoradiZakazek finds a sequence meeting every due date, so
    ''' Preusporadani2 reads True as no such sequence; FirstTime marks that Vypocet_minzpozdeni has
    ''' not yet scored a permutation.
    ''' </summary>
    Public PrvniReseni, FirstTime As Boolean
    ''' <summary>
    ''' Finish time in hours of the sequence NovePoradiZakazek is checking; once its inner loop runs
    ''' through, it equals the completion of the last order.
    ''' </summary>
    Public Den_vyhotoveni As Single
    Public celkovy_presecas As Single
    ''' <summary>
    ''' Least total lateness in hours found by Vypocet_minzpozdeni; Load sets it to 0, and the first
    ''' scored permutation adds its lateness to it.
    ''' </summary>
    Public minimum As Single

    ''' <summary>
    ''' Row and column cursors into Pole_vysledku while Kombinace writes permutations; Min_cas
    ''' resets both before the search.
    ''' </summary>
    Private radek, sloupec As Integer
    ''' <summary>
    ''' True only when every grid row passed validation in Doba_termin_OK_Click, so the chart and
    ''' optimisation buttons stop when it is False.
    ''' </summary>
    Private zadani_hodnot As Boolean
    ''' <summary>
    ''' Allocated only below 8 orders, one row per row of Pole_vysledku, holding the signed
    ''' completion minus due date at each position and their sum in the last column.
    ''' </summary>
    Public Dynamicke_pole(,) As Single
    ''' <summary>
    ''' Number of permutations, n!, used to size the two result tables.
    ''' </summary>
    Public rozmer As Long
    Private Graf_only, Optim_only As Boolean
    ''' <summary>
    ''' Greedy changeover cycle: column 0 is the order visited at each step from order 1, column 1
    ''' the changeover in minutes to the next, and the last row closes back to order 1. Its bound is
    ''' taken from Uzke_misto.PocetZakazek when the form instance is created.
    ''' </summary>
    Private TSP_pole(Uzke_misto.PocetZakazek - 1, 1) As Single
    ''' <summary>
    ''' Greedy path with the longest cycle edge removed, order numbers in 0-based positions.
    ''' </summary>
    Private PPole(Uzke_misto.PocetZakazek - 1) As Integer
    Private Soucet_preserizeni_min As Single
    ''' <summary>
    ''' Per-order records filled by Vytvoreni_objektu_zakazek and read by Optimalizace_uzkeho_mista.
    ''' </summary>
    Private pole_zakazek(Uzke_misto.PocetZakazek - 1) As Zakazka


    ''' <summary>
    ''' jmeno is the 1-based order number, and termin and vyrobni_doba come from the grid. rozdil is
    ''' vyrobni_doba minus termin, so a positive value means the order misses its date even when run
    ''' first. zpozdeni is lateness set during Optimalizace_uzkeho_mista.
    ''' </summary>
    Private Structure Zakazka
        Dim jmeno As Integer
        Dim termin As Single
        Dim vyrobni_doba As Single
        Dim rozdil As Single
        Dim zpozdeni As Single
    End Structure

    ''' <summary>
    ''' Production time and due date in hours per order, at index order number minus 1. As Shared
    ''' arrays, their bound is fixed once, from PocetZakazek at the moment the class's shared fields
    ''' are initialised.
    ''' </summary>
    Public Shared Vyroba_zakazky(Uzke_misto.PocetZakazek - 1) As Single
    Public Shared Termin_zakazky(Uzke_misto.PocetZakazek - 1) As Single

    ''' <summary>
    ''' Every permutation from Kombinace in lexicographic order: order numbers in columns 0 to n-1
    ''' and the total changeover in minutes in column n.
    ''' </summary>
    Public Pole_vysledku(,) As Single
    Private Shared Pocet_zakazek As Integer


    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Graf_only = False
        PrvniReseni = True
        Optim_only = False

        Pocet_zakazek = Uzke_misto.PocetZakazek

        If Form2.Pocet_zakazek < 8 Then
            ' One row per permutation: for 5 orders that is 120 rows of 6 columns, the extra
            ' column holding each row's total.
            rozmer = Faktorial(Uzke_misto.PocetZakazek)
            ReDim Pole_vysledku(rozmer - 1, Uzke_misto.PocetZakazek)
            ReDim Dynamicke_pole(rozmer - 1, Uzke_misto.PocetZakazek)
        Else
            ' Graf reads Dynamicke_pole, so from 8 orders it is not offered.
            Graf_show_button.Enabled = False
        End If

        minimum = 0

        ' The grid must exist before Min_cas, whose search reads only the changeover matrix, so it
        ' can run before any times or dates are entered.
        GetDobaVyroby()
        Min_cas()
    End Sub

    Private Sub Min_cas()

        Dim i As Integer

        If Uzke_misto.PocetZakazek < 8 Then

            txtOutput = "Kombinace Zakázek:" & Environment.NewLine
            ' Fixes position 1 at 1, and Kombinace then counts the positions from there like
            ' odometer digits.
            Vysledne_pole(1) = 1


            radek = 0
            sloupec = 0
            ' Kombinace walks every n-tuple of 1..n, n^n of them, and keeps only those without
            ' repeats: 3 orders give 27 tuples and 6 permutations, one row each in Pole_vysledku.
            Kombinace(1, Uzke_misto.PocetZakazek)

            txtOutput += Environment.NewLine & "Idealní pořadí zakázek je: " & Environment.NewLine
            For i = 1 To Uzke_misto.PocetZakazek
                txtOutput += pom_pole(i) & ". "
            Next

            txtOutput += Environment.NewLine & Environment.NewLine & "Celkový minimální přeseřizovací čas je " & min & " min." & Environment.NewLine

        Else       'ptouze pro ucely testovani

            ' From 8 orders on, a nearest-neighbour path is built instead, and it goes into
            ' pom_pole.
            Spocitat_nejkratsi_preserizeni()
            ' Cuts the cycle at its longest changeover, so the remaining path has the least sum
            ' this cycle allows, and fills PPole and Soucet_preserizeni_min.
            Usporadat_TSP_pole()

            txtOutput += Environment.NewLine & "Min čas 2.možnost " & Soucet_preserizeni_min & Environment.NewLine

            For i = 0 To Uzke_misto.PocetZakazek - 1    'poradi zakazek
                txtOutput += PPole(i) & " "
                ' Copies the 0-based path into 1-based pom_pole, so later steps read it as they
                ' read the full-search result.
                pom_pole(i + 1) = PPole(i)
            Next

        End If


        Kombinace_zakazek.Text = txtOutput

    End Sub


    'Funkce pro vypocet vseho z pole
    Private Sub Kombinace(ByVal Pocatek As Integer, ByVal Pocet_Druhu As Integer)
        ' Each call steps position Pocatek through 1..Pocet_Druhu. For each value it resets
        ' position Pocatek+1 to 1 and recurses on it, or, at the second-to-last position, steps
        ' the last position itself and scores each complete tuple.
        Do
            Vysledne_pole(Pocatek + 1) = 1
            If (Pocatek + 1 < Pocet_Druhu) Then    'Porad jsou cykly
                Kombinace(Pocatek + 1, Pocet_Druhu)
            Else
                Do
                    Dim a, b As Integer
                    Dim soucet As Single

                    ' Any repeated value means the tuple is not a permutation, and the jump skips
                    ' scoring and only advances the last digit.
                    For a = 1 To Pocet_Druhu   ' projdu všechno pole. 
                        For b = a + 1 To Pocet_Druhu    'Kontroluju zda su všechny v poli stejne
                            If (Vysledne_pole(a) = Vysledne_pole(b)) Then
                                GoTo dalsi_v_poradi
                            End If
                        Next
                    Next

                    soucet = 0  'Pokud bude výsledné pole kombinací, znamená to že nejsou žádná čísla stejná a tim pádem mi projde přes if. 
                    For a = 1 To Pocet_Druhu   'Tímto zkopíruju pole zde
                        txtOutput += Vysledne_pole(a) & " "
                        ' Row radek receives the order numbers in columns 0 to n-1; sloupec is
                        ' reset after the row, so the next permutation starts at column 0.
                        Pole_vysledku(radek, sloupec) = Vysledne_pole(a)
                        sloupec += 1
                    Next
                    ' Adds the changeover from each order to the next, n-1 terms: for the sequence
                    ' 2,1,3 that is MaticePreserizeni(1,0) plus MaticePreserizeni(0,2).
                    For a = 1 To Pocet_Druhu - 1
                        soucet += Uzke_misto.MaticePreserizeni(Vysledne_pole(a) - 1, Vysledne_pole(a + 1) - 1)  'Pro zjištění ceny za daný přeskupení    - 1 je proto, že pole naopak začíná od 0
                    Next

                    'zjišťění kvůli poslední čísla, kdž mi for končí. 
                    Dim prvni As Boolean = True   'zda je nalezena uplne prvni
                    ' The identity sequence is the first permutation this lexicographic walk
                    ' reaches, so it seeds min before any comparison.
                    For a = 1 To Pocet_Druhu
                        If Vysledne_pole(a) <> a Then
                            prvni = False
                        End If
                    Next

                    If prvni = True Then   'Pokud je a=1 pokud je to u hledani prvni
                        min = soucet
                        For a = 1 To Pocet_Druhu
                            pom_pole(a) = Vysledne_pole(a)
                        Next
                    ElseIf (soucet < min) Then
                        min = soucet
                        For a = 1 To Pocet_Druhu
                            pom_pole(a) = Vysledne_pole(a)
                        Next
                    End If

                    txtOutput += " = " & soucet
                    txtOutput += Environment.NewLine
                    sloupec = 0
                    Pole_vysledku(radek, Pocet_Druhu) = soucet
                    radek += 1
dalsi_v_poradi:
                    Vysledne_pole(Pocatek + 1) += 1
                Loop Until Vysledne_pole(Pocatek + 1) > Pocet_Druhu
            End If
            Vysledne_pole(Pocatek) += 1
        Loop Until Vysledne_pole(Pocatek) > Pocet_Druhu

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Jiz nepouzito. Zaznam pro zaznamu.
        If Not (IsNumeric(Stroj_pracdoba.Text)) Then
            MsgBox("Neplatná hodnota!")
        Else
            prace_stroje = Convert.ToInt16(Stroj_pracdoba.Text)

            If prace_stroje <= 0 OrElse prace_stroje > 24 Then
                MsgBox("Neplatná hodnota!")
            Else
                GetDobaVyroby()
            End If
        End If
    End Sub

    'Vlastnosti Table
    Private Sub GetDobaVyroby()
        ' Builds the input grid with one row per order: column 0 labels the order, column 1 takes
        ' the production time and column 2 the due date, both in hours. Doba_termin_OK_Click reads
        ' cells 1 and 2 by these positions.
        DobaVyroby.Enabled = True
        DobaVyroby.Visible = True
        Dim i As Integer

        DobaVyroby.Columns.Add(1, "Zakázka")
        DobaVyroby.Columns.Add(2, "Doba výroby zakázky [h]")
        DobaVyroby.Columns.Add(3, "Termín vyhotovení zakázky [h]")
        DobaVyroby.Columns(0).Width = 120

        For i = 1 To Uzke_misto.PocetZakazek
            DobaVyroby.Rows.Add()
        Next
        For i = 0 To Uzke_misto.PocetZakazek - 1
            DobaVyroby.Rows(i).Cells(0).Value = "Zakázka číslo " & i + 1
        Next


    End Sub

    ''' <summary>
    ''' Validates and stores the grid row by row, stopping at the first bad row with zadani_hodnot
    ''' False, by which point earlier rows are already stored. A zero in either cell is rejected;
    ''' other numbers, negatives included, are kept.
    ''' </summary>
    Private Sub Doba_termin_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Doba_termin_OK.Click
        Dim radek As Integer
        Dim Doba, Termin As Double

        For radek = 1 To Uzke_misto.PocetZakazek

            If Not (IsNumeric(DobaVyroby.Rows(radek - 1).Cells(2).Value) And IsNumeric(DobaVyroby.Rows(radek - 1).Cells(1).Value)) Then
                MsgBox("Neplatná hodnota! Zadávajte pouze čísla.")
                zadani_hodnot = False
                Exit Sub
            End If
            Termin = DobaVyroby.Rows(radek - 1).Cells(2).Value
            Doba = DobaVyroby.Rows(radek - 1).Cells(1).Value
            If IsNumeric(Termin) And IsNumeric(Doba) And Termin <> 0 And Doba <> 0 Then
                Vyroba_zakazky(radek - 1) = Convert.ToSingle(Doba)
                Termin_zakazky(radek - 1) = Convert.ToSingle(Termin)

            Else
                MsgBox("Neplatná hodnota! Zadávajte pouze čísla.")
                zadani_hodnot = False
                Exit Sub
            End If

        Next
        zadani_hodnot = True

        ' Exactly one continuation runs: chart data, hand-over to Zakazky, or the deadline path
        ' that starts at Splnitelnost.
        If Graf_only = True Then
            Dynamicka_mezera()
        ElseIf Optim_only = True Then
            Vytvoreni_objektu_zakazek()

        Else
            Splnitelnost()
        End If

    End Sub

    ''' <summary>
    ''' An order whose production time alone exceeds its due date is late in every sequence, so no
    ''' reordering can help, and the dates are offered for re-entry instead of a search. Each such
    ''' order is reported by its 1-based number.
    ''' </summary>
    Private Sub Splnitelnost()
        'Overeni zda jsou vyhotoveny k termínu.
        Dim jmenov As Short
        Dim upravit_terminy As Boolean = False

        For jmenov = 0 To Uzke_misto.PocetZakazek - 1

            If Vyroba_zakazky(jmenov) > Termin_zakazky(jmenov) Then
                MsgBox(CStr(jmenov + 1) + ". zakázku nelze vyhotovit v požadovaném termínu!")
                upravit_terminy = True
            End If
        Next
        If upravit_terminy = True Then
            Upraveni_zakazek()
        Else
            Vypocitat_cas_vyhotoveni()
        End If
    End Sub

    ''' <summary>
    ''' Yes returns without further work, so the grid can be corrected and OK pressed again; No goes
    ''' to the least-lateness search.
    ''' </summary>
    Private Sub Upraveni_zakazek()

        Dim poznamka As String = "(Při zvolení možnosti NE se zakázky uspořádají tak, aby zpoždění bylo co nejmenší.)"


        Dim odpoved As DialogResult = MessageBox.Show("Chcete zadat termíny vyhotovení zakázek znovu? " & poznamka, "Upozornění", MessageBoxButtons.YesNo)
        If odpoved = DialogResult.Yes Then
            Exit Sub     'zatim
        ElseIf odpoved = DialogResult.No Then
            Minimalizace()
        End If
    End Sub

    ''' <summary>
    ''' Runs the least-total-lateness search from position 1, prints the winning sequence, and
    ''' appends its changeover total.
    ''' </summary>
    Private Sub Minimalizace()

        Dim index As Integer = 1
        ' Seeds position 1 as Min_cas does, since Vypocet_minzpozdeni resets only the positions
        ' after index.
        Vysledne_pole(index) = index
        FirstTime = True
        Vypocet_minzpozdeni(index)
        Tisk_Usporadani()
        celkovy_presecas = 0

        For i = 1 To Uzke_misto.PocetZakazek - 1
            ' Changeover is summed in minutes here, unlike the hours used for completion times.
            celkovy_presecas += Uzke_misto.MaticePreserizeni(pom_pole(i) - 1, pom_pole(i + 1) - 1)
        Next

        txtOutput += Environment.NewLine & Environment.NewLine & "Celkový přeseřizovací čas mezi nově uspořádanými zakázkami je " & celkovy_presecas
        Kombinace_zakazek.Text = txtOutput

    End Sub

    ''' <summary>
    ''' Checks whether the least-changeover sequence in pom_pole meets every due date. If any order
    ''' finishes late, the search for a deadline-meeting sequence starts; otherwise the sequence is
    ''' printed as it is.
    ''' </summary>
    Private Sub Vypocitat_cas_vyhotoveni()
        'Overi zda je po preseriteni zakazek odstraneno zpozdeni.
        Dim prekroceno As Boolean = False
        Dim jmeno As Integer

        Dim preserizeni As Single
        Dim vyhotoveni As Single

        For jmeno = 1 To Uzke_misto.PocetZakazek

            If jmeno = 1 Then
                preserizeni = 0
            Else
                preserizeni = Uzke_misto.MaticePreserizeni(pom_pole(jmeno - 1) - 1, pom_pole(jmeno) - 1) / 60
            End If
            ' Cumulative completion time in hours, along the sequence that Min_cas put in pom_pole.
            vyhotoveni += preserizeni + Vyroba_zakazky(pom_pole(jmeno) - 1)
            If vyhotoveni > Termin_zakazky(pom_pole(jmeno) - 1) Then
                prekroceno = True
            End If
        Next
        If prekroceno Then
            Preusporadani()
        Else
            Tisk_Usporadani()
        End If

        ' Preusporadani and Tisk_Usporadani only append to txtOutput, so the text box is refreshed
        ' here for both branches.
        Kombinace_zakazek.Text = txtOutput
    End Sub

    ''' <summary>
    ''' PrvniReseni must be True before NovePoradiZakazek, which clears it only on finding a
    ''' sequence that meets every date; Preusporadani2 then reads it to tell success from failure.
    ''' </summary>
    Private Sub Preusporadani()
        'Uspořádá zakázky tak, aby všechny byly vyhotoveny v požadovaném termínu. 
        MsgBox("Pro dodržení termínu musí být zakázky přeskládány.")

        Dim index As Integer = 1
        Vysledne_pole(index) = index
        PrvniReseni = True
        NovePoradiZakazek(index)
        Preusporadani2()
    End Sub

    ''' <summary>
    ''' On success, prints the deadline-meeting sequence and its changeover total in minutes. On
    ''' failure, the rozhodnuti of the Dotaz_upraveni_terminu dialog chooses between offering date
    ''' re-entry and the least-lateness fallback.
    ''' </summary>
    Private Sub Preusporadani2()
        'slouzi jen pro volani Preusporadani funkci. Bez toho je PrvniReseni = false
        If Not PrvniReseni Then
            Tisk_Usporadani()
            celkovy_presecas = 0
            For i = 1 To Uzke_misto.PocetZakazek - 1
                celkovy_presecas += Uzke_misto.MaticePreserizeni(pom_pole(i) - 1, pom_pole(i + 1) - 1)
            Next
            txtOutput += Environment.NewLine & "Celkový přeseřizovací čas mezi nově uspořádanými zakázkami je " & celkovy_presecas & " min." & Environment.NewLine


        ElseIf PrvniReseni Then
            MsgBox("Zakázky nelze uspořádat tak, aby byly všechny včas hotovy!")
            Dotaz_upraveni_terminu.ShowDialog()

            If Dotaz_upraveni_terminu.rozhodnuti = True Then
                Upraveni_zakazek()
            Else
                Minimalizace()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same odometer walk as Kombinace over positions index+1 to PocetZakazek, but it keeps only
    ''' permutations where every order meets its date and ranks them by finish time. The production
    ''' times sum to the same total in every sequence, so the least finish time marks the feasible
    ''' sequence with the least changeover.
    ''' </summary>
    Private Sub NovePoradiZakazek(ByVal index As Integer)
        ' The best finish so far is one value for every recursive call; PrvniReseni sets it first.
        Static minimalni_cas As Single

        Do
            Vysledne_pole(index + 1) = 1
            If index + 1 < Uzke_misto.PocetZakazek Then    'Porad jsou cykly
                NovePoradiZakazek(index + 1)
            Else
                Do
                    Dim a, b As Integer
                    Dim soucet, cel_soucet As Single

                    For a = 1 To Uzke_misto.PocetZakazek   ' projdu všechno pole. 
                        For b = a + 1 To Uzke_misto.PocetZakazek    'Kontroluju zda su všechny v poli stejne
                            If (Vysledne_pole(a) = Vysledne_pole(b)) Then
                                GoTo dalsi_v_chaosu
                            End If
                        Next
                    Next

                    cel_soucet = 0
                    For a = 1 To Uzke_misto.PocetZakazek
                        If a = 1 Then
                            soucet = 0
                        Else
                            soucet = Uzke_misto.MaticePreserizeni(Vysledne_pole(a - 1) - 1, Vysledne_pole(a) - 1) / 60
                        End If

                        ' Completion accumulates in hours: with production times 3 and 2 hours and
                        ' a 60-minute changeover, the second order finishes at 3 + 1 + 2 = 6. The
                        ' first late order leaves the permutation at once.
                        cel_soucet += soucet + Vyroba_zakazky(Vysledne_pole(a) - 1)
                        Den_vyhotoveni = cel_soucet

                        If Den_vyhotoveni > Termin_zakazky(Vysledne_pole(a) - 1) Then
                            GoTo dalsi_v_chaosu     'kontrola splneni terminu
                        End If
                    Next


                    'test lepsiho rozdeleni
                    If PrvniReseni Then
                        minimalni_cas = Den_vyhotoveni
                        For a = 1 To Uzke_misto.PocetZakazek
                            pom_pole(a) = Vysledne_pole(a)
                        Next
                        PrvniReseni = False

                    ElseIf (Den_vyhotoveni < minimalni_cas) Then
                        minimalni_cas = Den_vyhotoveni
                        For a = 1 To Uzke_misto.PocetZakazek
                            pom_pole(a) = Vysledne_pole(a)
                        Next
                    End If


dalsi_v_chaosu:
                    Vysledne_pole(index + 1) += 1
                Loop Until Vysledne_pole(index + 1) > Uzke_misto.PocetZakazek
            End If
            Vysledne_pole(index) += 1
        Loop Until Vysledne_pole(index) > Uzke_misto.PocetZakazek
    End Sub

    ''' <summary>
    ''' Appends one line per order of pom_pole with its cumulative completion and its due date in
    ''' hours, adding the lateness where completion exceeds the date.
    ''' </summary>
    Private Sub Tisk_Usporadani()

        txtOutput += Environment.NewLine & Environment.NewLine & "Pořadí a čas vyhotovení zakázek: " & Environment.NewLine
        Dim i As Integer

        Dim preserizeni, vyhotoveni, zpozdeni As Single
        vyhotoveni = 0
        For i = 1 To Uzke_misto.PocetZakazek
            If i = 1 Then
                preserizeni = 0
            Else
                preserizeni = Uzke_misto.MaticePreserizeni(pom_pole(i - 1) - 1, pom_pole(i) - 1) / 60
            End If
            vyhotoveni += preserizeni + Vyroba_zakazky(pom_pole(i) - 1)
            ' Completion and due date are both in hours.
            txtOutput += Environment.NewLine & pom_pole(i) & ". zakázka hotová za " & vyhotoveni & " h, požadována " & Termin_zakazky(pom_pole(i) - 1) & " h"

            If vyhotoveni > Termin_zakazky(pom_pole(i) - 1) Then
                zpozdeni = vyhotoveni - Termin_zakazky(pom_pole(i) - 1)
                txtOutput += " , zpoždění " & zpozdeni & " h"
            End If
        Next
    End Sub

    'Vypocet minimalniho celkoveho zpozdeni. Resi zpozdeni vyroby zakazek. Primarni funkce.
    Private Sub Vypocet_minzpozdeni(ByVal index As Integer)
        ' Odometer walk like Kombinace over positions index+1 to PocetZakazek, scoring each
        ' permutation by total lateness: completion minus due date, floored at 0, summed over
        ' orders. With A (3 h, due 4), B (2 h, due 3) and a 60-minute changeover, A then B is 3 h
        ' late and B then A is 2 h late, so B then A wins.
        Dim preserizeni As Single

        Do
            Vysledne_pole(index + 1) = 1
            If index + 1 < Uzke_misto.PocetZakazek Then    'Porad jsou cykly
                Vypocet_minzpozdeni(index + 1)
            Else
                Do
                    Dim a, b As Integer
                    Dim soucet, cel_soucet As Single

                    For a = 1 To Uzke_misto.PocetZakazek   ' projdu všechno pole. 
                        For b = a + 1 To Uzke_misto.PocetZakazek    'Kontroluju zda su všechny v poli stejne
                            If (Vysledne_pole(a) = Vysledne_pole(b)) Then
                                GoTo dalsi_v_chaosu
                            End If
                        Next
                    Next

                    'zpocet vysledku pro zjedne poradi zakazek = for
                    soucet = 0
                    cel_soucet = 0
                    For a = 1 To Uzke_misto.PocetZakazek
                        If a = 1 Then
                            preserizeni = 0
                        Else
                            preserizeni = Uzke_misto.MaticePreserizeni(Vysledne_pole(a - 1) - 1, Vysledne_pole(a) - 1) / 60
                        End If
                        soucet += preserizeni + Vyroba_zakazky(Vysledne_pole(a) - 1)

                        ' Indexed by order number rather than by position, so each order has one
                        ' slot, overwritten for every permutation.
                        zpozdeni_zakazek(Vysledne_pole(a)) = soucet - Termin_zakazky(Vysledne_pole(a) - 1)
                        If zpozdeni_zakazek(Vysledne_pole(a)) < 0 Then
                            zpozdeni_zakazek(Vysledne_pole(a)) = 0
                        End If

                    Next

                    'Kontrola, kam ten for az do kolika ide u vsech zakazek
                    If FirstTime Then
                        ' The first permutation sets the bound and is kept until a later one is
                        ' equal or lower.
                        FirstTime = False
                        For a = 1 To Uzke_misto.PocetZakazek
                            minimum += zpozdeni_zakazek(Vysledne_pole(a))
                            pom_pole(a) = Vysledne_pole(a)
                        Next
                    Else
                        For a = 1 To Uzke_misto.PocetZakazek
                            cel_soucet += zpozdeni_zakazek(Vysledne_pole(a))
                        Next
                        'kontrola lepsiho rozdeleni
                        If cel_soucet > minimum Then
                            GoTo dalsi_v_chaosu
                        Else
                            minimum = cel_soucet
                            For a = 1 To Uzke_misto.PocetZakazek
                                pom_pole(a) = Vysledne_pole(a)
                            Next
                        End If
                    End If

dalsi_v_chaosu:
                    Vysledne_pole(index + 1) = Vysledne_pole(index + 1) + 1
                Loop Until Vysledne_pole(index + 1) > Uzke_misto.PocetZakazek
            End If
            Vysledne_pole(index) = Vysledne_pole(index) + 1
        Loop Until Vysledne_pole(index) > Uzke_misto.PocetZakazek

    End Sub

    ''' <summary>
    ''' Reads the grid in chart mode, so Dynamicka_mezera fills Dynamicke_pole from Pole_vysledku,
    ''' then opens Graf as a 1050 by 800 window holding a 1000 by 700 chart.
    ''' </summary>
    Private Sub Graf_show_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Graf_show_button.Click

        ' Graf_only holds for this read only, so a later OK click checks the deadlines again.
        Graf_only = True

        Doba_termin_OK_Click(sender, e)
        Graf_only = False
        ' Invalid input stops here, before Graf is shown.
        If zadani_hodnot = False Then
            Exit Sub
        End If

        Dim velikost As Size
        velikost.Height = 800
        velikost.Width = 1050
        Graf.Size = velikost
        Dim velikost_grafu As Size
        velikost_grafu.Height = 700
        velikost_grafu.Width = 1000
        Graf.Graf1.Size = velikost_grafu
        Graf.Show()
    End Sub

    ''' <summary>
    ''' Product cislo × ... × 1 held in a Long; 0 or a negative input gives 1. Load calls it only
    ''' below 8 orders, where the largest value is 7! = 5040.
    ''' </summary>
    Private Function Faktorial(ByVal cislo As Integer) As Long
        Dim i As Integer
        Dim vypocet As Long = 1

        For i = cislo To 1 Step -1
            vypocet = vypocet * i
        Next
        Return vypocet
    End Function

    ''' <summary>
    ''' For every row of Pole_vysledku, walks that row's orders and stores completion minus due date
    ''' in hours at each position, negative when early, with the sum in column n. A (3 h, due 4)
    ''' then B (2 h, due 3) with a 60-minute changeover gives -1, 3 and a total of 2.
    ''' </summary>
    Private Sub Dynamicka_mezera()

        Dim Zakazka, index As Integer
        Dim Zpozdeni_soucet, soucet_bez_zpozdeni, preserizeni, soucet As Single

        For index = 0 To Faktorial(Uzke_misto.PocetZakazek) - 1
            Zpozdeni_soucet = 0
            soucet_bez_zpozdeni = 0

            For Zakazka = 1 To Uzke_misto.PocetZakazek
                soucet = 0

                If Zakazka = 1 Then
                    preserizeni = 0
                Else
                    preserizeni = Uzke_misto.MaticePreserizeni(Pole_vysledku(index, Zakazka - 2) - 1, Pole_vysledku(index, Zakazka - 1) - 1) / 60
                End If
                soucet = Vyroba_zakazky(Pole_vysledku(index, Zakazka - 1) - 1) + preserizeni

                ' soucet_bez_zpozdeni is the completion of the orders before this one, so adding
                ' soucet gives this order's completion.
                Dynamicke_pole(index, Zakazka - 1) = soucet + soucet_bez_zpozdeni - Termin_zakazky(Pole_vysledku(index, Zakazka - 1) - 1)

                Zpozdeni_soucet += soucet + soucet_bez_zpozdeni - Termin_zakazky(Pole_vysledku(index, Zakazka - 1) - 1)
                soucet_bez_zpozdeni += soucet
            Next
            Dynamicke_pole(index, Uzke_misto.PocetZakazek) = Zpozdeni_soucet
        Next
    End Sub

    'Upravuje pole TSP_pole tak, aby zakazka byla vzdy nejprve ta s kraklou nejkratsho presrdeni. To znamená pokud mám nejkratší přeředizeni mezi zakázkou 2-3 dáme to tak, že máme poradi 2 3 x prevracene 3 2 x nebo x 3 2
    Private Sub Spocitat_nejkratsi_preserizeni()
        ' Greedy nearest-neighbour tour from order 1. Each step scans the current order's matrix
        ' row for the not yet visited order with the smallest changeover, recording that order in
        ' column 0 and the changeover taken in column 1.
        Dim indexX, indexY, cislo As Integer
        Dim min As Single

        TSP_pole(0, 0) = 1 'prvni ceckk

        For indexY = 0 To Uzke_misto.PocetZakazek - 2  'Pocet porovnani. Protoze zacinam jiz predem zadanou zakazkou, tak to je o jedno menci
            ' Starting bound for the scan: the first unvisited candidate below it replaces it, and
            ' strict less-than keeps the lowest index on ties.
            min = 1000000

            For indexX = 0 To Uzke_misto.PocetZakazek - 1    'poradi, u ktereho pouziju
                If TSP_pole(indexY, 0) - 1 <> indexX Then   'kontrola abych nebral porovnani sama se sebou (0m nulami)

                    If Uzke_misto.MaticePreserizeni(TSP_pole(indexY, 0) - 1, indexX) < min Then
                        If Kontrola_TSP_pole(indexX + 1) = False Then '- osetrujici funkce pro prevraceni
                            min = Uzke_misto.MaticePreserizeni(TSP_pole(indexY, 0) - 1, indexX)
                            cislo = indexX + 1
                        End If
                    End If

                End If
            Next

            TSP_pole(indexY + 1, 0) = cislo
            TSP_pole(indexY, 1) = min
        Next

        ' The last order's edge leads back to order 1, matrix column 0, closing the cycle so
        ' Usporadat_TSP_pole can cut it at any edge.
        TSP_pole(Uzke_misto.PocetZakazek - 1, 1) = Uzke_misto.MaticePreserizeni(TSP_pole(Uzke_misto.PocetZakazek - 1, 0) - 1, 0)

    End Sub

    ''' <summary>
    ''' Linear scan of column 0. Rows not yet written on a new form hold 0, which no order number
    ''' from 1 up matches.
    ''' </summary>
    Private Function Kontrola_TSP_pole(ByVal cislo As Integer) As Boolean
        'Funkce vraci true pokud je zakazka v poli zarezervovana a nemu se opakovat
        Dim index As Integer
        For index = 0 To Uzke_misto.PocetZakazek - 1
            If cislo = TSP_pole(index, 0) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Sums all n cycle edges, drops the largest, and starts the path at the order just after that
    ''' edge, wrapping past the end. For a cycle 1,3,2,4 with edges 5, 2, 9 and 4 minutes, the
    ''' largest is at index 2, so PPole is 4, 1, 3, 2 and the total is 20 - 9 = 11.
    ''' </summary>
    Private Sub Usporadat_TSP_pole()
        'kontroluje nejdelsi cesty predesou a tu spoji s 1.zakazkou. Vysledkem je cyklus nejkratsi cesty
        'Vraci nejmensi soucet preserizeni a poradi timto poradi provadet zakazky
        Dim index As Integer
        Dim max As Single
        Dim prep As Integer

        max = 0
        Soucet_preserizeni_min = 0
        For index = 0 To Uzke_misto.PocetZakazek - 1
            Soucet_preserizeni_min += TSP_pole(index, 1)
            ' Strict greater-than takes the first of equal largest edges.
            If TSP_pole(index, 1) > max Then
                max = TSP_pole(index, 1)
                prep = index
            End If

        Next
        Soucet_preserizeni_min -= max

        ' poradi zakazek
        For index = 0 To Uzke_misto.PocetZakazek - 1
            If (prep + index + 1) > Uzke_misto.PocetZakazek - 1 Then
                PPole(index) = TSP_pole(prep + index + 1 - Uzke_misto.PocetZakazek, 0)
            Else
                PPole(index) = TSP_pole(prep + index + 1, 0)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the grid in optimisation mode, which hands the orders to Zakazky, and opens
    ''' Optimalizace only when every row was valid.
    ''' </summary>
    Private Sub Button_optimalizace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_optimalizace.Click
        Optim_only = True
        Doba_termin_OK_Click(sender, e)
        Optim_only = False
        If zadani_hodnot = False Then
            Exit Sub
        End If

        Optimalizace.Show()
    End Sub

    ''' <summary>
    ''' Randomised greedy construction. The starting order is the one with the largest rozdil scaled
    ''' by a random factor. Each later step appends the unplaced order with the least score,
    ''' odchylka_vahy times changeover plus odchylka_pozice times lateness, again scaled by a random
    ''' factor. The order sequence and the summed lateness are shown in message boxes.
    ''' </summary>
    Private Sub Optimalizace_uzkeho_mista()
        Dim zak, poradi, lepsi_rozdeleni, i As Integer
        Dim mezivysledek, minimum, zbyle_zakazky As Single
        Dim pom_zakazka As Zakazka
        Dim dalsi_rozdil, Vysledne_zpozdeni, vyhotoveni As Single
        Dim seznam_jmen As New List(Of Zakazka)
        Dim jemne_urceni_narazu, max_naraz, celkem_zpozdeni, doba_vyr As Single

        Dim koeficient As Integer
        Dim odchylka_vahy, odchylka_naraz, odchylka_pozice As Single

        celkem_zpozdeni = 0
        odchylka_naraz = 0.75

        odchylka_vahy = 0
        odchylka_pozice = 1
        minimum = 0

        'Hladani zakazky prp. naraz i terminu
        max_naraz = -10000
        For zak = 0 To Pocet_zakazek - 1
            ' With odchylka_naraz at 0.75 the lower bound is (1 - 0.75) × 100 = 25, so the factor
            ' falls between 25 and 99.
            koeficient = RandomNumber((CInt((1 - odchylka_naraz) * 100)), 100)
            MsgBox("koef = " & (pole_zakazek(zak).rozdil * koeficient))
            If pole_zakazek(zak).rozdil * koeficient > max_naraz Then
                max_naraz = pole_zakazek(zak).rozdil * koeficient
                lepsi_rozdeleni = pole_zakazek(zak).jmeno
            End If
        Next


        'odchylka od teto hodnoty. 
        jemne_urceni_narazu = (odchylka_naraz / Pocet_zakazek)


        'nalezeni pozicie zakazky nalezene
        pom_zakazka = pole_zakazek(lepsi_rozdeleni - 1)


        'nastaveni vysledku nejvhodnejsi zakazky
        If pom_zakazka.rozdil >= 0 Then
            celkem_zpozdeni += pom_zakazka.rozdil
        End If

        seznam_jmen.Add(pom_zakazka)
        ' Here minimum is a local running time, starting from the first order's production time
        ' divided by prace_stroje.
        minimum = pole_zakazek(lepsi_rozdeleni - 1).vyrobni_doba / prace_stroje
        pole_zakazek(lepsi_rozdeleni - 1).zpozdeni = minimum - pole_zakazek(lepsi_rozdeleni - 1).termin * prace_stroje
        mezivysledek = pole_zakazek(lepsi_rozdeleni - 1).zpozdeni


        'hledani dalsi nejvhodnejsi zakazky
        poradi = 1
        Do
            dalsi_rozdil = 10000
            ' kopie_zakazky is a copy of each structure, so setting its zpozdeni leaves
            ' pole_zakazek unchanged.
            For Each kopie_zakazky In pole_zakazek
                If Not seznam_jmen.Any(Function(Zakazka) Zakazka.jmeno = kopie_zakazky.jmeno) Then

                    ' Changeover minutes divided by 1440 give days.
                    vyhotoveni = Uzke_misto.MaticePreserizeni(seznam_jmen.Last.jmeno - 1, kopie_zakazky.jmeno - 1) / 1440
                    doba_vyr = vyhotoveni + kopie_zakazky.vyrobni_doba
                    kopie_zakazky.zpozdeni = minimum + doba_vyr - kopie_zakazky.termin
                    zbyle_zakazky = odchylka_vahy * vyhotoveni + odchylka_pozice * kopie_zakazky.zpozdeni
                    koeficient = RandomNumber((CInt((1 - (odchylka_naraz - jemne_urceni_narazu * poradi)) * 100)), 100)

                    If (zbyle_zakazky * koeficient) < dalsi_rozdil Then
                        dalsi_rozdil = zbyle_zakazky * koeficient
                        i = kopie_zakazky.jmeno
                        mezivysledek = doba_vyr
                        If kopie_zakazky.zpozdeni < 0 Then
                            Vysledne_zpozdeni = 0
                        Else
                            Vysledne_zpozdeni = kopie_zakazky.zpozdeni
                        End If

                    End If
                End If

            Next
            ' i holds the 1-based number of the lowest-scored candidate, hence i - 1.
            seznam_jmen.Add(pole_zakazek(i - 1))
            minimum += mezivysledek
            celkem_zpozdeni += Vysledne_zpozdeni
            poradi += 1
        Loop Until seznam_jmen.Count = pole_zakazek.Count

        For Each polozka As Zakazka In seznam_jmen
            MsgBox(polozka.jmeno)
        Next
        MsgBox("Celk zpo = " & celkem_zpozdeni)
    End Sub

    Private Sub Vytvoreni_objektu_zakazek()

        ' Fills pole_zakazek and rebuilds the Zakazky data, clearing its order list and the
        ' columns of both its tables first.
        Dim index, j As Integer
        Dim obj_zakazky As Zakazky.Zakazky_objekt

        ' Optimalizace and Detail read the orders from Zakazky, so they are handed on there. Each
        ' order is its own product and keeps the machine for its whole production time; the
        ' changeover goes in hours.
        Zakazky.ListZakazek.Clear()
        Zakazky.Zakazky_tabulka.Columns.Clear()
        Zakazky.Serizovaci_tabulka.Columns.Clear()
        Zakazky.Zakazky_tabulka.Columns.Add("jmeno", "Zakázka")
        Zakazky.PocetZakazek = Pocet_zakazek
        Zakazky.Zacatek_prace = Zakazky.Datum_zacatku.Value
        ' MinReseni gets one 0-based slot per order, filled in the loop below.
        ReDim Zakazky.MinReseni(Pocet_zakazek - 1)

        For index = 0 To Pocet_zakazek - 1
            pole_zakazek(index).jmeno = index + 1
            pole_zakazek(index).termin = Termin_zakazky(index)
            pole_zakazek(index).vyrobni_doba = Vyroba_zakazky(index)

            pole_zakazek(index).rozdil = pole_zakazek(index).vyrobni_doba - pole_zakazek(index).termin

            obj_zakazky = New Zakazky.Zakazky_objekt With {.id = index, .id_zakazky = DobaVyroby.Rows(index).Cells(0).Value, .id_vyrobku = CStr(index + 1), .index_vyrobku = index,
                .termin = Termin_zakazky(index), .vyroba = Vyroba_zakazky(index), .termin_konce = Vyroba_zakazky(index), .priorita = 1}
            Zakazky.ListZakazek.Add(obj_zakazky)
            Zakazky.Zakazky_tabulka.Rows.Add()
            Zakazky.Zakazky_tabulka.Rows(index).Cells(0).Value = obj_zakazky.id_zakazky
            ' One changeover-table column per order is added here, so the cells written in the
            ' next loop exist.
            Zakazky.Serizovaci_tabulka.Columns.Add(CStr(index + 1), CStr(index + 1))
            ' The sequence with the least changeover: the full search below 8 orders, else the
            ' greedy path.
            Zakazky.MinReseni(index) = If(Pocet_zakazek < 8, pom_pole(index + 1), PPole(index))
        Next
        For index = 0 To Pocet_zakazek - 1
            Zakazky.Serizovaci_tabulka.Rows.Add()
            For j = 0 To Pocet_zakazek - 1
                ' Minutes divided by 60, so the table shows hours.
                Zakazky.Serizovaci_tabulka.Rows(index).Cells(j).Value = Uzke_misto.MaticePreserizeni(index, j) / 60
            Next
        Next
        ' Min_cas's total in minutes, from the full search or from the greedy path, converted to
        ' hours.
        Zakazky.min = If(Pocet_zakazek < 8, min, Soucet_preserizeni_min) / 60

    End Sub

    ''' <summary>
    ''' One Random instance serves every draw.
    ''' </summary>
    Private _rnd As New Random
    ''' <summary>
    ''' Random.Next(low, high) includes low and excludes high.
    ''' </summary>
    Function RandomNumber(ByVal low As Integer, ByVal high As Integer) _
        As Integer

        Return _rnd.Next(low, high)
    End Function


End Class
