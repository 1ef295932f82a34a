' Loads orders, products and their resources from a Jet .mdb database into grids, builds a
' setup-time matrix for one chosen resource, finds the product sequence with the least total setup
' time, and turns each order into a Zakazky_objekt for the optimisation form. From the Load
' handler onward, the buttons are enabled one after another, so the database is opened first, the
' matrix is built next and the order objects come last. Each step reads state that an earlier step
' set: the table-name suffix in oznaceni, the product list PoleVyrobku and the chosen resource
' Zdroj. Spocitat_dobu_vyroby_vyrobku also leaves offsets in usek1 and usek2, which
' Vytvorit_objekty_zakazek reads right after each call.
Imports System.Data.OleDb
Imports System.Math
Imports System.Globalization


Public Class Zakazky
    Private Zdroj As String 'Úzké místo
    ''' <summary>
    ''' Holds distinct product IDs in the order they first appear in the order grid. A product's
    ''' position here is its row and column in the setup matrix, and that position plus one is its
    ''' number in Vysledne_pole.
    ''' </summary>
    Public PoleVyrobku() As String 'ID výrobku
    Public PocetDruhu As Integer 'Počet druhů výrobků
    Private txtOutput As String 'Řetězec pro zobrazení výsledků v textbox

    ''' <summary>
    ''' Working sequence for Kombinace. Only slots 1 to PocetDruhu are used, and each slot holds a
    ''' 1-based product number.
    ''' </summary>
    Public Vysledne_pole(50) As Integer
    ''' <summary>
    ''' Best sequence found so far, copied from Vysledne_pole, while min holds its total setup time.
    ''' </summary>
    Public pom_pole(50) As Single
    Public min As Single
    ''' <summary>
    ''' One order prepared for optimisation. termin is hours from Zacatek_prace to the due date, and
    ''' vyroba, termin_zacatku and termin_konce are per-unit hours multiplied by the order quantity.
    ''' </summary>
    Public Structure Zakazky_objekt
        Dim id As Integer
        Dim id_zakazky As String
        Dim id_vyrobku As String
        Dim index_vyrobku As Integer
        Dim termin As Single 'termín v hodinách
        Dim termin_zacatku As Single
        Dim termin_konce As Single
        Dim vyroba As Single
        Dim priorita As Single
    End Structure
    Public Zacatek_prace As Date 'Datum zahájení výroby
    Public PocetZakazek As Integer
    Private connection As OleDbConnection
    ''' <summary>
    ''' Raw value read from ALTERN.ORDNUM. oznaceni is this value padded to three characters and
    ''' appended to every table name.
    ''' </summary>
    Private pripona As String
    Private oznaceni As String

    ''' <summary>
    ''' Per-unit hours before the first step on Zdroj (usek1) and up to the end of the last step on
    ''' Zdroj (usek2), both set by Spocitat_dobu_vyroby_vyrobku.
    ''' </summary>
    Private usek1 As Single
    Private usek2 As Single

    ''' <summary>
    ''' 1-based row numbers of the order grid, listed in the best product sequence.
    ''' </summary>
    Public MinReseni() As Integer
    Public ListZakazek As New List(Of Zakazky_objekt)

    'Načtení tabulek zakázek
    Private Sub DB_open_button_Click(sender As Object, e As EventArgs) Handles DB_open_button.Click
        Dim i, index_mista As Integer
        OpenFileDialog1 = New OpenFileDialog()
        OpenFileDialog1.Filter = "DB File|*.mdb"
        Dim adresar As String
        Dim vysledek2 As Boolean

        Dim odpoved As DialogResult = OpenFileDialog1.ShowDialog() 'otevření dialogu pro výběr cesty databáze
        If odpoved = Windows.Forms.DialogResult.OK Then
            adresar = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If
        ' The chosen file path goes straight into the Jet provider connection string. The
        ' connection is kept in a field and reopened by later steps.
        connection = New OleDbConnection("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" + adresar) 'Připojení k databázi
        connection.Open() 'otevření databáze
        Dim command = New OleDbCommand("SELECT ORDNUM FROM ALTERN", connection)
        Dim reader As OleDbDataReader = command.ExecuteReader

        ' If ALTERN has several rows, the ORDNUM of the last one read is kept.
        While reader.Read() 'načtení čísla předpony
            pripona = reader.GetValue(0).ToString
        End While

        ' This must run before the following queries, because all of them build table names from
        ' oznaceni.
        Get_cela_pripona(pripona) 'vytvoření této předpony (na 3 znaky)
        reader.Close()

        command = New OleDbCommand("SELECT ORDERID, PARTID, ORDSIZE, DUEDATE, PRIORITY FROM ORDER" + oznaceni, connection)
        reader = command.ExecuteReader

        'Naplnění databázové tabulky zakázek
        Dim pozice As Integer = 0
        Do While reader.Read()
            ' Columns are added only when the first row arrives, so an empty ORDER table leaves
            ' the grid without columns. Later code reads cells 0 to 4 as ORDERID, PARTID, ORDSIZE,
            ' DUEDATE and PRIORITY.
            If pozice = 0 Then
                Zakazky_tabulka.Columns.Add("jmeno", reader.GetName(0))
                Zakazky_tabulka.Columns.Add("jmeno", reader.GetName(1))
                Zakazky_tabulka.Columns.Add("jmeno", reader.GetName(2))
                Zakazky_tabulka.Columns.Add("jmeno", reader.GetName(3))
                Zakazky_tabulka.Columns.Add("jmeno", reader.GetName(4))
                Zakazky_tabulka.Columns(3).Width = 150
            End If
            Zakazky_tabulka.Rows.Add()
            Zakazky_tabulka.Rows(pozice).Cells(0).Value = reader.GetString(0)
            Zakazky_tabulka.Rows(pozice).Cells(1).Value = reader.GetValue(1)
            Zakazky_tabulka.Rows(pozice).Cells(2).Value = reader.GetValue(2)
            Zakazky_tabulka.Rows(pozice).Cells(3).Value = reader.GetDateTime(3)
            Zakazky_tabulka.Rows(pozice).Cells(4).Value = reader.GetValue(4)
            Zakazky_tabulka.Rows(pozice).HeaderCell.Value = pozice + 1 & "."
            pozice = pozice + 1
        Loop
        reader.Close()

        ' Returns one row per distinct combination of ordered part, its process plan and the first
        ' resource of each job step, so a part appears once per resource it uses.
        command = New OleDbCommand("SELECT DISTINCT ORDER" + oznaceni + ".PARTID, PART" + oznaceni + ".PROCPLANID, JOBSTEP" + oznaceni + ".RESID1 FROM ((ORDER" + oznaceni + " INNER JOIN PART" + oznaceni + " ON ORDER" + oznaceni + ".PARTID = PART" + oznaceni + ".PARTID) INNER JOIN JOBSTEP" + oznaceni + " ON PART" + oznaceni + ".PROCPLANID = JOBSTEP" + oznaceni + ".PROCPLANID)",
        connection)

        reader = command.ExecuteReader
        pozice = 0
        Do While reader.Read()
            If pozice = 0 Then
                Vyrobky_tabulka.Columns.Add("jmeno", reader.GetName(0))
                Vyrobky_tabulka.Columns.Add("jmeno", reader.GetName(1))
                Vyrobky_tabulka.Columns.Add("jmeno", reader.GetName(2))
            End If
            Vyrobky_tabulka.Rows.Add()
            Vyrobky_tabulka.Rows(pozice).Cells(0).Value = reader.GetString(0)
            Vyrobky_tabulka.Rows(pozice).Cells(1).Value = reader.GetValue(1)
            Vyrobky_tabulka.Rows(pozice).Cells(2).Value = reader.GetValue(2)
            pozice = pozice + 1
        Loop
        connection.Close()

        'Naplnění boxu vyběru úzkého místa:

        For i = 0 To Vyrobky_tabulka.Rows.Count - 1
            ' adresar is reused here to hold the resource ID from column 2.
            adresar = Vyrobky_tabulka.Rows(i).Cells(2).Value
            vysledek2 = False
            ' In VB a string compared with Nothing is treated as empty, so empty, missing and
            ' single-space resource IDs are all skipped.
            If adresar <> Nothing And adresar <> " " Then
                'Ověření, zda zdroj je již v boxu vložen
                For index_mista = 0 To Vyber_uzke_misto.Items.Count - 1
                    If adresar = Vyber_uzke_misto.Items.Item(index_mista).ToString Then
                        vysledek2 = True
                    End If
                Next
                If vysledek2 = False Then
                    Vyber_uzke_misto.Items.Add(adresar)
                End If
            End If
        Next
        ' The database can be opened only once, and the matrix button becomes the next step.
        Vyber_uzke_misto.Enabled = True
        Create_matrix_button.Enabled = True
        DB_open_button.Enabled = False


    End Sub


    Private Sub Zakazky_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Nastavení hodnot na začátku:
        Me.Left = 50 : Me.Top = 10
        ' Later steps stay disabled until the earlier ones have run, which keeps oznaceni,
        ' PoleVyrobku and Zdroj set before they are used.
        Vyber_uzke_misto.Enabled = False
        Create_matrix_button.Enabled = False
        Datum_zacatku.Enabled = False
        Optimalizace_button.Enabled = False
    End Sub

    'Vytvoření seřizovací matice
    Private Sub Create_matrix_button_Click(sender As Object, e As EventArgs) Handles Create_matrix_button.Click
        Dim i, j, m, n, o, p As Integer
        Dim vysledek2 As Boolean

        If Vyber_uzke_misto.SelectedItem = Nothing Then
            MsgBox("Vyberte úzké místo!")
        Else
            'Vytvoření pole výrobků
            Zdroj = Vyber_uzke_misto.SelectedItem.ToString() 'Uloží vybraný zdroj
            ' Each choice builds the matrix and the text afresh.
            Serizovaci_tabulka.Columns.Clear()
            txtOutput = ""

            m = 0
            ' The first row skips the search and goes straight to ReDim Preserve PoleVyrobku(0),
            ' so a rebuild cuts any earlier list down to one slot before refilling it.
            For i = 0 To Zakazky_tabulka.Rows.Count - 1
                vysledek2 = False
                If i <> 0 Then

                    For j = 0 To PoleVyrobku.Count - 1
                        If PoleVyrobku(j) = Zakazky_tabulka.Rows(i).Cells(1).Value Then
                            vysledek2 = True
                        End If
                    Next
                End If

                If vysledek2 = False Then
                    ReDim Preserve PoleVyrobku(m)
                    PoleVyrobku(m) = Zakazky_tabulka.Rows(i).Cells(1).Value
                    m += 1
                End If
            Next

            ' For example, orders with parts P1, P2, P1, P3 give PoleVyrobku = P1, P2, P3 and
            ' PocetDruhu = 3.
            PocetDruhu = PoleVyrobku.Count
            'Naplnění seřizovací tabulky názvy výrobků:
            For i = 0 To PocetDruhu - 1
                ' Row i and column i both stand for PoleVyrobku(i), so cell (row a, column b)
                ' holds the setup time for switching from product a to product b.
                Serizovaci_tabulka.Columns.Add(PoleVyrobku(i), PoleVyrobku(i))
                Serizovaci_tabulka.Rows.Add()
                Serizovaci_tabulka.Rows(i).HeaderCell.Value = PoleVyrobku(i)
            Next

            connection.Open()

            Dim dotaz As String = "SELECT PARTID1, PARTID2, ATIME FROM LOOKUP" + oznaceni + " WHERE RESID=?"
            Dim command As New OleDbCommand(dotaz, connection)
            ' OleDb binds the ? placeholder by position, so the parameter name is only a label.
            command.Parameters.AddWithValue("@RESID", Zdroj)
            Dim reader As OleDbDataReader = command.ExecuteReader


            i = 0
            While reader.Read()
                n = GetIndex(reader.GetValue(0).ToString)
                o = GetIndex(reader.GetValue(1).ToString)
                ' GetIndex returns 120 for a part not in PoleVyrobku, so lookup rows for products
                ' without orders are skipped and never index the grid.
                If n <> 120 And o <> 120 Then
                    ' ATIME is converted to text and parsed with the invariant culture, so a dot
                    ' is read as the decimal separator.
                    Serizovaci_tabulka.Rows(n).Cells(o).Value = Single.Parse(CStr(reader.GetValue(2)), NumberFormatInfo.InvariantInfo)
                    i += 1
                End If
            End While


            'Nalezení nejkratší cesty:
            p = 0 'Celkový minimální čas
            ' Kombinace walks PocetDruhu^PocetDruhu sequences, which is 823,543 for seven
            ' products, so larger counts only print a warning.
            If PocetDruhu < 8 Then
                ' Kombinace counts the first slot upward from its current value, and a previous
                ' run leaves it at PocetDruhu + 1, so it is reset to 1 here.
                Vysledne_pole(1) = 1
                Kombinace(1, PocetDruhu)

                ' Each order's product appears exactly once in the best sequence, so every order
                ' row fills exactly one slot.
                ReDim MinReseni(Zakazky_tabulka.Rows.Count - 1)

                txtOutput += "Idealní pořadí výrobků je: " & Environment.NewLine
                For i = 1 To PocetDruhu
                    ' pom_pole holds 1-based product numbers, which is why 1 is subtracted when
                    ' indexing PoleVyrobku.
                    txtOutput += PoleVyrobku(pom_pole(i) - 1) & " -> "
                Next
                txtOutput += Environment.NewLine & "Idealní pořadí zakázek je: " & Environment.NewLine
                For i = 1 To PocetDruhu
                    ' Orders of the same product stay together in their grid order. For example,
                    ' with sequence P2, P1 and rows P1, P2, P1, MinReseni becomes 2, 1, 3.
                    For j = 0 To Zakazky_tabulka.Rows.Count - 1
                        If Zakazky_tabulka.Rows(j).Cells(1).Value = PoleVyrobku(pom_pole(i) - 1) Then
                            txtOutput &= Zakazky_tabulka.Rows(j).Cells(0).Value & " -> "
                            MinReseni(p) = j + 1
                            p = p + 1
                        End If
                    Next
                Next

                'Výpis do boxu:

                txtOutput += Environment.NewLine & Environment.NewLine & "Celkový minimální přeseřizovací čas je " & min & " hodin." & Environment.NewLine


            ElseIf PocetDruhu >= 8 Then
                txtOutput += "POZOR, počet výrobků je příliš velký! Pokud chcete zjistit pořadí pro minimální celkový přeseřizovaí čas, spustěte modul optimalizace a jako váhu přseřízení zvolte 1 a váhu zpoždění 0. " & Environment.NewLine
            End If
            reader.Close()
            connection.Close()

            Poradi_zakazek_textbox.Text = txtOutput
            Datum_zacatku.Enabled = True
            Optimalizace_button.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Searches PoleVyrobku one entry at a time. A miss returns 120 instead of an index, and the
    ''' matrix code tests for that value.
    ''' </summary>
    Private Function GetIndex(ByVal retezec As String) As Integer
        Dim i As Integer = 0
        For i = 0 To PoleVyrobku.Count - 1
            If retezec = PoleVyrobku(i) Then
                Return i
            End If
        Next
        Return 120 '120 je vyhrazené číslo, které tu stojí za nic, ale jinak by to hlásilo error
    End Function
    'Určení minima v matici:

    Private Sub Kombinace(ByVal Pocatek As Integer, ByVal Pocet_Druhu As Integer)
        ' Works like a recursive odometer: each level counts its slot up to Pocet_Druhu, and the
        ' deepest level loops the last slot and scores each full sequence. Sequences with a
        ' repeated number are discarded, so only permutations are scored, by summing the matrix
        ' cells between neighbours. The enumeration runs in lexicographic order, so 1, 2, ..., N
        ' is the first permutation reached and seeds min. Later permutations replace it only when
        ' strictly smaller, so ties keep the earlier sequence.
        Dim i, j, chyba As Integer
        Dim vysledek As Boolean
        Dim kontrolovany_soucet As Single
        Do
            ' Each pass of this level restarts the next slot at 1.
            Vysledne_pole(Pocatek + 1) = 1
            If Pocatek + 1 < Pocet_Druhu Then
                Kombinace(Pocatek + 1, Pocet_Druhu)
            Else
                Do
                    chyba = 0

                    For i = 1 To Pocet_Druhu
                        For j = i + 1 To Pocet_Druhu

                            ' Exit For leaves only the inner loop, but chyba is already set, so
                            ' the rest of the outer loop changes nothing.
                            If Vysledne_pole(i) = Vysledne_pole(j) Then
                                chyba = 1
                                Exit For
                            End If

                        Next
                    Next
                    If chyba = 0 Then

                        kontrolovany_soucet = 0

                        For i = 1 To Pocet_Druhu - 1
                            ' Example with three products and sequence 2, 1, 3: the sum is cell
                            ' (1, 0) plus cell (0, 2), that is, the setups from product 2 to
                            ' product 1 and from product 1 to product 3.
                            kontrolovany_soucet += Serizovaci_tabulka.Rows(Vysledne_pole(i) - 1).Cells(Vysledne_pole(i + 1) - 1).Value
                        Next
                        vysledek = True
                        For i = 1 To Pocet_Druhu

                            If Vysledne_pole(i) <> i Then
                                vysledek = False
                                Exit For
                            End If

                        Next
                        ' The identity sequence always seeds min, so a value left from an earlier
                        ' run cannot survive into this one.
                        If vysledek = True Then
                            min = kontrolovany_soucet
                            For i = 1 To Pocet_Druhu
                                pom_pole(i) = Vysledne_pole(i)
                            Next
                        ElseIf kontrolovany_soucet < min Then

                            min = kontrolovany_soucet
                            For i = 1 To Pocet_Druhu
                                pom_pole(i) = Vysledne_pole(i)
                            Next
                        End If
                    End If
                    Vysledne_pole(Pocatek + 1) += 1



                Loop Until Vysledne_pole(Pocatek + 1) > Pocet_Druhu

            End If
            ' This is the carry step: once the deeper slot has run past Pocet_Druhu, this level's
            ' own slot moves on.
            Vysledne_pole(Pocatek) += 1
        Loop Until Vysledne_pole(Pocatek) > Pocet_Druhu
    End Sub

    ''' <summary>
    ''' Follows one product's process plan from its first job step along the NEXTJSID links, adding
    ''' each step's STEPEXP, and returns the per-unit total. It also sets usek1 to the time before
    ''' the first step on Zdroj and usek2 to the time at the end of the last such step, or leaves
    ''' both at 0.
    ''' </summary>
    Private Function Spocitat_dobu_vyroby_vyrobku(vyrobek As String) As Single
        Dim command As OleDbCommand
        Dim reader As OleDbDataReader
        Dim dotaz As String
        Dim kroky(,) As String
        Dim i As Integer
        Spocitat_dobu_vyroby_vyrobku = 0
        Dim radek As String
        connection.Open()
        'Tato akce je první, protože slouží pro zmapování všech úkonů, které jsou pro danou výrobu vykonány

        dotaz = "SELECT JOBSTEP" + oznaceni + ".JSID, JOBSTEP" + oznaceni + ".NEXTJSID, JOBSTEP" + oznaceni + ".STEPEXP, JOBSTEP" + oznaceni + ".RESID1 FROM PART" + oznaceni + " INNER JOIN JOBSTEP" + oznaceni + " ON PART" + oznaceni + ".PROCPLANID=JOBSTEP" + oznaceni + ".PROCPLANID WHERE PARTID=?"
        command = New OleDbCommand(dotaz, connection)
        command.Parameters.AddWithValue("@PARTID", vyrobek)
        reader = command.ExecuteReader
        Dim k As Integer = 0
        ' The buffer has room for 101 steps, and kroky below is sized from the count actually
        ' read.
        Dim JSID(,) As String = New String(100, 3) {}
        While reader.Read

            JSID(k, 0) = reader.GetValue(0).ToString
            JSID(k, 1) = reader.GetValue(1).ToString
            JSID(k, 2) = reader.GetValue(2).ToString
            JSID(k, 3) = reader.GetValue(3).ToString
            k = k + 1
        End While
        Dim pocet_kroku As Integer = k
        Dim doba_kroku As Single
        Dim uzke_kroky(pocet_kroku, 1)
        ReDim kroky(k, 3)

        For i = 0 To pocet_kroku
            kroky(i, 0) = JSID(i, 0)
            kroky(i, 1) = JSID(i, 1)
            kroky(i, 2) = JSID(i, 2)
            kroky(i, 3) = JSID(i, 3)
        Next
        reader.Close()

        dotaz = "SELECT PROCPLN" + oznaceni + ".FIRSTJS FROM PART" + oznaceni + " INNER JOIN PROCPLN" + oznaceni + " ON PART" + oznaceni + ".PROCPLANID=PROCPLN" + oznaceni + ".PROCPLANID WHERE PARTID=?"

        command = New OleDbCommand(dotaz, connection)
        command.Parameters.AddWithValue("@PARTID", vyrobek)
        reader = command.ExecuteReader

        ' The last row read supplies the ID of the starting step.
        While reader.Read
            radek = reader.GetValue(0).ToString
        End While
        Dim j As Integer = 0
        usek1 = 0
        usek2 = 0
        i = 0
        ' Each time a step matches, its successor becomes the target and i restarts at 0. The walk
        ' ends when the next step ID is a single space.
        Do 'enumerace přes cestu výroby

            If kroky(i, 0) = radek Then
                doba_kroku = Single.Parse(kroky(i, 2), NumberFormatInfo.InvariantInfo)
                radek = kroky(i, 1)
                Spocitat_dobu_vyroby_vyrobku += doba_kroku

                If kroky(i, 3) = Zdroj Then 'Vyhledání procesu stroje (úzkého místa v cestě)
                    ' Only the first step on Zdroj sets usek1, and every step on Zdroj records its
                    ' end time, so usek2 comes from the last one. Example: 2 h on another
                    ' resource, then 3 h and 1 h on Zdroj give a total of 6, usek1 = 2 and usek2 =
                    ' 6.
                    If j = 0 Then
                        usek1 = Spocitat_dobu_vyroby_vyrobku - doba_kroku
                    End If
                    uzke_kroky(j, 1) = Spocitat_dobu_vyroby_vyrobku

                    uzke_kroky(j, 0) = i
                    j += 1

                End If
                i = -1
            End If
            i += 1

        Loop Until radek = " "
        ' A product that never passes the bottleneck keeps both offsets at 0.
        If j > 0 Then usek2 = uzke_kroky(j - 1, 1)
        connection.Close()
        reader.Close()

    End Function
    ''' <summary>
    ''' Builds one Zakazky_objekt per order row into ListZakazek and writes production hours and due
    ''' hours back to grid columns 5 and 6. PoleVyrobku, Zdroj and Zacatek_prace must already be
    ''' set.
    ''' </summary>
    Private Sub Vytvorit_objekty_zakazek()
        Dim k, priorita As Integer
        ' A structure is a value type, so each ListZakazek.Add stores a copy and the list entries
        ' do not share this variable.
        Dim obj_zakazky As Zakazky_objekt = New Zakazky_objekt
        ' These become columns 5 and 6, after the five order columns loaded from the database. A
        ' second click fills them and the orders afresh.
        ListZakazek.Clear()
        If Not Zakazky_tabulka.Columns.Contains("vyroba") Then
            Zakazky_tabulka.Columns.Add("vyroba", "Doba Vyroby [h]")
            Zakazky_tabulka.Columns.Add("termin", "Termín Vyroby [h]")
        End If
        PocetZakazek = Zakazky_tabulka.Rows.Count
        Dim termin As Date
        For k = 0 To Zakazky_tabulka.Rows.Count - 1 'převod zakázky na třídu
            Try
                ' A date from the database is taken as it is. Text is tried in two day-month-year
                ' layouts, with and without spaces after the dots. Text matching neither throws.
                termin = If(TypeOf Zakazky_tabulka.Rows(k).Cells(3).Value Is Date, Zakazky_tabulka.Rows(k).Cells(3).Value, DateTime.ParseExact(Zakazky_tabulka.Rows(k).Cells(3).Value, "d. M. yyyy H:mm:ss", Nothing))
            Catch ex As Exception
                termin = DateTime.ParseExact(Zakazky_tabulka.Rows(k).Cells(3).Value, "d.M.yyyy H:mm:ss", Nothing)

            End Try
            obj_zakazky.id = k
            obj_zakazky.id_zakazky = Zakazky_tabulka.Rows(k).Cells(0).Value
            obj_zakazky.id_vyrobku = Zakazky_tabulka.Rows(k).Cells(1).Value
            obj_zakazky.index_vyrobku = GetIndex(Zakazky_tabulka.Rows(k).Cells(1).Value)
            ' Takes whole minutes between the start and the due date and divides by 60. For
            ' example, a start at 8:00 and a due time of 10:30 the next day give 1590 / 60 = 26.5
            ' hours, and a due date before the start gives a negative value.
            obj_zakazky.termin = DateDiff(DateInterval.Minute, Zacatek_prace, termin) / 60
            Zakazky_tabulka.Rows(k).Cells(6).Value = obj_zakazky.termin
            ' Multiplies the per-unit time by ORDSIZE from column 2. This call must come before
            ' the next two lines, because it sets usek1 and usek2 for this product.
            obj_zakazky.vyroba = Spocitat_dobu_vyroby_vyrobku(Zakazky_tabulka.Rows(k).Cells(1).Value) * Zakazky_tabulka.Rows(k).Cells(2).Value
            obj_zakazky.termin_zacatku = usek1 * Zakazky_tabulka.Rows(k).Cells(2).Value
            obj_zakazky.termin_konce = usek2 * Zakazky_tabulka.Rows(k).Cells(2).Value
            Zakazky_tabulka.Rows(k).Cells(5).Value = obj_zakazky.vyroba

            priorita = Zakazky_tabulka.Rows(k).Cells(4).Value
            ' Priorities 0 and 1 become weight 1 and priorities above 1 are tripled, for example 2
            ' becomes 6.
            If priorita <= 1 Then
                obj_zakazky.priorita = 1
            ElseIf priorita > 1 Then
                obj_zakazky.priorita = priorita * 3
            End If

            ListZakazek.Add(obj_zakazky)
        Next
    End Sub

    Private Sub miAbout_Click(sender As Object, e As EventArgs) Handles miAbout.Click
        About.Show()
    End Sub

    Private Sub miHelpZakazky_Click(sender As Object, e As EventArgs) Handles miHelpZakazky.Click
        Help_Zakazky.Show()
    End Sub

    Private Sub Optimalizace_button_Click(sender As Object, e As EventArgs) Handles Optimalizace_button.Click
        ' The start date must be stored before Vytvorit_objekty_zakazek runs, because due hours
        ' are measured from it.
        Zacatek_prace = Datum_zacatku.Value
        Vytvorit_objekty_zakazek()
        Optimalizace.Left = 150
        Optimalizace.Top = 20
        Optimalizace.Show()
    End Sub

    ''' <summary>
    ''' Left-pads the ALTERN number to three characters, so 7 becomes 007 and tables are read as
    ''' ORDER007. Any length other than 1 to 3 leaves oznaceni unchanged.
    ''' </summary>
    Private Sub Get_cela_pripona(vstup As String)
        Select Case vstup.Length
            Case Is = 1
                oznaceni = "00" & vstup

            Case Is = 2
                oznaceni = "0" & vstup

            Case Is = 3
                oznaceni = vstup
        End Select
    End Sub
End Class
