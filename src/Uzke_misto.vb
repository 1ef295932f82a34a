''' <summary>
''' Collects a square matrix of changeover times between product kinds and passes it on by opening
''' Form2. PocDruhZak_Button must be clicked first: it reads the count, builds an N-by-N grid, can
''' fill the grid randomly or dash out its diagonal, sizes MaticePreserizeni and enables
''' MaticeReady_Button. The second button parses the grid into MaticePreserizeni and opens Form2.
''' </summary>
Public Class Uzke_misto
    Public MaticePreserizeni(,) As Single                           'Deklarace matice preserizeni
    Public PocetZakazek As Int16                                    'Pocet druhu zakazek
    Public Matice_stejne_zakazky As Boolean                         'True = je v matici i vstupni zakazka, False = neni v matici vstupni zakazka

    Private Sub Uzke_misto_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub PocDruhZak_Button_Click(sender As Object, e As EventArgs) Handles PocDruhZak_Button.Click
        Dim iterator As Integer
        Dim iterator_2 As Integer
        Dim pocet As Short

        If RadioButton1.Checked Then
            Matice_stejne_zakazky = True
        Else
            Matice_stejne_zakazky = False
        End If

        ' A decimal count or one beyond the Short range is refused like text.
        If Short.TryParse(PocDruhZak.Text, pocet) Then
            PocetZakazek = pocet
            MaticeReady_Button.Enabled = True
            Matice1.Columns.Clear()

            For iterator = 1 To PocetZakazek
                Matice1.Columns.Add("Sloupec" & iterator, "Na " & iterator & ". výrobek [min]")
                ' Each pass adds one column and one row, so N passes leave an N-by-N grid where
                ' row i is the source product and column j is the target.
                Matice1.Rows.Add()
                Matice1.Rows(iterator - 1).HeaderCell.Value = "Přeseřízení z " & iterator & ". výrobku [min]"
            Next
        Else
            MsgBox("Počet druhů zakázek musí být číslo!")
        End If

        If RandomValues.Checked Then
            For iterator = 0 To PocetZakazek - 1
                For iterator_2 = 0 To PocetZakazek - 1
                    ' Rnd() is below 1, so the ceiling runs from 0 to 60 and each cell gets 1 to
                    ' 61 minutes; for example, Rnd() = 0.5 gives 30 + 1 = 31.
                    Matice1.Rows(iterator).Cells(iterator_2).Value = CInt(Math.Ceiling(Rnd() * 60)) + 1
                Next
            Next
        End If

        If Matice_stejne_zakazky = False Then
            For iterator = 0 To PocetZakazek - 1
                ' Dashed diagonal cells are not parsed later; MaticeReady_Button_Click writes 0
                ' for them instead.
                Matice1.Rows(iterator).Cells(iterator).Value = "----------"
            Next
        End If

        ' ReDim without Preserve drops any earlier matrix; indices run from 0 to N-1, matching the
        ' grid's rows and columns.
        ReDim MaticePreserizeni(PocetZakazek - 1, PocetZakazek - 1)
    End Sub

    Private Sub MaticeReady_Button_Click(sender As Object, e As EventArgs) Handles MaticeReady_Button.Click
        Dim iterator_x As Integer
        Dim iterator_y As Integer
        Dim pomocna_polozka As String

        For iterator_x = 0 To PocetZakazek - 1
            For iterator_y = 0 To PocetZakazek - 1
                pomocna_polozka = Matice1.Rows(iterator_x).Cells(iterator_y).Value
                If Matice_stejne_zakazky = False And iterator_x = iterator_y Then
                    MaticePreserizeni(iterator_x, iterator_y) = 0
                Else
                    If IsNumeric(pomocna_polozka) Then
                        MaticePreserizeni(iterator_x, iterator_y) = CSng(pomocna_polozka)
                    Else
                        ' Stops at the first non-numeric cell; cells already read stay written and
                        ' Form2 is not shown.
                        MsgBox("Matice musí obsahovat pouze čísla!")
                        Exit Sub
                    End If
                End If
            Next
        Next

        Form2.Show()
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

    End Sub
End Class
