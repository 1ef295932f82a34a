''' <summary>
''' Steps of program 2 (Uzke_misto) with three orders typed in. Every test uses three orders,
''' because Form2 sizes its Shared arrays once per process.
''' </summary>
Friend Module Program2
    ''' <summary>Changeover minutes from order i to order j.</summary>
    Public ReadOnly Matice(,) As Integer = {{0, 30, 60}, {45, 0, 15}, {20, 90, 0}}
    Public ReadOnly Vyroba As String() = {"2", "3", "1"}
    Public ReadOnly Termin As String() = {"4", "6", "3"}

    ''' <summary>The matrix typed in and confirmed, which opens Form2.</summary>
    Public Function Matice_zadat(Optional bunka As String = Nothing) As List(Of String)
        Dim u = Formy.Uzke_misto
        u.Show()
        u.PocDruhZak.Text = "3"
        u.PocDruhZak_Button.PerformClick()
        For i = 0 To 2
            For j = 0 To 2
                u.Matice1.Rows(i).Cells(j).Value = CStr(Matice(i, j))
            Next
        Next
        If bunka IsNot Nothing Then u.Matice1.Rows(1).Cells(2).Value = bunka
        Return Ui.Krok(Sub() u.MaticeReady_Button.PerformClick())
    End Function

    ''' <summary>Each order's production time and due date typed into Form2.</summary>
    Public Sub Doby_zadat()
        For i = 0 To 2
            Formy.Form2.DobaVyroby.Rows(i).Cells(1).Value = Vyroba(i)
            Formy.Form2.DobaVyroby.Rows(i).Cells(2).Value = Termin(i)
        Next
    End Sub

    ''' <summary>Form2's Graf button with the typed orders.</summary>
    Public Function Graf_otevrit() As Bottlenec.Graf
        Matice_zadat()
        Doby_zadat()
        Formy.Form2.Graf_show_button.PerformClick()
        Return Formy.Graf
    End Function
End Module
