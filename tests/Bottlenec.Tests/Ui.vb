Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs every test on one UI thread in cs-CZ culture, where the program's default form instances
''' live, and answers the modal windows that a step opens as a user would.
''' </summary>
Friend Module Ui
    Private ReadOnly Fronta As New BlockingCollection(Of Action)
    Private ReadOnly Vlakno As Thread = Spustit_vlakno()

    Public ReadOnly Property Formy As Bottlenec.My.MyProject.MyForms
        Get
            Return Bottlenec.My.MyProject.Forms
        End Get
    End Property

    Private Function Spustit_vlakno() As Thread
        Dim vlakno As New Thread(Sub()
                                     For Each prace In Fronta.GetConsumingEnumerable()
                                         prace()
                                     Next
                                 End Sub)
        vlakno.SetApartmentState(ApartmentState.STA)
        vlakno.CurrentCulture = New CultureInfo("cs-CZ")
        vlakno.IsBackground = True
        vlakno.Start()
        Return vlakno
    End Function

    ''' <summary>
    ''' Runs a test on the UI thread after closing every form that an earlier test left. A test
    ''' that has not ended within a minute waits on a modal window that nothing answers.
    ''' </summary>
    Public Sub Bezet(test As Action)
        Dim chyba As Exception = Nothing
        Dim hotovo As New ManualResetEventSlim
        Fronta.Add(Sub()
                       Try
                           For Each vlastnost In GetType(Bottlenec.My.MyProject.MyForms).GetProperties()
                               vlastnost.SetValue(Formy, Nothing)
                           Next
                           test()
                       Catch ex As Exception
                           chyba = ex
                       Finally
                           hotovo.Set()
                       End Try
                   End Sub)
        If Not hotovo.Wait(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("A modal window is left open.")
        If chyba IsNot Nothing Then ExceptionDispatchInfo.Capture(chyba).Throw()
    End Sub

    ''' <summary>
    ''' Runs a step and answers each modal window it opens: a message box is closed and its text
    ''' returned; a file dialog gets the file name typed in and Open clicked, or Cancel when soubor
    ''' is Nothing.
    ''' </summary>
    Public Function Krok(akce As Action, Optional soubor As String = Nothing) As List(Of String)
        Dim zpravy As New List(Of String)
        Dim vyrizene As New HashSet(Of Form)
        Dim casovac As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler casovac.Tick,
            Sub()
                For Each okno In Application.OpenForms.Cast(Of Form).ToList()
                    If Not okno.Visible OrElse Not vyrizene.Add(okno) Then Continue For
                    Select Case okno.GetType().Name
                        Case "MessageBoxForm"
                            zpravy.Add(Pole(okno, "msgbox_text"))
                            okno.Close()
                        Case "DialogForm"
                            Dim dialog = Pole(okno, "owner")
                            If soubor Is Nothing Then
                                Pole(dialog, "cancelButton").PerformClick()
                            Else
                                Pole(dialog, "fileNameComboBox").Text = soubor
                                Pole(dialog, "openSaveButton").PerformClick()
                            End If
                    End Select
                Next
            End Sub
        casovac.Start()
        Try
            akce()
        Finally
            casovac.Dispose()
        End Try
        Return zpravy
    End Function

    ''' <summary>
    ''' A menu item opens a window holding text in Label1, every line of it shown whole, and its Button1
    ''' closes it.
    ''' </summary>
    Public Sub Overit_okno(menu As ToolStripMenuItem, okno As Func(Of Form), text As String)
        menu.PerformClick()
        Dim otevrene = okno()
        Assert.True(otevrene.Visible)
        Dim popisek = otevrene.Controls("Label1")
        Assert.Contains(text, popisek.Text)
        For Each radek In popisek.Text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
            Assert.InRange(TextRenderer.MeasureText(radek, popisek.Font, Drawing.Size.Empty, TextFormatFlags.NoPadding).Width, 0, popisek.Width)
        Next
        CType(otevrene.Controls("Button1"), Button).PerformClick()
        Assert.True(otevrene.IsDisposed)
    End Sub

    Private Function Pole(objekt As Object, jmeno As String) As Object
        Dim typ = objekt.GetType()
        Do
            Dim f = typ.GetField(jmeno, BindingFlags.Instance Or BindingFlags.NonPublic)
            If f IsNot Nothing Then Return f.GetValue(objekt)
            typ = typ.BaseType
        Loop
    End Function
End Module
