Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 through its own buttons, one test a job, and reads its labels and the dialogs it
''' opens.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The form under test, replaced by each call to Start.
    ''' </summary>
    Private Main As Form1
    ''' <summary>
    ''' Answers every other visible form as it opens, so a dialog that a click opens returns control
    ''' to the test.
    ''' </summary>
    Private Answers As Dialogs

    ''' <summary>Starts the main form as the program does, in the language saved in My.Settings.</summary>
    Private Sub Start(english As Boolean)
        ' Drops the previous form and its timer first, so an older Dialogs never answers for the
        ' new form.
        Dispose()
        ' The setting is written before the form is built, because the form takes its starting
        ' language from it, as the Exit test checks.
        Global.TSP_SmartSolver2k.My.Settings.Inglesex = english
        Main = New Form1()
        Main.Show()
        ' Built after Show, so that Main is the one form the timer skips; a Windows Forms timer
        ' ticks only while a message loop runs, as it does inside a modal dialog.
        Answers = New Dialogs(Main)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The null checks let Dispose run before any form exists, as it does at the first Start.
        Answers?.Dispose()
        Main?.Dispose()
    End Sub

    ''' <summary>Clicks a button of Form1 and returns the dialogs it opened.</summary>
    Private Function Click(button As Button) As List(Of Dictionary(Of String, String))
        ' The timer adds to Seen for the whole test, so clearing it first leaves only the dialogs
        ' that this click opened.
        Answers.Seen.Clear()
        button.PerformClick()
        ' Returns a copy, so the next Click clearing Seen leaves a list the test still holds
        ' unchanged.
        Return Answers.Seen.ToList()
    End Function

    ''' <summary>The pairs and the distances of the list, column beside column, as "i.j=d".</summary>
    Private Shared Function Pairs(list As Dictionary(Of String, String)) As List(Of String)
        ' Each label holds one entry per CRLF line; a trailing line break adds no empty row.
        Dim Rows = Function(name As String) list(name).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Labels 2, 4 and 6 hold the pairs and labels 3, 5 and 7 their distances. Zip joins each
        ' pair to its distance, and the columns are read in order. For 12 cities this gives 66
        ' rows, starting with "1.2=213".
        Return {2, 4, 6}.SelectMany(Function(n) Rows("Label" & n).Zip(Rows("Label" & (n + 1)), Function(p, d) p & "=" & d)).ToList()
    End Function

    <Fact>
    Public Sub Start_OpensInTheSavedLanguageWithThe12CityPreset()
        Start(False)
        Assert.True(Main.RadioButton1.Checked)
        Assert.Equal("ESCI", Main.Button3.Text)
        ' Italian, because Start(False) saved Italian as the language.
        Assert.Equal("Hai scelto 12 città", Main.Label8.Text)
        ' Single also asserts that the list button opened exactly one dialog.
        Dim List = Click(Main.Button6).Single()
        Assert.Equal("ELENCO DISTANZE DEL TSP DI BASE", List("Label1"))
        ' 66 is the number of unordered pairs of 12 cities: 12·11/2.
        Assert.Equal(66, Pairs(List).Count)
        Assert.Equal("1.2=213", Pairs(List).First())
    End Sub

    <Fact>
    Public Sub Language_SwitchesEveryText()
        Start(False)
        Dim Texts = Function() String.Join("|", {Main.Button2, Main.Button3, Main.Button4, Main.Button5,
            Main.Button6, Main.Button7, Main.Button8, Main.Button9, Main.Button11, Main.Label5, Main.Label8}.Select(Function(c) c.Text))
        ' Setting Checked raises the form's change handler, so the texts switch without a button
        ' click.
        Main.RadioButton2.Checked = True
        Assert.Equal("BASIC TSP|EXIT|RANDOM TSP|VERIFY TSP WITH BRUTE FORCE|LIST OF DISTANCES FOR CHOSEN TSP|" &
                     "CREDITS|HELP|Only a message for the optimal Tour (quick info)|12 Cities|" &
                     "Search for symmetric TSP of the OPTIMAL TOUR between 12 cities (Graph K12)|You chose 12 cities", Texts())
        Assert.StartsWith("WHATCH OUT!", Main.Label6.Text)
        Assert.StartsWith("ISTRUCTIONS:", Main.Label7.Text)
        Main.RadioButton1.Checked = True
        Assert.Equal("TSP DI BASE|ESCI|TSP CASUALE|VERIFICA TSP CON FORZA BRUTA|ELENCO DISTANZE TSP SCELTO|" &
                     "CREDITI|AIUTO|Solo il messaggio sul Tour ottimale (info rapida)|12 Città|" &
                     "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 12 città (Grafo K12)|Hai scelto 12 città", Texts())
        Assert.StartsWith("ATTENZIONE!", Main.Label6.Text)
    End Sub

    <Theory>
    <InlineData(13, 78, "12.13=203")>
    <InlineData(14, 91, "13.14=197")>
    Public Sub CityCount_LoadsItsPresetAndClearsTheResults(cities As Integer, pairCount As Integer, lastPair As String)
        Start(True)
        Main.Label3.Text = "old result"
        ' Maps 13 to Button12 and 14 to Button13; for example, cities 14 gives index 1.
        Dim CityButton = {Main.Button12, Main.Button13}(cities - 13)
        ' A bare line feed is expected because Dialogs strips carriage returns from message text.
        Assert.Equal("YOU CHOSE TO SOLVE" & vbLf & "a TSP of " & cities & " cities.", Click(CityButton).Single()("Message"))
        ' Label3 was preset, so an empty string proves that the city button cleared the result.
        Assert.Equal("", Main.Label3.Text)
        Assert.Contains(cities & " cities (Graph K" & cities & ")", Main.Label5.Text)
        Dim List = Pairs(Click(Main.Button6).Single())
        ' 78 is 13·12/2 and 91 is 14·13/2.
        Assert.Equal(pairCount, List.Count)
        Assert.Equal(lastPair, List.Last())
        ' Back at 12 cities the list keeps no pair of the larger table.
        Main.Button11.PerformClick()
        ' Button11 is the 12-city preset, so the count is again 12·11/2.
        Assert.Equal(66, Pairs(Click(Main.Button6).Single()).Count)
    End Sub

    <Fact>
    Public Sub BasicTsp_ClearsTheResultsAndTitlesTheListBasic()
        Start(True)
        ' A random table is made first, so the basic title that follows proves Button2 reset the
        ' table kind.
        Main.Button4.PerformClick()
        Main.Label2.Text = "old count"
        Assert.StartsWith("Choose the number of the cities", Click(Main.Button2).Single()("Message"))
        ' Label2 was preset, so an empty string proves it was cleared.
        Assert.Equal("", Main.Label2.Text)
        Assert.Equal("LIST OF THE DISTANCES OF BASIC TSP", Click(Main.Button6).Single()("Label1"))
    End Sub

    <Fact>
    Public Sub RandomTsp_FillsASymmetricTableOfTheCityCount()
        Start(False)
        ' Button13 sets 14 cities, so the random table fills indices 1 to 14.
        Main.Button13.PerformClick()
        Main.Button4.PerformClick()
        ' Reads the private distance table by reflection; the cities use indices 1 to 14.
        Dim Table = CType(GetType(Form1).GetField("MatriceDistanze", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), Integer(,))
        For i = 1 To 14
            Assert.Equal(0, Table(i, i))
            For j = i + 1 To 14
                ' Every random distance must lie between 48 and 328 inclusive, and the table must
                ' be symmetric.
                Assert.InRange(Table(i, j), 48, 328)
                Assert.Equal(Table(i, j), Table(j, i))
            Next
        Next
        Dim List = Click(Main.Button6).Single()
        Assert.Equal("ELENCO DISTANZE DEL TSP CASUALE", List("Label1"))
        ' The last pair for 14 cities is 13.14, and its listed distance must match the table.
        Assert.Equal("13.14=" & Table(13, 14), Pairs(List).Last())
    End Sub

    <Fact>
    Public Sub DistanceList_ShowsEveryPairWithItsDistanceAndTheLetters()
        Start(True)
        Dim List = Click(Main.Button6).Single()
        ' Pairs run row by row: indices 0 to 10 are 1.2 to 1.12, and 11 to 20 are 2.3 to 2.12. So
        ' index 21 is 3.4 and index 22 is 3.5.
        Assert.Equal({"1.2=213", "1.3=208"}, Pairs(List).Take(2))
        Assert.Equal("11.12=182", Pairs(List).Last())
        Assert.Equal("3.5=198", Pairs(List)(22))
        ' Letters stand for vertex numbers, A=1 to L=12, and each entry is followed by two spaces.
        Assert.Equal("Alphabet and number of the vertices: A=1  B=2  C=3  D=4  E=5  F=6  G=7  H=8  I=9  J=10  K=11  L=12  ", List("Label8"))
        Assert.Equal("in TSP the numbers from 1 to 12 are the cities", List("Label11"))
        ' The brute-force result is "?" because no brute force has run in this test.
        Assert.Equal("OPTIMAL TOUR BRUTE FORCE = ?", List("Label12"))
        Assert.Equal("CLOSE", List("Button1"))
        ' A second opening shows the same list, not another copy appended to it.
        Assert.Equal(Pairs(List), Pairs(Click(Main.Button6).Single()))
    End Sub

    <Fact>
    Public Sub MessageMode_TogglesBetweenOnlyTheOptimalAndAllTours()
        Start(False)
        ' Each click flips the message mode and the button text; two clicks bring it back to the
        ' start.
        Main.Button9.PerformClick()
        Assert.Equal("Messaggi su tutti i Tour trovati (info lenta)", Main.Button9.Text)
        Main.Button9.PerformClick()
        Assert.Equal("Solo il messaggio sul Tour ottimale (info rapida)", Main.Button9.Text)
    End Sub

    <Theory>
    <InlineData(12, 800, 2502, 1028)>
    <InlineData(13, 850, 2733, 986)>
    <InlineData(14, 888, 2950, 1041)>
    Public Sub SmartSolve_FindsTheOptimalTourOfEachPreset(cities As Integer, least As Integer, most As Integer, optimal As Integer)
        Start(True)
        ' Maps 12, 13 and 14 to Button11, Button12 and Button13. Call is needed because the
        ' statement starts with an array literal.
        Call {Main.Button11, Main.Button12, Main.Button13}(cities - 12).PerformClick()
        Assert.Equal("OPTIMAL TOUR FOUND AND VERIFIED!", Click(Main.Button1).Single()("Message"))
        Assert.Equal("Theorical Interval of length of the Tour: Min. " & least & " Km --- Max. " & most & " Km", Main.Label4.Text)
        Dim Result = Main.Label3.Text.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal("THE OPTIMAL TOUR VERIFIED is long: " & optimal & " Km.", Result(0))
        ' Cuts the fixed prefix, leaving the tour as one letter per city.
        Dim Tour = Result(1).Substring(("The sequence of the " & cities & " cities is: ").Length)
        ' The tour closes at its start. For 12 cities that means 13 letters, of which 12 are
        ' distinct.
        Assert.Equal(Tour(0), Tour.Last())
        Assert.Equal(cities, Tour.Distinct().Count())
        Assert.StartsWith("I calculated in all ", Main.Label2.Text)
    End Sub

    <Fact>
    Public Sub SmartSolve_WithAllMessages_ShowsForm2AtEachImprovement()
        Start(False)
        ' With every message on, the smart search shows Form2 at each improvement.
        Main.Button9.PerformClick()
        Dim Shown = Click(Main.Button1)
        Dim Improvements = Shown.Where(Function(d) d("Form") = "Form2").ToList()
        Assert.NotEmpty(Improvements)
        Assert.All(Improvements, Sub(d) Assert.Equal("CONTINUA LA RICERCA", d("Button2")))
        ' The first guess is the tour in city order, 1-2-3-…; the last is the 12-city optimum,
        ' 1028 km.
        Assert.StartsWith("Ipotizzo che il miglior TOUR IDEALE finora sia lungo 2251 Km" & vbCrLf & "e la sequenza delle città è 1-2-3-", Improvements.First()("Label1"))
        Assert.StartsWith("Ipotizzo che il miglior TOUR IDEALE finora sia lungo 1028 Km", Improvements.Last()("Label1"))
        ' Zero means that every Form2 closed through its own button, not by a forced Close.
        Assert.Equal(0, Answers.StayedOpen)
        ' The final message box comes after the last Form2.
        Assert.Equal("TOUR OTTIMALE TROVATO E VERIFICATO!", Shown.Last()("Message"))
        Assert.StartsWith("IL TOUR OTTIMALE VERIFICATO è di: 1028 Km.", Main.Label3.Text)
    End Sub

    <Fact>
    Public Sub BruteForce_For12Cities_EndsWithTheOptimalTourThatTheListShows()
        Start(False)
        Dim Shown = Click(Main.Button5)
        ' The start notice, one progress dialog per first city, then the result.
        Assert.Equal(14, Shown.Count)
        Assert.Contains("IL TOUR OTTIMALE E' LUNGO 1028 KM", Shown.Last()("Message"))
        ' The letters use the list's alphabet, A=1; 13 letters close the 12-city tour back at A.
        Assert.Equal("Risultato FORZA BRUTA: AKCIDHEGJBFLA  Tour ottimale: 1028 Km.", Click(Main.Button6).Single()("Label12"))
        ' A new table makes the result stale, so the list no longer shows it.
        Main.Button11.PerformClick()
        Assert.Equal("TOUR OTTIMALE FORZA BRUTA = ?", Click(Main.Button6).Single()("Label12"))
    End Sub

    <Fact>
    Public Sub BruteForce_For14Cities_ShowsOnlyItsNotice()
        Start(True)
        Main.Button13.PerformClick()
        ' At 14 cities only the notice appears, so the brute-force result stays unknown.
        Assert.StartsWith("BECAUSE THE BRUTE FORCE OF 14 CITIES WOULD TAKE", Click(Main.Button5).Single()("Message"))
        Assert.Equal("OPTIMAL TOUR BRUTE FORCE = ?", Click(Main.Button6).Single()("Label12"))
    End Sub

    <Fact>
    Public Sub Help_OpensForm4InTheLanguageChosen()
        Start(False)
        Dim Help = Click(Main.Button8).Single()
        Assert.Equal("Form4", Help("Form"))
        Assert.Equal("AIUTO sul TSP-SmartSolver2k", Help("Label1"))
        Assert.StartsWith("Quando ho studiato il problema del Commesso viaggiatore", Help("Label2"))
        Assert.Equal("CHIUDI", Help("Button1"))
        ' The language is switched before reopening; the help dialog takes its texts when it
        ' opens.
        Main.RadioButton2.Checked = True
        Help = Click(Main.Button8).Single()
        Assert.Equal("HELP about TSP-SmartSolver2k", Help("Label1"))
        Assert.Equal("CLOSE", Help("Button1"))
        Assert.Equal(0, Answers.StayedOpen)
    End Sub

    <Fact>
    Public Sub Credits_OpensForm5InTheLanguageChosen()
        Start(True)
        Dim Credits = Click(Main.Button7).Single()
        Assert.Equal("Form5", Credits("Form"))
        Assert.Equal("CREDITS", Credits("Label1"))
        ' Carriage returns are removed so the line break compares as a bare line feed.
        Assert.EndsWith("AUTHOR OF THE PROGRAM" & vbLf & "© 2024 Luca Bianchi", Credits("Label2").Replace(vbCr, ""))
        Assert.Equal(0, Answers.StayedOpen)
    End Sub

    <Fact>
    Public Sub Licence_OpensForm6WithItsOwnText()
        Start(False)
        Dim Licence = Click(Main.Button10).Single()
        Assert.Equal("Form6", Licence("Form"))
        ' Both languages appear in one label, although the form started in Italian.
        Assert.Contains("© 2024 Luca Bianchi. Tutti i diritti riservati.", Licence("Label1"))
        Assert.Contains("© 2024 Luca Bianchi. All rights reserved.", Licence("Label1"))
        Assert.Equal(0, Answers.StayedOpen)
    End Sub

    <Fact>
    Public Sub Exit_SavesTheLanguageForTheNextStart()
        Start(False)
        Main.RadioButton2.Checked = True
        ' The exit button hides the form and saves the chosen language.
        Main.Button3.PerformClick()
        Assert.False(Main.Visible)
        Assert.True(Global.TSP_SmartSolver2k.My.Settings.Inglesex)
        ' A fresh Form1 built without Start reads the saved setting, as the next program start
        ' would.
        Main = New Form1()
        Main.Show()
        Assert.True(Main.RadioButton2.Checked)
        Assert.Equal("EXIT", Main.Button3.Text)
    End Sub
End Class
