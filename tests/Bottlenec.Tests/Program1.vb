Imports System.Diagnostics
Imports System.IO

''' <summary>Steps of program 1 (Zakazky) on the sample database, as a user takes them.</summary>
Friend Module Program1
    Public ReadOnly Databaze As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/sample.mdb"))
    Public ReadOnly Zacatek As New Date(2027, 1, 5, 6, 0, 0)

    ''' <summary>A copy of the sample database with the given SQL run on it.</summary>
    Public Function Databaze_s(sql As String) As String
        Dim kopie = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".mdb")
        File.Copy(Databaze, kopie)
        Using sqlite = Process.Start(New ProcessStartInfo("sqlite3", """" & kopie & """ """ & sql & """") With {.UseShellExecute = False})
            sqlite.WaitForExit()
        End Using
        Return kopie
    End Function

    Public Sub Otevrit_databazi(Optional soubor As String = Nothing)
        Formy.Zakazky.Show()
        Ui.Krok(Sub() Formy.Zakazky.DB_open_button.PerformClick(), If(soubor, Databaze))
    End Sub

    Public Function Vybrat(uzke_misto As String) As List(Of String)
        Formy.Zakazky.Vyber_uzke_misto.SelectedItem = uzke_misto
        Return Ui.Krok(Sub() Formy.Zakazky.Create_matrix_button.PerformClick())
    End Function

    ''' <summary>The sample orders handed to the Optimalizace window.</summary>
    Public Sub Optimalizace_otevrit()
        Otevrit_databazi()
        Vybrat("FREZA")
        Formy.Zakazky.Datum_zacatku.Value = Zacatek
        Formy.Zakazky.Optimalizace_button.PerformClick()
    End Sub
End Module
