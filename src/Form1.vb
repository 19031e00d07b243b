''' <summary>
''' Windows Forms front end and solver for symmetric travelling-salesman instances of 12, 13 or 14
''' cities, all held in the shared matrix MatriceDistanze and indexed from 1. Form1_Load and the
''' city-count buttons fill the matrix from fixed tables. Button4 can overwrite its active part with
''' random symmetric values, and Button6 lists every pair on Form3. Button1 runs Smart12, Smart13 or
''' Smart14 according to SceltaTsp: each ranks all pairs to print a length range, then alternates a
''' bounded permutation search with a pruned second search until no shorter tour turns up. Button5
''' runs the full-permutation ForzaBruta12 or ForzaBruta13, whose result reaches Form3 through
''' TourFB, StringaTour and FBeseguita, while Inglese and MessaggiOk steer every caption and
''' progress message.
''' </summary>
Public Class Form1
    'TSP con permutazioni e con calcolo veloce di N! Minimale.

    Dim MatriceDistanze(0 To 14, 0 To 14) As Integer 'Indice da 0 a 14 per ingloba. Form3
    Dim Sdistanze As Integer
    ''' <summary>
    ''' Lower limit on any tour length for the active instance. It is computed by Smart12, Smart13
    ''' or Smart14 before their search starts and shown in Label4. It stays at its last value until
    ''' the next Smart run, so after a new distance set it describes the old data until START is
    ''' pressed again.
    ''' </summary>
    Dim TourIpMin As Integer
    ''' <summary>
    ''' Upper limit on any tour length for the active instance, computed alongside TourIpMin by the
    ''' Smart routines from the longest pairs and shown in the same Label4 text. Like TourIpMin, it
    ''' is only refreshed when a Smart routine runs.
    ''' </summary>
    Dim TourIpMax As Integer
    ''' <summary>
    ''' Length of the shortest tour found by the last completed brute-force run (ForzaBruta12 or
    ''' ForzaBruta13). Button6 prints it on Form3 only while FBeseguita is True, so an old value
    ''' left here after the distances change is never shown.
    ''' </summary>
    Dim TourFB As Integer
    ''' <summary>
    ''' Active city count. Only 12, 13 and 14 are ever assigned, by Form1_Load and by Button11,
    ''' Button12 and Button13, and Button1, Button4, Button5 and Button6 all branch on it. It also
    ''' sets how many rows and columns of MatriceDistanze Button4 rewrites and which size the list
    ''' and the solvers use.
    ''' </summary>
    Dim SceltaTsp As Integer
    ''' <summary>
    ''' Scratch flags for the pair ranking in the Smart routines. Cell (i, j) with i &lt; j becomes
    ''' 1 once that pair has been taken, so the next round of the ranking picks the shortest pair
    ''' still at 0. Each Smart routine clears the part it uses before ranking, so flags from an
    ''' earlier run do not carry over.
    ''' </summary>
    Dim MatriceAppoggio(0 To 14, 0 To 14) As Integer 'Indice da 0 a 14 per ingloba. Form3
    ''' <summary>
    ''' Letter string of a brute-force tour, passed from ForzaBruta12 or ForzaBruta13 to Button6 for
    ''' Form3's Label12. The letters map city 1 to A, city 2 to B and so on, and the first letter is
    ''' repeated at the end to close the loop.
    ''' </summary>
    Dim StringaTour As String
    Dim TourOttimale As String
    ''' <summary>
    ''' True after Button4 has drawn random distances. Button6 uses it only to choose the list
    ''' title. Button2 and the city-count buttons set it back to False, and Form1_Load starts with
    ''' False.
    ''' </summary>
    Dim Casuale As Boolean
    ''' <summary>
    ''' True only after ForzaBruta12 or ForzaBruta13 has run to its end. Any new distance set (the
    ''' city-count buttons and Button4) clears it, so Form3 never prints a brute-force result
    ''' computed on other distances. The brute-force routines also clear it at their start and raise
    ''' it only after TourFB and StringaTour are written.
    ''' </summary>
    Dim FBeseguita As Boolean
    ''' <summary>
    ''' Language switch for every caption and message: False means Italian, True means English.
    ''' Form1_Load reads it from My.Settings.Inglesex, Button3 writes it back before closing, and
    ''' the two radio buttons change it at run time.
    ''' </summary>
    Dim Inglese As Boolean
    ''' <summary>
    ''' When True, the Smart routines stop at an improved tour with a message box and the Form2
    ''' dialog. When False, they report only the final tour in the labels. Button9 toggles it and
    ''' Form1_Load sets it to False. The brute-force progress boxes do not depend on it.
    ''' </summary>
    Dim MessaggiOk As Boolean
    ''' <summary>
    ''' Single generator used for every draw in Button4. It is created once with the form, so
    ''' successive clicks on Button4 continue one pseudo-random sequence instead of starting a new
    ''' generator each time.
    ''' </summary>
    Dim Sorteggio As New Random()

    ''' <summary>
    ''' Toggles MessaggiOk and relabels the button in the current language. The new caption names
    ''' the mode now in force. Smart12, Smart13 and Smart14 read the flag at each improved tour, so
    ''' a change takes effect from the next START.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' False means quick mode (final result only). Pressing the button here switches to the
        ' slow mode that stops at every improved tour. The Else branch switches back.
        If MessaggiOk = False Then
            MessaggiOk = True
            If Inglese = False Then Button9.Text = "Messaggi su tutti i Tour trovati (info lenta)"
            If Inglese = True Then Button9.Text = "Messages for all the Tours found (slow info)"
        Else
            MessaggiOk = False
            If Inglese = False Then Button9.Text = "Solo il messaggio sul Tour ottimale (info rapida)"
            If Inglese = True Then Button9.Text = "Only a message for the optimal Tour (quick info)"

        End If
    End Sub

    ''' <summary>
    ''' HELP: writes the help text and the close-button caption into Form4 in the current language,
    ''' then opens it. The text is rewritten on every click, so a language change made between two
    ''' clicks is picked up. Form4's own code is not involved in choosing the language.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click 'Aiuto
        If Inglese = False Then
            Form4.Button1.Text = "CHIUDI"
            Form4.Label1.Text = "AIUTO sul TSP-SmartSolver2k"
            Form4.Label2.Text = "Quando ho studiato il problema del Commesso viaggiatore ne sono rimasto subito affascinato. Il problema è classificato
come NP-Difficile. Non solo si tratta di trovare un ciclo Hamiltoniano, ma anche di trovare il più corto tra tutti i possibili
in un Grafo completo Kn. Questo caso è considerato il peggiore, in quanto in un Kn tutti i vertici del Grafo sono collegati
fra loro. Ciò significa che ci sono n! possibilità. Il numero di n! permutazioni cresce in modo vertiginoso al crescere di n,
anche per i valori di n relativamente piccoli. Si pensi che 12!= circa 4,79x10^8.

<FUNZIONAMENTO DEL TSP-SmartSolver2k> Dopo aver risolto il TSP di 12 città nell'Applicazione SCOUT-NPC,
ho considerato che la soluzione algoritmica del TSP tramite gli archi era stata una prova simbolica di saper com-
plicare ma anche semplificare un problema NP-H di 10^5 volte. Il punto è che lo SCOUT era praticamente veloce
come la Forza bruta classica, da me stesso scritta in queste applicazioni. Inizialmente ho pensato impossibile
trovare un'ottimizzazione sufficientemente valida per i vertici, ma altrettanto sicura dal punto di vista logico
dei risultati che volevo ideali. Quindi, mi venne in mente quello che era scritto sui problemi NP-C, cioè che se
esistesse  già un'algoritmo che risolve un solo problema di quella complessità, allora la sua soluzione sarebbe
anche applicabile in tutta la classe di quei problemi. La fiducia in questo teorema di matematica computazionale
mi diede forza per sviluppare lo SmartSolver2k. La Media dei tempi di calcolo di quest'ultimo sulle 12 città
è 2 secondi (su 5 dati). La Media sulle 13 città è 11 secondi (su 20 dati). La media sulle 14 città è 61 secondi
(su 20 dati). Le soluzioni su 15 Tsp casuali sono state tutte esatte rispetto alla Forza bruta, ma con tempi ottimi.
La ragione di questo è che l'algoritmo consiste nella SINERGIA di due Forze brute, in cui la Prima cerca il risultato
mentre la Seconda lo verifica, accellerando la velocità della Prima in modo significativo. La matematica usata nello
SmartSolver2k è elementare. Inoltre, ho usato semplici ma importanti condizioni che riducono i cicli di calcolo.
L'Algoritmo è 65, 154, 388... volte più veloce della Forza Bruta 12,13,14. Da ciò, ipotizzo che i numeri di tale sequen-
za in qualche modo aumentino in proporzione alle città. Lascio gli esperti del campo trarre le loro conclusioni."
        Else
            Form4.Button1.Text = "CLOSE"
            Form4.Label2.Text = "When I studied the traveling salesman problem, I was immediately fascinated by it. The problem is classified as NP-Hard.
At first you have to find an Hamiltonian circuit and then you have to find the shortest among all possible ones, in a Kn
complete Graph. This case is known as the worst, because in a Kn all the vertices are linked one to the other.
That means n! possibilities. The number of n! permutations increases in a vertiginous way as n increases, even with
values of n relatively small. You can easly see that 12! = 4,79x10^8.

<OPERATION OF THE TSP-SmartSolver2k> After I solved the TSP of 12 cities in the Application SCOUT-NPC,
I thought that the algorithmic solution of the TSP by means of the edges was a symbolic prove that I could complicate
and simplify a problem NP-H by 10^5. The point is that the SCOUT was exactly as fast as the classic Brute Force,
written by me for these applications. At the beginning, I thought it was impossible to find an optimization good enough
for the TSP, solved through the vertices and on the other side with ideal results. Therefore, I remembered what was
written on NP-C problems, that is, if it existed an algorithm that solved even only one problem of that complexity,
then its solution would be suitable for all the class of problems of that kind. My trust in this theorem of computational
Mathematics gave me the strength to develop the SmartSolver2k. The Average calculation time of the latter for 12 cities
is 2 seconds (on 5 data). For 13 cities it's 11 seconds (on 20 data) and for 14 cities it's 61 seconds (on 20 data).
The solutions on 15 random Tsp were all exact in respect of the Brute Force, but with a very good computational time.
This is because the Algorithm consists in the SINERGY of 2 Brute Forces, where the First one searches for the result,
while the Second one verify it, accellerating the speed of the First one significantly. Mathematics used in this Algorithm
is elementary. Moreover, I used simple but important conditions to reduce computation cycles. SmartSolver2k is
65, 154, 388... times faster than the Brute Force 12,13,14. So, I would suppose that the numbers of such a sequence
somehow increase in proportion to the cities. I leave the experts in this field to draw their conclusions."
            Form4.Label1.Text = "HELP about TSP-SmartSolver2k"
        End If

        ' ShowDialog keeps this form waiting until Form4 is closed, so no search can start while
        ' the help is open.
        Form4.ShowDialog()

    End Sub

    ''' <summary>
    ''' Switches every caption to Italian when this button becomes checked. The handler also runs
    ''' when the button is unchecked, which is why the body is guarded by the Checked test;
    ''' RadioButton2's handler does the English side. It also fires from Form1_Load when the saved
    ''' language checks this button.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged 'Italiano
        If RadioButton1.Checked = True Then
            Inglese = False
            Button11.Text = "12 Città"
            Button12.Text = "13 Città"
            Button13.Text = "14 Città"
            ' The city-count caption follows SceltaTsp. While SceltaTsp is still 0, as during
            ' Form1_Load before a size is set, none of these three lines matches and Label8 keeps
            ' its text until Form1_Load writes it.
            If SceltaTsp = 12 Then Label8.Text = "Hai scelto 12 città"
            If SceltaTsp = 13 Then Label8.Text = "Hai scelto 13 città"
            If SceltaTsp = 14 Then Label8.Text = "Hai scelto 14 città...
Brute Force non disponibile."
            Button8.Text = "AIUTO"
            Button7.Text = "CREDITI"
            Button3.Text = "ESCI"
            Button2.Text = "TSP DI BASE"
            Button4.Text = "TSP CASUALE"
            Button5.Text = "VERIFICA TSP CON FORZA BRUTA"
            Button6.Text = "ELENCO DISTANZE TSP SCELTO"
            ' Button9's caption must describe the current MessaggiOk state rather than toggle it,
            ' so both states are tested and only the matching caption is written.
            If MessaggiOk = False Then Button9.Text = "Solo il messaggio sul Tour ottimale (info rapida)"
            If MessaggiOk = True Then Button9.Text = "Messaggi su tutti i Tour trovati (info lenta)"
            ' Label5 names the size being solved; like Label8 it is left alone while SceltaTsp is
            ' 0.
            If SceltaTsp = 12 Then Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 12 città (Grafo K12)"
            If SceltaTsp = 13 Then Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 13 città (Grafo K13)"
            If SceltaTsp = 14 Then Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 14 città (Grafo K14)"
            ' Label6 holds the timing note and Label7 the step-by-step instructions. Form1_Load
            ' sets almost the same Italian text, so an edit to one copy needs the same edit in the
            ' other, or the wording will depend on how the language was chosen.
            Label6.Text = "ATTENZIONE! Qui, l'algoritmo di FORZA BRUTA calcola n!
La Forza Bruta con una CPU INTEL I7 2.5 Ghz, può prendere,
sul 12! circa 130 secondi e sul 13! circa mezz'ora.
Si tenga presente che le PERMUTAZIONI di 12 vertici sono:
circa 4,79x10^8.  Di fatto, si sa che è sufficiente calcolare solo
(n-1)!/2 permutazioni, cioè 2x10^7 se è nota la città di partenza.
TEMPI soluzione TSP-SmartSolver2k con un messaggio sono
in Media: 2 sec. su 12 città, 11 sec. su 13 città e 61 sec. su 14 città.
CON TUTTI I MESSAGGI: generalmente qualche minuto.
Usa il PULSANTE VIOLA per regolare i messaggi."
            Label7.Text = "ISTRUZIONI:
0) SCEGLIERE IL NUMERO DELLE CITTA'.
1) SCEGLIERE IL TSP di Base oppure quello Casuale.
2) CONTROLLARE COL PULSANTE MARRONE sulla destra l'Elenco delle distanze creato.
3) SCEGLIERE TRAMITE PULSANTE VIOLA quanti messaggi visualizzare.
4) ATTIVARE TRAMITE LO START IL TSP-Smart Solver 2k.
5) VERIFICARE TRAMITE FORZA BRUTA il Risultato ottenuto se sembra necessario.
NOTA: una stringa-soluzione di lettere ha inizio o fine in qualsiasi carattere
e senso di rotazione si decida. Di conseguenza essa è valida se positivo
il confronto con una qualsiasi Forza bruta attinente al TSP."
        End If
    End Sub

    ''' <summary>
    ''' English counterpart of RadioButton1_CheckedChanged. Every caption set here has an Italian
    ''' twin in that handler, so any caption added to one needs adding to the other, or a language
    ''' switch would leave text in the old language.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged 'Inglese
        If RadioButton2.Checked = True Then
            Inglese = True
            Button11.Text = "12 Cities"
            Button12.Text = "13 Cities"
            Button13.Text = "14 Cities"
            ' As in the Italian handler, the city-count labels follow SceltaTsp. The 14-city text
            ' also says that no brute force is offered, which matches Button5, where 14 cities
            ' only gets a message.
            If SceltaTsp = 12 Then Label8.Text = "You chose 12 cities"
            If SceltaTsp = 13 Then Label8.Text = "You chose 13 cities"
            If SceltaTsp = 14 Then Label8.Text = "You chose 14 cities...
Brute Force not available."
            Button8.Text = "HELP"
            Button7.Text = "CREDITS"
            Button3.Text = "EXIT"
            Button2.Text = "BASIC TSP"
            Button4.Text = "RANDOM TSP"
            Button5.Text = "VERIFY TSP WITH BRUTE FORCE"
            Button6.Text = "LIST OF DISTANCES FOR CHOSEN TSP"
            ' Caption reflects the current MessaggiOk state; the flag itself is left unchanged.
            If MessaggiOk = False Then Button9.Text = "Only a message for the optimal Tour (quick info)"
            If MessaggiOk = True Then Button9.Text = "Messages for all the Tours found (slow info)"
            If SceltaTsp = 12 Then Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 12 cities (Graph K12)"
            If SceltaTsp = 13 Then Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 13 cities (Graph K13)"
            If SceltaTsp = 14 Then Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 14 cities (Graph K14)"
            ' English timing note and instructions. Form1_Load sets nearly the same English text,
            ' so both copies need the same edits.
            Label6.Text = "WHATCH OUT! Here, BRUTE FORCE Algorithm calculates n!
Brute Force verification with a CPU INTEL I7 2.5 Ghz, can take
about 130 sec. for 12! and about half an hour for 13!
Consider that the PERMUTATIONS of 12 vertices are about:
4.79x10^8. In fact, we know that is enough to calculate only
(n-1)!/2 permutations=2x10^7 if the city of departure is known.
SOLUTION TIMES of TSP-SmartSolver2k with one message are in
average: 2 sec. if 12 cities, 11 sec. if 13 cities and 61 sec. if 14 cities.
WITH ALL THE MESSAGGES: generally few minutes.
USE THE PURPLE BUTTON to regulate the messagges."
            Label7.Text = "ISTRUCTIONS:
0) CHOOSE THE NUMBER OF CITIES.
1) CHOOSE the Basic TSP or Random one.
2) CHECK WITH THE BROWN BUTTON on the right the list of the distances created.
3) CHOOSE WITH THE PURPLE BUTTON how many messages you would like to visualize.
4) ACTIVATE WITH THE START THE TSP-Smart Solver 2k.
5) VERIFY WITH THE BRUTE FORCE the result you obtained if it seems necessary.
NOTE: a solution-string of letters has start or end in any character and direction
of rotation you decide. Consequently, it's valid if positive the comparison with
any Brute Force relating to the specific Tsp."
        End If
    End Sub

    ''' <summary>
    ''' Loads the fixed 12-city table into MatriceDistanze and makes 12 the active size. FBeseguita
    ''' and Casuale are cleared first, so the distance list no longer claims a brute-force result or
    ''' a random origin for the new data. The main-form labels are updated in the current language.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click 'Scelta 12 città (Ita/Inglese)
        FBeseguita = False
        Casuale = False
        SceltaTsp = 12
        If Inglese = False Then
            Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 12 città (Grafo K12)"
            Label8.Text = "Hai scelto 12 città."
        Else
            Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 12 cities (Graph K12)"
            Label8.Text = "You chose 12 cities."
        End If
        Dim Indi, Indj As Integer
        Dim ArrayD1(0 To 12) As Integer
        Dim ArrayD2(0 To 12) As Integer
        Dim ArrayD3(0 To 12) As Integer
        Dim ArrayD4(0 To 12) As Integer
        Dim ArrayD5(0 To 12) As Integer
        Dim ArrayD6(0 To 12) As Integer
        Dim ArrayD7(0 To 12) As Integer
        Dim ArrayD8(0 To 12) As Integer
        Dim ArrayD9(0 To 12) As Integer
        Dim ArrayD10(0 To 12) As Integer
        Dim ArrayD11(0 To 12) As Integer
        Dim ArrayD12(0 To 12) As Integer
        ' Each ArrayDk holds row k of the table, with a 0 in slot 0 as padding, so ArrayDk(j) is
        ' the distance between cities k and j and the copy below can use the same 1-based index.
        ' The literals replace the arrays declared above. The table is symmetric, e.g. ArrayD1(12)
        ' and ArrayD12(1) are both 50, and its diagonal entries are 0.
        ArrayD1 = {0, 0, 213, 208, 194, 180, 160, 148, 125, 100, 77, 58, 50}
        ArrayD2 = {0, 213, 0, 175, 158, 148, 124, 143, 97, 73, 64, 52, 188}
        ArrayD3 = {0, 208, 175, 0, 230, 198, 185, 172, 154, 82, 97, 108, 132}
        ArrayD4 = {0, 194, 158, 230, 0, 175, 215, 163, 65, 94, 105, 140, 145}
        ArrayD5 = {0, 180, 148, 198, 175, 0, 210, 157, 67, 100, 105, 132, 198}
        ArrayD6 = {0, 160, 124, 185, 215, 210, 0, 218, 163, 182, 192, 118, 102}
        ArrayD7 = {0, 148, 143, 172, 163, 157, 218, 0, 208, 150, 57, 85, 192}
        ArrayD8 = {0, 125, 97, 154, 65, 67, 163, 208, 0, 218, 172, 148, 70}
        ArrayD9 = {0, 100, 73, 82, 94, 100, 182, 150, 218, 0, 185, 170, 118}
        ArrayD10 = {0, 77, 64, 97, 105, 105, 192, 57, 172, 185, 0, 187, 178}
        ArrayD11 = {0, 58, 52, 108, 140, 132, 118, 85, 148, 170, 187, 0, 182}
        ArrayD12 = {0, 50, 188, 132, 145, 198, 102, 192, 70, 118, 178, 182, 0}

        ' Clears all 15 by 15 cells first, so values left by a 13- or 14-city table or by a random
        ' draw in rows and columns 13 and 14 do not remain. Row and column 0 are never written
        ' anywhere and stay 0.
        For Indi = 0 To 14
            For Indj = 0 To 14
                MatriceDistanze(Indi, Indj) = 0
            Next
        Next
        ' Copies column by column: for each j, row k receives ArrayDk(j). Afterwards
        ' MatriceDistanze(k, j) equals the table entry for cities k and j for every k and j in
        ' 1..12.
        For Indj = 1 To 12
            MatriceDistanze(1, Indj) = ArrayD1(Indj)
            MatriceDistanze(2, Indj) = ArrayD2(Indj)
            MatriceDistanze(3, Indj) = ArrayD3(Indj)
            MatriceDistanze(4, Indj) = ArrayD4(Indj)
            MatriceDistanze(5, Indj) = ArrayD5(Indj)
            MatriceDistanze(6, Indj) = ArrayD6(Indj)
            MatriceDistanze(7, Indj) = ArrayD7(Indj)
            MatriceDistanze(8, Indj) = ArrayD8(Indj)
            MatriceDistanze(9, Indj) = ArrayD9(Indj)
            MatriceDistanze(10, Indj) = ArrayD10(Indj)
            MatriceDistanze(11, Indj) = ArrayD11(Indj)
            MatriceDistanze(12, Indj) = ArrayD12(Indj)
        Next
        ' Clears the three result labels of any earlier Smart run, because their tour, count and
        ' range belong to the distances that were just replaced.
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        ' Confirms the choice in the current language; the message is the only sign that the table
        ' was reloaded when 12 was already the active size.
        If Inglese = False Then
            MessageBox.Show("HAI SCELTO DI CALCOLARE
un TSP di 12 città.")
        Else
            MessageBox.Show("YOU CHOSE TO SOLVE
a TSP of 12 cities.")
        End If
    End Sub

    ''' <summary>
    ''' Same as Button11 for 13 cities. The 13-city table repeats the 12-city one in its first 12
    ''' rows and columns and adds city 13, so the two basic instances share their 66 common
    ''' distances. FBeseguita and Casuale are cleared for the same reasons as in Button11.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click 'Scelta 13 città (Ita/Inglese)
        FBeseguita = False
        Casuale = False
        SceltaTsp = 13
        If Inglese = False Then
            Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 13 città (Grafo K13)"
            Label8.Text = "Hai scelto 13 città."
        Else
            Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 13 cities (Graph K13)"
            Label8.Text = "You chose 13 cities."
        End If
        Dim Indi, Indj As Integer
        Dim ArrayD1(0 To 13) As Integer
        Dim ArrayD2(0 To 13) As Integer
        Dim ArrayD3(0 To 13) As Integer
        Dim ArrayD4(0 To 13) As Integer
        Dim ArrayD5(0 To 13) As Integer
        Dim ArrayD6(0 To 13) As Integer
        Dim ArrayD7(0 To 13) As Integer
        Dim ArrayD8(0 To 13) As Integer
        Dim ArrayD9(0 To 13) As Integer
        Dim ArrayD10(0 To 13) As Integer
        Dim ArrayD11(0 To 13) As Integer
        Dim ArrayD12(0 To 13) As Integer
        Dim ArrayD13(0 To 13) As Integer
        ' City 13's distances sit in the last slot of rows 1 to 12 and in ArrayD13. For example,
        ' ArrayD3(13) and ArrayD13(3) are both 50, which ties with the 50 of pair 1-12 when
        ' Smart13 ranks the pairs.
        ArrayD1 = {0, 0, 213, 208, 194, 180, 160, 148, 125, 100, 77, 58, 50, 112}
        ArrayD2 = {0, 213, 0, 175, 158, 148, 124, 143, 97, 73, 64, 52, 188, 200}
        ArrayD3 = {0, 208, 175, 0, 230, 198, 185, 172, 154, 82, 97, 108, 132, 50}
        ArrayD4 = {0, 194, 158, 230, 0, 175, 215, 163, 65, 94, 105, 140, 145, 195}
        ArrayD5 = {0, 180, 148, 198, 175, 0, 210, 157, 67, 100, 105, 132, 198, 205}
        ArrayD6 = {0, 160, 124, 185, 215, 210, 0, 218, 163, 182, 192, 118, 102, 88}
        ArrayD7 = {0, 148, 143, 172, 163, 157, 218, 0, 208, 150, 57, 85, 192, 207}
        ArrayD8 = {0, 125, 97, 154, 65, 67, 163, 208, 0, 218, 172, 148, 70, 120}
        ArrayD9 = {0, 100, 73, 82, 94, 100, 182, 150, 218, 0, 185, 170, 118, 143}
        ArrayD10 = {0, 77, 64, 97, 105, 105, 192, 57, 172, 185, 0, 187, 178, 190}
        ArrayD11 = {0, 58, 52, 108, 140, 132, 118, 85, 148, 170, 187, 0, 182, 194}
        ArrayD12 = {0, 50, 188, 132, 145, 198, 102, 192, 70, 118, 178, 182, 0, 203}
        ArrayD13 = {0, 112, 200, 50, 195, 205, 88, 207, 120, 143, 190, 194, 203, 0}
        ' Resets the whole matrix before the copy, so a previous 14-city or random instance leaves
        ' nothing behind in row or column 14.
        For Indi = 0 To 14
            For Indj = 0 To 14
                MatriceDistanze(Indi, Indj) = 0
            Next
        Next
        ' Copies 13 rows of 13 entries; row 14 and column 14 keep the 0 just written.
        For Indj = 1 To 13
            MatriceDistanze(1, Indj) = ArrayD1(Indj)
            MatriceDistanze(2, Indj) = ArrayD2(Indj)
            MatriceDistanze(3, Indj) = ArrayD3(Indj)
            MatriceDistanze(4, Indj) = ArrayD4(Indj)
            MatriceDistanze(5, Indj) = ArrayD5(Indj)
            MatriceDistanze(6, Indj) = ArrayD6(Indj)
            MatriceDistanze(7, Indj) = ArrayD7(Indj)
            MatriceDistanze(8, Indj) = ArrayD8(Indj)
            MatriceDistanze(9, Indj) = ArrayD9(Indj)
            MatriceDistanze(10, Indj) = ArrayD10(Indj)
            MatriceDistanze(11, Indj) = ArrayD11(Indj)
            MatriceDistanze(12, Indj) = ArrayD12(Indj)
            MatriceDistanze(13, Indj) = ArrayD13(Indj)
        Next
        ' Clears earlier Smart results from the main form, since they no longer match the loaded
        ' distances.
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        If Inglese = False Then
            MessageBox.Show("HAI SCELTO DI CALCOLARE
un TSP di 13 città.")
        Else
            MessageBox.Show("YOU CHOSE TO SOLVE
a TSP of 13 cities.")
        End If

    End Sub

    ''' <summary>
    ''' Loads the 14-city table and selects 14 cities. The labels say that no brute force is
    ''' available; Button5 keeps to that by only showing a message for this size, so FBeseguita
    ''' stays False for the 14-city instance.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click 'Scelta 14 città (Ita/Inglese)
        FBeseguita = False
        Casuale = False
        SceltaTsp = 14
        If Inglese = False Then
            Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 14 città (Grafo K14)"
            Label8.Text = "Hai scelto 14 città...
Brute Force non disponibile."
        Else
            Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 14 cities (Graph K14)"
            Label8.Text = "You chose 14 cities...
Brute Force not available."
        End If
        Dim Indi, Indj As Integer
        Dim ArrayD1(0 To 14) As Integer
        Dim ArrayD2(0 To 14) As Integer
        Dim ArrayD3(0 To 14) As Integer
        Dim ArrayD4(0 To 14) As Integer
        Dim ArrayD5(0 To 14) As Integer
        Dim ArrayD6(0 To 14) As Integer
        Dim ArrayD7(0 To 14) As Integer
        Dim ArrayD8(0 To 14) As Integer
        Dim ArrayD9(0 To 14) As Integer
        Dim ArrayD10(0 To 14) As Integer
        Dim ArrayD11(0 To 14) As Integer
        Dim ArrayD12(0 To 14) As Integer
        Dim ArrayD13(0 To 14) As Integer
        Dim ArrayD14(0 To 14) As Integer
        ' The 14-city table extends the 13-city one by one more row and column, so its first 13
        ' rows match Button12's data. City 14's row is ArrayD14, and the mirror entries agree,
        ' e.g. ArrayD14(6) and ArrayD6(14) are both 58.
        ArrayD1 = {0, 0, 213, 208, 194, 180, 160, 148, 125, 100, 77, 58, 50, 112, 92}
        ArrayD2 = {0, 213, 0, 175, 158, 148, 124, 143, 97, 73, 64, 52, 188, 200, 147}
        ArrayD3 = {0, 208, 175, 0, 230, 198, 185, 172, 154, 82, 97, 108, 132, 50, 74}
        ArrayD4 = {0, 194, 158, 230, 0, 175, 215, 163, 65, 94, 105, 140, 145, 195, 108}
        ArrayD5 = {0, 180, 148, 198, 175, 0, 210, 157, 67, 100, 105, 132, 198, 205, 217}
        ArrayD6 = {0, 160, 124, 185, 215, 210, 0, 218, 163, 182, 192, 118, 102, 88, 58}
        ArrayD7 = {0, 148, 143, 172, 163, 157, 218, 0, 208, 150, 57, 85, 192, 207, 127}
        ArrayD8 = {0, 125, 97, 154, 65, 67, 163, 208, 0, 218, 172, 148, 70, 120, 73}
        ArrayD9 = {0, 100, 73, 82, 94, 100, 182, 150, 218, 0, 185, 170, 118, 143, 95}
        ArrayD10 = {0, 77, 64, 97, 105, 105, 192, 57, 172, 185, 0, 187, 178, 190, 134}
        ArrayD11 = {0, 58, 52, 108, 140, 132, 118, 85, 148, 170, 187, 0, 182, 194, 146}
        ArrayD12 = {0, 50, 188, 132, 145, 198, 102, 192, 70, 118, 178, 182, 0, 203, 175}
        ArrayD13 = {0, 112, 200, 50, 195, 205, 88, 207, 120, 143, 190, 194, 203, 0, 197}
        ArrayD14 = {0, 92, 147, 74, 108, 217, 58, 127, 73, 95, 134, 146, 175, 197, 0}
        ' Resets every cell, then fills all of rows and columns 1 to 14. With 14 cities every
        ' index from 1 to 14 is in use, giving 91 distinct pairs above the diagonal.
        For Indi = 0 To 14
            For Indj = 0 To 14
                MatriceDistanze(Indi, Indj) = 0
            Next
        Next
        For Indj = 1 To 14
            MatriceDistanze(1, Indj) = ArrayD1(Indj)
            MatriceDistanze(2, Indj) = ArrayD2(Indj)
            MatriceDistanze(3, Indj) = ArrayD3(Indj)
            MatriceDistanze(4, Indj) = ArrayD4(Indj)
            MatriceDistanze(5, Indj) = ArrayD5(Indj)
            MatriceDistanze(6, Indj) = ArrayD6(Indj)
            MatriceDistanze(7, Indj) = ArrayD7(Indj)
            MatriceDistanze(8, Indj) = ArrayD8(Indj)
            MatriceDistanze(9, Indj) = ArrayD9(Indj)
            MatriceDistanze(10, Indj) = ArrayD10(Indj)
            MatriceDistanze(11, Indj) = ArrayD11(Indj)
            MatriceDistanze(12, Indj) = ArrayD12(Indj)
            MatriceDistanze(13, Indj) = ArrayD13(Indj)
            MatriceDistanze(14, Indj) = ArrayD14(Indj)
        Next
        ' Result labels from an earlier run are cleared, as in the other city-count handlers.
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        If Inglese = False Then
            MessageBox.Show("HAI SCELTO DI CALCOLARE
un TSP di 14 città.")
        Else
            MessageBox.Show("YOU CHOSE TO SOLVE
a TSP of 14 cities.")
        End If

    End Sub

    ''' <summary>
    ''' CREDITS: writes the credits text and the close-button caption into Form5 in the current
    ''' language, then shows Form5 modally.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click 'Crediti (Ita/Inglese)

        If Inglese = False Then
            Form5.Button1.Text = "CHIUDI"
            Form5.Label1.Text = "CREDITI"
            Form5.Label2.Text = "TSP-SmartSolver2k
Versione 1.0 Plus

AUTORE DEL PROGRAMMA
© 2024 Luca Bianchi"
        Else
            Form5.Button1.Text = "CLOSE"
            Form5.Label1.Text = "CREDITS"
            Form5.Label2.Text = "TSP-SmartSolver2k
Version 1.0 Plus

AUTHOR OF THE PROGRAM
© 2024 Luca Bianchi"
        End If
        Form5.ShowDialog()

    End Sub


    ''' <summary>
    ''' START: runs the solver matching SceltaTsp. Each routine reads MatriceDistanze directly and
    ''' writes its own labels, so the distances listed by Button6 are exactly the ones solved. The
    ''' call runs on the UI thread and returns only when the routine ends, apart from the message
    ''' boxes and dialogs it opens itself.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If SceltaTsp = 12 Then Smart12()
        If SceltaTsp = 13 Then Smart13()
        If SceltaTsp = 14 Then Smart14()

    End Sub

    ''' <summary>
    ''' EXIT: stores the language choice in My.Settings.Inglesex, which Form1_Load reads back at the
    ''' next start, then closes the form.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click 'Esci
        My.Settings.Inglesex = Inglese 'Salva la lingua prima di chiudere.
        Me.Close()

    End Sub

    ''' <summary>
    ''' BASIC TSP: marks the distances as non-random and clears the result labels, then explains the
    ''' next steps. It does not reload a table: basic distances return only through Button11,
    ''' Button12, Button13 or Form1_Load. After Button4, the random values stay in MatriceDistanze,
    ''' titled as basic, until a city-count button is pressed. FBeseguita is not changed here.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click 'TSP di Base
        Casuale = False
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        If Inglese = False Then
            MessageBox.Show("Scegli il numero delle città e avrai disponibile
il TSP di Base che accompagna tale scelta.
Poi segui le Istruzioni. Si può visualizzare le distanze
ora tramite il pulsante ELENCO DISTANZE TSP SCELTO
e ovviamente avviare il TSP SOLVER con lo START.
Durante la ricerca, non è possibile vedere l'elenco.")
        Else
            MessageBox.Show("Choose the number of the cities and you will be able
to use the Basic TSP that accompany such a choice.
Later, follow the Instructions. You can visualize the distances
by means of the LIST OF DISTANCES FOR CHOSEN TSP and obviously
begin the TSP Solver with the START. During the Search,
it's not possible to watch the List.")
        End If

    End Sub

    ''' <summary>
    ''' Opens Form6 modally; this handler reads and changes nothing on this form.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Form6.ShowDialog()
    End Sub

    ''' <summary>
    ''' RANDOM TSP: overwrites the distances among cities 1 to SceltaTsp with random symmetric
    ''' values. The size stays as chosen, so the city count must be picked before this button. The
    ''' diagonal zeros and any cells beyond SceltaTsp are left as they were.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click 'TSP Casuale
        ' A new distance set makes any brute-force result stale and switches the list title to the
        ' random one.
        FBeseguita = False
        Casuale = True
        Randomize()
        Dim Ri As Integer
        Dim Rj As Integer
        Dim DistanzeCasuali As Integer
        Dim DistanzaMinima As Integer
        Dim AmpiezzaIntervallo As Integer
        ' Random.Next excludes its upper bound, so the lowest distance of this instance is drawn
        ' from 48 to 80 and the width of the range from 200 to 249. Both are drawn once and then
        ' used for every pair of this draw, so all distances of one instance share the same range.
        DistanzaMinima = Sorteggio.Next(48, 81)
        AmpiezzaIntervallo = Sorteggio.Next(200, 250)
        ' Only pairs above the diagonal are drawn. Each value is written to both (Ri, Rj) and (Rj,
        ' Ri), so the matrix stays symmetric. The pair ranking in the Smart routines reads only
        ' the upper half, and the tour sums read both halves, so the two halves must agree.
        For Ri = 1 To SceltaTsp
            For Rj = 1 To SceltaTsp

                If Rj > Ri Then
                    ' Distance in DistanzaMinima .. DistanzaMinima + AmpiezzaIntervallo - 1. For
                    ' example, DistanzaMinima 60 and AmpiezzaIntervallo 220 give 60 to 279. Across
                    ' all draws the range is 48 to 80 + 249 - 1 = 328.
                    DistanzeCasuali = Sorteggio.Next(DistanzaMinima, DistanzaMinima + AmpiezzaIntervallo)
                    ' Mirrors the draw into the other half, giving one value per unordered pair:
                    ' 66 draws for 12 cities, 78 for 13 and 91 for 14.
                    MatriceDistanze(Ri, Rj) = DistanzeCasuali
                    MatriceDistanze(Rj, Ri) = DistanzeCasuali
                End If

            Next
        Next
        ' Confirms the draw in the current language; the new values can be checked at once with
        ' Button6.
        If Inglese = False Then
            MessageBox.Show("Ho generato tutte le distanze casuali del TSP.
E' possibile visualizzarle ora tramite il pulsante
ELENCO DISTANZE TSP SCELTO e ovviamente avviare
il TSP SOLVER con lo START. Durante la ricerca,
non è possibile vedere l'elenco.")
        Else
            MessageBox.Show("I have created all the random distances of the TSP.
You can visualize them now with the button:
LIST OF DISTANCES FOR CHOSEN TSP and obviously
begin the TSP Solver with the START. During the Search,
it's not possible to visualize the List.")
        End If

    End Sub

    ''' <summary>
    ''' Fills Form3 with every city pair and its distance for the active size, a letter legend and,
    ''' after a finished brute-force run, its tour. Pairs are listed in row order of the upper
    ''' triangle: for 12 cities, entry 1 is pair 1.2, entry 11 is 1.12 and entry 12 is 2.3. The 66,
    ''' 78 or 91 entries are split over three label pairs.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click 'Elenco distanze
        ' Riga(l) holds the distance of the l-th pair and RigaIndici(l, 0) and RigaIndici(l, 1)
        ' its two cities. The bound 91 is the pair count for 14 cities (14 x 13 / 2), the largest
        ' size; slot 0 is not used.
        Dim Riga(0 To 91) As Integer
        Dim RigaIndici(0 To 91, 0 To 1) As Integer
        Dim Ri As Integer
        Dim Rj As Integer
        Dim Rl As Integer
        Dim AlfaNumerico As String
        ' The letter for city k is the character at position k - 1, so A is city 1 and N is city
        ' 14. The solvers use the same mapping when they turn tours into letter strings.
        AlfaNumerico = "ABCDEFGHIJKLMN"

        'Riazzero tutto
        For Ri = 0 To 91
            ' Clears both city columns of every entry, so no pair from an earlier size remains in
            ' the arrays.
            RigaIndici(Ri, 0) = 0
            RigaIndici(Ri, 1) = 0
        Next
        For Ri = 0 To 91
            Riga(Ri) = 0
        Next

        ' The six list labels are cleared because the loops below append to them line by line;
        ' without this, a second click would add a second copy of the list below the first.
        Form3.Label2.Text = ""
        Form3.Label4.Text = ""
        Form3.Label6.Text = ""
        Form3.Label3.Text = ""
        Form3.Label5.Text = ""
        Form3.Label7.Text = ""

        ' The title depends only on Casuale, that is, on whether Button4 drew the current
        ' distances.
        If Casuale = False Then
            If Inglese = False Then
                Form3.Label1.Text = "ELENCO DISTANZE DEL TSP DI BASE"
            Else
                Form3.Label1.Text = "LIST OF THE DISTANCES OF BASIC TSP"
            End If
        Else
            If Inglese = False Then
                Form3.Label1.Text = "ELENCO DISTANZE DEL TSP CASUALE"
            Else
                Form3.Label1.Text = "LIST OF THE DISTANCES OF RANDOM TSP"
            End If
        End If

        ' Label12 starts with a question mark as placeholder; the block below replaces it when a
        ' finished brute-force result exists.
        If Inglese = False Then
            Form3.Label9.Text = "AZZURRO:  coppie dei vertici di ogni arco"
            Form3.Label10.Text = "ARANCIONE:  distanze in Km tra le città"
            Form3.Label12.Text = "TOUR OTTIMALE FORZA BRUTA = ?"
            Form3.Button1.Text = "CHIUDI"
        Else
            Form3.Label9.Text = "AZURE:  couples of the vertices of every edge"
            Form3.Label10.Text = "ORANGE:  distances in Km between the cities"
            Form3.Label12.Text = "OPTIMAL TOUR BRUTE FORCE = ?"
            Form3.Button1.Text = "CLOSE"
        End If


        ' Label8 is assigned afresh here, so each click rebuilds the legend; the size-specific
        ' loops append one "letter=number" item per city.
        If Inglese = False Then
            Form3.Label8.Text = "Alfabeto e i numeri dei vertici: "
        Else
            Form3.Label8.Text = "Alphabet and number of the vertices: "
        End If

        ' The brute-force tour and length are shown only when FBeseguita says the run finished on
        ' these distances. StringaTour and TourFB keep their values after the distances change, so
        ' this flag is the only guard against stale data.
        If FBeseguita = True Then
            If Inglese = False Then
                Form3.Label12.Text = "Risultato FORZA BRUTA: " & StringaTour & "  Tour ottimale: " & TourFB & " Km."
            Else
                Form3.Label12.Text = "Result BRUTE FORCE: " & StringaTour & "  Optimal Tour: " & TourFB & " Km."
            End If
        End If

        ' 12 cities: 66 pairs, shown as three columns of 22 entries.
        If SceltaTsp = 12 Then 'SCELTA 12 città (INI)
            ' Rl counts pairs as they are met; it reaches 66 once Ri and Rj have covered every
            ' pair with Rj > Ri.
            Rl = 0
            For Ri = 1 To 12
                For Rj = 1 To 12
                    ' Taking only Rj > Ri lists each unordered pair once; the matrix is symmetric,
                    ' so the lower half would repeat the same values.
                    If Rj > Ri Then
                        Rl = Rl + 1
                        Riga(Rl) = MatriceDistanze(Ri, Rj)
                        RigaIndici(Rl, 0) = Ri
                        RigaIndici(Rl, 1) = Rj
                    End If
                Next
            Next
            ' Label2, Label4 and Label6 list the pairs as "i.j", while Label3, Label5 and Label7
            ' list the matching distances. Line n of each pair column therefore lines up with line
            ' n of its distance column.
            For Ri = 1 To 22
                Form3.Label2.Text = Form3.Label2.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 23 To 44
                Form3.Label4.Text = Form3.Label4.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 45 To 66
                Form3.Label6.Text = Form3.Label6.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            ' Distances in the same three ranges as the pair columns, keeping both columns of a
            ' pair aligned.
            For Ri = 1 To 22
                Form3.Label3.Text = Form3.Label3.Text & Riga(Ri) & vbNewLine
            Next
            For Ri = 23 To 44
                Form3.Label5.Text = Form3.Label5.Text & Riga(Ri) & vbNewLine
            Next
            For Ri = 45 To 66
                Form3.Label7.Text = Form3.Label7.Text & Riga(Ri) & vbNewLine
            Next

            ' Appends A=1 to L=12 after the heading written above.
            For Ri = 0 To 11
                Form3.Label8.Text = Form3.Label8.Text & AlfaNumerico.Substring(Ri, 1) & "=" & Ri + 1 & "  "
            Next
            If Inglese = False Then
                Form3.Label11.Text = "nel TSP i numeri da 1 a 12 sono le città"
            Else
                Form3.Label11.Text = "in TSP the numbers from 1 to 12 are the cities"
            End If
        End If 'SCELTA 12 città (FINE)

        ' 13 cities: 78 pairs, 26 per column. Entry 13 here is pair 2.3, because city 1 now has 12
        ' partners.
        If SceltaTsp = 13 Then 'SCELTA 13 città (INI)
            Rl = 0
            For Ri = 1 To 13
                For Rj = 1 To 13
                    If Rj > Ri Then
                        Rl = Rl + 1
                        Riga(Rl) = MatriceDistanze(Ri, Rj)
                        RigaIndici(Rl, 0) = Ri
                        RigaIndici(Rl, 1) = Rj
                    End If
                Next
            Next
            ' Column split 1 to 26, 27 to 52 and 53 to 78; each range is written to a pair column
            ' and then to the matching distance column.
            For Ri = 1 To 26
                Form3.Label2.Text = Form3.Label2.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 27 To 52
                Form3.Label4.Text = Form3.Label4.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 53 To 78
                Form3.Label6.Text = Form3.Label6.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 1 To 26
                Form3.Label3.Text = Form3.Label3.Text & Riga(Ri) & vbNewLine
            Next
            For Ri = 27 To 52
                Form3.Label5.Text = Form3.Label5.Text & Riga(Ri) & vbNewLine
            Next
            For Ri = 53 To 78
                Form3.Label7.Text = Form3.Label7.Text & Riga(Ri) & vbNewLine
            Next
            ' Legend A=1 to M=13.
            For Ri = 0 To 12
                Form3.Label8.Text = Form3.Label8.Text & AlfaNumerico.Substring(Ri, 1) & "=" & Ri + 1 & "  "
            Next
            If Inglese = False Then
                Form3.Label11.Text = "in TSP i numeri da 1 a 13 sono le città"
            Else
                Form3.Label11.Text = "in TSP the numbers from 1 to 13 are the cities"
            End If
        End If 'SCELTA 13 città (FINE)

        ' 14 cities: 91 pairs do not divide by three, so the first two columns take 30 entries
        ' each and the last takes 31 (entries 61 to 91).
        If SceltaTsp = 14 Then 'SCELTA 14 città (INI)
            Rl = 0
            For Ri = 1 To 14
                For Rj = 1 To 14
                    If Rj > Ri Then
                        Rl = Rl + 1
                        Riga(Rl) = MatriceDistanze(Ri, Rj)
                        RigaIndici(Rl, 0) = Ri
                        RigaIndici(Rl, 1) = Rj
                    End If
                Next
            Next
            ' Pair columns for 1 to 30 and 31 to 60, then the longer third column.
            For Ri = 1 To 30
                Form3.Label2.Text = Form3.Label2.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 31 To 60
                Form3.Label4.Text = Form3.Label4.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 61 To 91
                Form3.Label6.Text = Form3.Label6.Text & RigaIndici(Ri, 0) & "." & RigaIndici(Ri, 1) & vbNewLine
            Next
            For Ri = 1 To 30
                Form3.Label3.Text = Form3.Label3.Text & Riga(Ri) & vbNewLine
            Next
            For Ri = 31 To 60
                Form3.Label5.Text = Form3.Label5.Text & Riga(Ri) & vbNewLine
            Next
            For Ri = 61 To 91
                Form3.Label7.Text = Form3.Label7.Text & Riga(Ri) & vbNewLine
            Next
            ' Legend A=1 to N=14, using the whole AlfaNumerico string.
            For Ri = 0 To 13
                Form3.Label8.Text = Form3.Label8.Text & AlfaNumerico.Substring(Ri, 1) & "=" & Ri + 1 & "  "
            Next
            If Inglese = False Then
                Form3.Label11.Text = "in TSP i numeri da 1 a 14 sono le città"
            Else
                Form3.Label11.Text = "in TSP the numbers from 1 to 14 are the cities"
            End If

        End If 'SCELTA 14 città (FINE)
        ' Form3 is shown modally. Its text was built just now from the current MatriceDistanze, so
        ' it reflects any random draw made since the last click.
        Form3.ShowDialog()
    End Sub

    ''' <summary>
    ''' VERIFY WITH BRUTE FORCE: for 12 and 13 cities, runs the full permutation search on the UI
    ''' thread. For 14 cities there is only an explanatory message, so FBeseguita stays False for
    ''' that size and Form3 keeps its question mark.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click 'F.Bruta
        If SceltaTsp = 12 Then ForzaBruta12()
        If SceltaTsp = 13 Then ForzaBruta13()
        ' The 14-city case calls no solver; the message explains why, in the current language.
        If SceltaTsp = 14 Then
            If Inglese = False Then
                MessageBox.Show("SICCOME LA FORZA BRUTA PER 14 CITTA' PRENDEREBBE
CIRCA 6,57 ORE DI TEMPO COMPUTAZIONALE, NON E' STATA
INCLUSA IN QUEST'APPLICAZIONE.
SI CONSIGLIA l'uso di un algoritmo veloce in PLI
per verificare i risultati esatti di questo TSP.")
            Else
                MessageBox.Show("BECAUSE THE BRUTE FORCE OF 14 CITIES WOULD TAKE
ABOUT 6,57 HOURS OF COMPUTATIONAL TIME, IT WAS NOT
INCLUDED IN THIS APPLICATION.
I SUGGEST to use a quick Algorithm in PLI
to verify the exact results of this TSP.")
            End If

        End If

    End Sub
    ''' <summary>
    ''' Tries every ordering of the 12 cities, one nested loop per position, and keeps the shortest
    ''' closed tour. All 12! = 479,001,600 orderings are visited, so each distinct tour is measured
    ''' 24 times (12 starting cities by 2 directions). The strict &lt; keeps the first ordering met
    ''' among equal lengths. One progress box appears per starting city, and at the end TourFB,
    ''' StringaTour and FBeseguita are set for Button6.
    ''' </summary>
    Private Sub ForzaBruta12()
        Dim AlfaNumerico As String
        ' Letters A to L stand for cities 1 to 12.
        AlfaNumerico = "ABCDEFGHIJKL"
        ' Array(k) is the city at position k of the ordering being built, for k from 1 to 12, and
        ' ArrayMin is a copy of the best ordering so far. Slot 0 is not used.
        Dim Array(0 To 12) As Integer
        Dim ArrayMin(0 To 12) As Integer
        Dim Isol, Indrot As Integer
        Dim Distanza As Integer
        Dim Distanze As Integer
        ' i2 to i13 pick the cities for positions 1 to 12. Inside the search, i1 serves only as a
        ' flag that lets the progress message appear once per value of i2.
        Dim i1, i2, i3, i4, i5, i6, i7, i8, i9, i10, i11, i12, i13 As Integer
        Dim DistMin As Integer
        Dim StringaArray As String
        Dim Ch As String
        ' contador counts orderings up to 100,000,000, then rolls over into contadorMil. The split
        ' keeps the count within Integer range, which matters in ForzaBruta13, where 13! =
        ' 6,227,020,800 would exceed 2,147,483,647.
        Dim contador As Integer
        Dim contadorMil As Integer
        If Inglese = False Then
            Label2.Text = "Attenzione! Elaborazione prolungata della FORZA BRUTA, attendere
e consentire tramite i pop-up il progresso dei calcoli..."
            MessageBox.Show("Attivazione della Forza Bruta per 12 città.
Tempo stimato per l'elaborazione delle permutazioni:
circa 130 secondi con una CPU INTEL I7 2,5 Ghz.")
        Else
            Label2.Text = "Whatch out! Long computation of the BRUTE FORCE, wait
and allow the progress of the calculations through the pop-ups..."
            MessageBox.Show("Activation of the Brute Force for 12 cities.
estimated time for permutations processing:
about 130 secondi with a CPU INTEL I7 2,5 Ghz.")
        End If
        ' Cleared at the start; it becomes True again only at the very end, after TourFB and
        ' StringaTour have been updated.
        FBeseguita = False
        contador = 0
        contadorMil = 0
        ' 100000 is a sentinel above any tour length: the largest basic distance is 230 and the
        ' largest random one 328, so 12 edges total at most 3,936.
        DistMin = 100000
        StringaArray = ""
        Ch = ""
        ' Zeroes both orderings, including slot 0.
        For i1 = 0 To 12
            Array(i1) = 0
            ArrayMin(i1) = 0
        Next
        ' Position 1 takes each city in turn. Setting i1 equal to i2 arms the once-per-start
        ' progress message for this starting city.
        For i2 = 1 To 12
            i1 = i2
            Array(1) = i2
            For i3 = 1 To 12
                ' Each deeper level accepts a city only if it differs from every city already
                ' placed, so by the last level the 12 chosen values form a permutation of 1 to 12.
                If i3 <> i2 Then
                    Array(2) = i3
                    For i4 = 1 To 12
                        If (i4 <> i3) And (i4 <> i2) Then
                            Array(3) = i4
                            For i5 = 1 To 12
                                If (i5 <> i4) And (i5 <> i3) And (i5 <> i2) Then
                                    Array(4) = i5
                                    For i6 = 1 To 12
                                        If (i6 <> i5) And (i6 <> i4) And (i6 <> i3) And (i6 <> i2) Then
                                            Array(5) = i6
                                            For i7 = 1 To 12
                                                If (i7 <> i6) And (i7 <> i5) And (i7 <> i4) And (i7 <> i3) And (i7 <> i2) Then
                                                    Array(6) = i7
                                                    For i8 = 1 To 12
                                                        If (i8 <> i7) And (i8 <> i6) And (i8 <> i5) And (i8 <> i4) And (i8 <> i3) And (i8 <> i2) Then
                                                            Array(7) = i8
                                                            For i9 = 1 To 12
                                                                If (i9 <> i8) And (i9 <> i7) And (i9 <> i6) And (i9 <> i5) And (i9 <> i4) And (i9 <> i3) And (i9 <> i2) Then
                                                                    Array(8) = i9
                                                                    For i10 = 1 To 12
                                                                        If (i10 <> i9) And (i10 <> i8) And (i10 <> i7) And (i10 <> i6) And (i10 <> i5) And (i10 <> i4) And (i10 <> i3) And (i10 <> i2) Then
                                                                            Array(9) = i10
                                                                            For i11 = 1 To 12
                                                                                If (i11 <> i10) And (i11 <> i9) And (i11 <> i8) And (i11 <> i7) And (i11 <> i6) And (i11 <> i5) And (i11 <> i4) And (i11 <> i3) And (i11 <> i2) Then
                                                                                    Array(10) = i11
                                                                                    For i12 = 1 To 12
                                                                                        If (i12 <> i11) And (i12 <> i10) And (i12 <> i9) And (i12 <> i8) And (i12 <> i7) And (i12 <> i6) And (i12 <> i5) And (i12 <> i4) And (i12 <> i3) And (i12 <> i2) Then
                                                                                            Array(11) = i12
                                                                                            For i13 = 1 To 12
                                                                                                ' At the twelfth level exactly one candidate passes:
                                                                                                ' the only city not yet placed.
                                                                                                If (i13 <> i12) And (i13 <> i11) And (i13 <> i10) And (i13 <> i9) And (i13 <> i8) And (i13 <> i7) And (i13 <> i6) And (i13 <> i5) And (i13 <> i4) And (i13 <> i3) And (i13 <> i2) Then
                                                                                                    Array(12) = i13
                                                                                                    ' Counts this ordering. After 100,000,000 orderings
                                                                                                    ' contador resets to 0 and contadorMil grows by one,
                                                                                                    ' so contadorMil + contador / 10^8 is the count in
                                                                                                    ' units of 10^8.
                                                                                                    contador = contador + 1
                                                                                                    If contador = 100000000 Then
                                                                                                        contador = 0
                                                                                                        contadorMil = contadorMil + 1
                                                                                                    End If
                                                                                                    ' Length of the closed tour: the 11 edges between
                                                                                                    ' consecutive positions, then the edge from position
                                                                                                    ' 12 back to position 1.
                                                                                                    Distanza = 0
                                                                                                    For Indrot = 1 To 11
                                                                                                        Distanze = MatriceDistanze(Array(Indrot), Array(Indrot + 1))
                                                                                                        Distanza = Distanza + Distanze
                                                                                                    Next 'Indrot
                                                                                                    Distanze = MatriceDistanze(Array(1), Array(12))
                                                                                                    Distanza = Distanza + Distanze
                                                                                                    ' Only a strictly shorter tour replaces the best, so
                                                                                                    ' ties keep the earlier ordering. ArrayMin then
                                                                                                    ' receives a full copy of the new best ordering.
                                                                                                    If Distanza < DistMin Then
                                                                                                        DistMin = Distanza
                                                                                                        For Isol = 1 To 12
                                                                                                            ArrayMin(Isol) = Array(Isol) 'ho fatto una matrice che memorizza il TOUR ottimale trovato
                                                                                                        Next 'Isol
                                                                                                    End If
                                                                                                    'Primo giro con singolo messaggio dopo ciclo esterno di tutto
                                                                                                    If i1 = i2 Then
                                                                                                        ' Setting i1 to 1000 makes this block run once per
                                                                                                        ' starting city; the outer loop arms it again by
                                                                                                        ' setting i1 = i2 for the next city.
                                                                                                        i1 = 1000
                                                                                                        StringaArray = ""
                                                                                                        For Indrot = 1 To 12
                                                                                                            ' Maps city numbers to letters: city 1 gives A
                                                                                                            ' (offset 0) and city 12 gives L (offset 11).
                                                                                                            Ch = AlfaNumerico.Substring((ArrayMin(Indrot) - 1), 1)
                                                                                                            StringaArray = StringaArray & Ch
                                                                                                        Next
                                                                                                        ' The string has 12 letters at this point, so the
                                                                                                        ' first letter is repeated at the end to close the
                                                                                                        ' loop, giving 13 characters that start and end at
                                                                                                        ' the same city.
                                                                                                        If StringaArray.Length = 12 Then
                                                                                                            StringaArray = StringaArray & StringaArray.Substring(0, 1)
                                                                                                        End If
                                                                                                        ' Guard for the sentinel: while DistMin is still
                                                                                                        ' 100000 no best tour exists, so the letter string
                                                                                                        ' is blanked, and the message explains what 100,000
                                                                                                        ' means.
                                                                                                        If DistMin = 100000 Then StringaArray = ""
                                                                                                        Dim NumeroPermFB As Single
                                                                                                        ' Example: after 250,000,000 orderings contadorMil
                                                                                                        ' is 2 and contador is 50,000,000, giving 2.5, shown
                                                                                                        ' as "2.5x10^8".
                                                                                                        NumeroPermFB = (contador / 100000000) + contadorMil
                                                                                                        If Inglese = False Then
                                                                                                            ' The percentage is 8.333 times the number of
                                                                                                            ' starting cities already finished. For example, i2
                                                                                                            ' = 7 gives 8.333 x 6 = 49.998, rounded to 50%.
                                                                                                            MessageBox.Show("Miglior Tour finora: " & StringaArray & " (100,000=non trovato)" & vbNewLine & "La lunghezza di questo Tour è " & DistMin & " Km." & vbNewLine &
                                                                                                             "Ho elaborato il : " & (Math.Round(8.333 * (i2 - 1))) & "% delle permutazioni, cioè " & NumeroPermFB & "x10^8")
                                                                                                        Else
                                                                                                            MessageBox.Show("Best Tour up to now: " & StringaArray & " (100,000=not found)" & vbNewLine & "The length of this Tour is " & DistMin & " Km." & vbNewLine &
                                                                                                             "I calculated the : " & (Math.Round(8.333 * (i2 - 1))) & "% of the permutations, cioè " & NumeroPermFB & "x10^8")
                                                                                                        End If

                                                                                                    End If

                                                                                                End If
                                                                                            Next 'i13
                                                                                        End If
                                                                                    Next 'i12
                                                                                End If
                                                                            Next 'i11
                                                                        End If
                                                                    Next 'i10
                                                                End If
                                                            Next 'i9
                                                        End If
                                                    Next 'i8
                                                End If
                                            Next 'i7
                                        End If
                                    Next 'i6
                                End If
                            Next 'i5
                        End If
                    Next 'i4
                End If
            Next 'i3
        Next 'i2

        ' DistMin now holds the shortest length over all 12! orderings; it is kept in TourFB for
        ' Form3.
        TourFB = DistMin
        ' Final report in the current language, with the length and the letter string.
        If Inglese = False Then
            MessageBox.Show("HO FINITO DI CALCOLARE LA FORZA BRUTA." & vbNewLine & "QUINDI, IL TOUR OTTIMALE E' LUNGO " & DistMin & " KM," & vbNewLine &
            "La Stringa dei Vertici è: " & StringaArray & vbNewLine &
                                     "Guarda il risultato NELL'ELENCO DELLE DISTANZE.")
        Else
            MessageBox.Show("I FINISHED TO CALCULATE THE BRUTE FORCE." & vbNewLine & "THEREFORE, THE OPTIMAL TOUR IS LONG " & DistMin & " KM," & vbNewLine &
            "The string of the vertices is: " & StringaArray & vbNewLine &
                                     "Whatch the result IN THE LIST OF THE DISTANCES.")
        End If

        ' StringaTour receives the letter string as last built in the progress block. FBeseguita
        ' is raised only after TourFB and StringaTour are set, so Button6 always finds all three
        ' in step.
        StringaTour = StringaArray
        Me.Label2.Text = ""
        FBeseguita = True
    End Sub
    ''' <summary>
    ''' Same full search as ForzaBruta12, for 13 cities: 13! = 6,227,020,800 orderings, each tour
    ''' counted 26 times (13 starts by 2 directions). The count no longer fits an Integer, which the
    ''' contador and contadorMil pair avoids. Everything else works as in the 12-city version,
    ''' including the once-per-start progress box and the hand-off to Button6.
    ''' </summary>
    Private Sub ForzaBruta13()
        Dim AlfaNumerico As String
        ' Letters A to M stand for cities 1 to 13.
        AlfaNumerico = "ABCDEFGHIJKLM"
        ' Positions 1 to 13 of the current ordering and of the best one; slot 0 is not used.
        Dim Array(0 To 13) As Integer
        Dim ArrayMin(0 To 13) As Integer
        Dim Isol, Indrot As Integer
        Dim Distanza As Integer
        Dim Distanze As Integer
        ' i2 to i14 pick the cities for positions 1 to 13; i1 is again the once-per-start message
        ' flag.
        Dim i1, i2, i3, i4, i5, i6, i7, i8, i9, i10, i11, i12, i13, i14 As Integer
        Dim DistMin As Integer
        Dim StringaArray As String
        Dim Ch As String
        Dim contador As Integer
        Dim contadorMil As Integer
        If Inglese = False Then
            Label2.Text = "Attenzione! Elaborazione prolungata della FORZA BRUTA, attendere
e consentire tramite i pop-up il progresso dei calcoli..."
            MessageBox.Show("Attivazione della Forza Bruta per 13 città.
Tempo stimato per l'elaborazione delle permutazioni:
circa 28 minuti con una CPU INTEL I7 2,5 Ghz.")
        Else
            Label2.Text = "Whatch out! Long computation of the BRUTE FORCE, wait
and allow the progress of the calculations through the pop-ups..."
            MessageBox.Show("Activation of the Brute Force for 13 cities.
estimated time for permutations processing:
about 28 minutes with a CPU INTEL I7 2,5 Ghz.")
        End If
        ' Cleared first and raised only at the end, as in ForzaBruta12.
        FBeseguita = False
        contador = 0
        contadorMil = 0
        ' Same sentinel as the 12-city version; 13 edges of at most 328 total 4,264, well below
        ' 100000.
        DistMin = 100000
        StringaArray = ""
        Ch = ""
        For i1 = 0 To 13
            Array(i1) = 0
            ArrayMin(i1) = 0
        Next
        ' Each starting city covers 12! = 479,001,600 orderings, about 7.692% of the total.
        For i2 = 1 To 13
            i1 = i2
            Array(1) = i2
            For i3 = 1 To 13
                If i3 <> i2 Then
                    Array(2) = i3
                    For i4 = 1 To 13
                        If (i4 <> i3) And (i4 <> i2) Then
                            Array(3) = i4
                            For i5 = 1 To 13
                                If (i5 <> i4) And (i5 <> i3) And (i5 <> i2) Then
                                    Array(4) = i5
                                    For i6 = 1 To 13
                                        If (i6 <> i5) And (i6 <> i4) And (i6 <> i3) And (i6 <> i2) Then
                                            Array(5) = i6
                                            For i7 = 1 To 13
                                                If (i7 <> i6) And (i7 <> i5) And (i7 <> i4) And (i7 <> i3) And (i7 <> i2) Then
                                                    Array(6) = i7
                                                    For i8 = 1 To 13
                                                        If (i8 <> i7) And (i8 <> i6) And (i8 <> i5) And (i8 <> i4) And (i8 <> i3) And (i8 <> i2) Then
                                                            Array(7) = i8
                                                            For i9 = 1 To 13
                                                                If (i9 <> i8) And (i9 <> i7) And (i9 <> i6) And (i9 <> i5) And (i9 <> i4) And (i9 <> i3) And (i9 <> i2) Then
                                                                    Array(8) = i9
                                                                    For i10 = 1 To 13
                                                                        If (i10 <> i9) And (i10 <> i8) And (i10 <> i7) And (i10 <> i6) And (i10 <> i5) And (i10 <> i4) And (i10 <> i3) And (i10 <> i2) Then
                                                                            Array(9) = i10
                                                                            For i11 = 1 To 13
                                                                                If (i11 <> i10) And (i11 <> i9) And (i11 <> i8) And (i11 <> i7) And (i11 <> i6) And (i11 <> i5) And (i11 <> i4) And (i11 <> i3) And (i11 <> i2) Then
                                                                                    Array(10) = i11
                                                                                    For i12 = 1 To 13
                                                                                        If (i12 <> i11) And (i12 <> i10) And (i12 <> i9) And (i12 <> i8) And (i12 <> i7) And (i12 <> i6) And (i12 <> i5) And (i12 <> i4) And (i12 <> i3) And (i12 <> i2) Then
                                                                                            Array(11) = i12
                                                                                            For i13 = 1 To 13
                                                                                                If (i13 <> i12) And (i13 <> i11) And (i13 <> i10) And (i13 <> i9) And (i13 <> i8) And (i13 <> i7) And (i13 <> i6) And (i13 <> i5) And (i13 <> i4) And (i13 <> i3) And (i13 <> i2) Then
                                                                                                    Array(12) = i13
                                                                                                    ' The thirteenth level admits only the one city not
                                                                                                    ' yet placed.
                                                                                                    For i14 = 1 To 13
                                                                                                        If (i14 <> i13) And (i14 <> i12) And (i14 <> i11) And (i14 <> i10) And (i14 <> i9) And (i14 <> i8) And (i14 <> i7) And (i14 <> i6) And (i14 <> i5) And (i14 <> i4) And (i14 <> i3) And (i14 <> i2) Then
                                                                                                            Array(13) = i14
                                                                                                            ' After all 13! orderings, contadorMil is 62 and
                                                                                                            ' contador 27,020,800, since 6,227,020,800 = 62 x
                                                                                                            ' 10^8 + 27,020,800.
                                                                                                            contador = contador + 1
                                                                                                            If contador = 100000000 Then
                                                                                                                contador = 0
                                                                                                                contadorMil = contadorMil + 1
                                                                                                            End If
                                                                                                            ' Tour length: 12 consecutive edges, then the
                                                                                                            ' closing edge from position 13 back to position 1.
                                                                                                            Distanza = 0
                                                                                                            For Indrot = 1 To 12
                                                                                                                Distanze = MatriceDistanze(Array(Indrot), Array(Indrot + 1))
                                                                                                                Distanza = Distanza + Distanze
                                                                                                            Next 'Indrot
                                                                                                            Distanze = MatriceDistanze(Array(1), Array(13))
                                                                                                            Distanza = Distanza + Distanze
                                                                                                            ' Strict comparison: among equal lengths the first
                                                                                                            ' ordering met stays recorded.
                                                                                                            If Distanza < DistMin Then
                                                                                                                DistMin = Distanza
                                                                                                                For Isol = 1 To 13
                                                                                                                    ArrayMin(Isol) = Array(Isol) 'ho fatto una matrice che memorizza il TOUR ottimale trovato
                                                                                                                Next 'Isol
                                                                                                            End If
                                                                                                            'Primo giro con singolo messaggio dopo ciclo esterno di tutto
                                                                                                            If i1 = i2 Then
                                                                                                                ' Runs once per starting city, as in ForzaBruta12.
                                                                                                                i1 = 1000
                                                                                                                StringaArray = ""
                                                                                                                For Indrot = 1 To 13
                                                                                                                    ' City k becomes the letter at offset k - 1; city 13
                                                                                                                    ' gives M.
                                                                                                                    Ch = AlfaNumerico.Substring((ArrayMin(Indrot) - 1), 1)
                                                                                                                    StringaArray = StringaArray & Ch
                                                                                                                Next
                                                                                                                ' 13 letters, then the first one repeated, giving 14
                                                                                                                ' characters.
                                                                                                                If StringaArray.Length = 13 Then
                                                                                                                    StringaArray = StringaArray & StringaArray.Substring(0, 1)
                                                                                                                End If
                                                                                                                If DistMin = 100000 Then StringaArray = ""
                                                                                                                Dim NumeroPermFB As Single
                                                                                                                ' Count in units of 10^8, e.g. 12.5 after
                                                                                                                ' 1,250,000,000 orderings.
                                                                                                                NumeroPermFB = (contador / 100000000) + contadorMil
                                                                                                                If Inglese = False Then
                                                                                                                    ' The percentage uses 7.692 per finished starting
                                                                                                                    ' city; i2 = 7 gives 7.692 x 6 = 46.152, shown as
                                                                                                                    ' 46%.
                                                                                                                    MessageBox.Show("Miglior Tour finora: " & StringaArray & " (100,000=non trovato)" & vbNewLine & "La lunghezza di questo Tour è " & DistMin & " Km." & vbNewLine &
                                                                                                                     "Ho elaborato il : " & (Math.Round(7.692 * (i2 - 1))) & "% delle permutazioni, cioè " & NumeroPermFB & "x10^8")
                                                                                                                Else
                                                                                                                    MessageBox.Show("Best Tour up to now: " & StringaArray & " (100,000=not found)" & vbNewLine & "The length of this Tour is " & DistMin & " Km." & vbNewLine &
                                                                                                                     "I calculated the : " & (Math.Round(7.692 * (i2 - 1))) & "% of the permutations, cioè " & NumeroPermFB & "x10^8")
                                                                                                                End If

                                                                                                            End If

                                                                                                        End If
                                                                                                    Next 'i14
                                                                                                End If
                                                                                            Next 'i13
                                                                                        End If
                                                                                    Next 'i12
                                                                                End If
                                                                            Next 'i11
                                                                        End If
                                                                    Next 'i10
                                                                End If
                                                            Next 'i9
                                                        End If
                                                    Next 'i8
                                                End If
                                            Next 'i7
                                        End If
                                    Next 'i6
                                End If
                            Next 'i5
                        End If
                    Next 'i4
                End If
            Next 'i3
        Next 'i2

        ' Shortest length over all 13! orderings, kept for Form3.
        TourFB = DistMin
        If Inglese = False Then
            MessageBox.Show("HO FINITO DI CALCOLARE LA FORZA BRUTA." & vbNewLine & "QUINDI, IL TOUR OTTIMALE E' LUNGO " & DistMin & " KM," & vbNewLine &
            "La Stringa dei Vertici è: " & StringaArray & vbNewLine &
                                     "Guarda il risultato NELL'ELENCO DELLE DISTANZE.")
        Else
            MessageBox.Show("I FINISHED TO CALCULATE THE BRUTE FORCE." & vbNewLine & "THEREFORE, THE OPTIMAL TOUR IS LONG " & DistMin & " KM," & vbNewLine &
            "The string of the vertices is: " & StringaArray & vbNewLine &
                                     "Whatch the result IN THE LIST OF THE DISTANCES.")
        End If

        ' Hands the string to Button6 and marks the run as finished, in that order.
        StringaTour = StringaArray
        Me.Label2.Text = ""
        FBeseguita = True
    End Sub

    ''' <summary>
    ''' Start-up: restores the saved language, sets every caption, selects 12 cities and loads the
    ''' basic 12-city table, so START and the distance list work without any other click.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load 'Inizializzazione
        ' Inglesex is the stored copy of Inglese written by Button3 on exit.
        Inglese = My.Settings.Inglesex
        If Inglese = False Then
            ' Checking the radio button runs RadioButton1_CheckedChanged at once if its state
            ' changes. At that point SceltaTsp is still 0, so that handler skips the city-count
            ' captions; the lines below set them directly.
            RadioButton1.Checked = True
            Button11.Text = "12 Città"
            Button12.Text = "13 Città"
            Button13.Text = "14 Città"
            Label8.Text = "Hai scelto 12 città"
            Button8.Text = "AIUTO"
            Button7.Text = "CREDITI"
            Button3.Text = "ESCI"
            Button2.Text = "TSP DI BASE"
            Button4.Text = "TSP CASUALE"
            Button5.Text = "VERIFICA TSP CON FORZA BRUTA"
            Button6.Text = "ELENCO DISTANZE TSP SCELTO"
            Button9.Text = "Solo il messaggio sul Tour ottimale (info rapida)"
            Label5.Text = "Ricerca soluzione TSP simmetrico del TOUR OTTIMALE tra 12 città (Grafo K12)"
        Else
            ' English branch; checking RadioButton2 can likewise run its handler before SceltaTsp
            ' is set.
            RadioButton2.Checked = True
            Button11.Text = "12 Cities"
            Button12.Text = "13 Cities"
            Button13.Text = "14 Cities"
            Label8.Text = "You chose 12 cities"
            Button8.Text = "HELP"
            Button7.Text = "CREDITS"
            Button3.Text = "EXIT"
            Button2.Text = "BASIC TSP"
            Button4.Text = "RANDOM TSP"
            Button5.Text = "VERIFY TSP WITH BRUTE FORCE"
            Button6.Text = "LIST OF DISTANCES FOR CHOSEN TSP"
            Button9.Text = "Only a message for the optimal Tour (quick info)"
            Label5.Text = "Search for symmetric TSP of the OPTIMAL TOUR between 12 cities (Graph K12)"
        End If
        ' Initial state: no brute-force result, quick messages, basic data, 12 cities. These
        ' values must match the captions just written: Button9 shows the quick mode and Label8
        ' says 12 cities.
        FBeseguita = False
        MessaggiOk = False
        Casuale = False
        SceltaTsp = 12
        Dim Indi, Indj As Integer
        Dim ArrayD1(0 To 12) As Integer
        Dim ArrayD2(0 To 12) As Integer
        Dim ArrayD3(0 To 12) As Integer
        Dim ArrayD4(0 To 12) As Integer
        Dim ArrayD5(0 To 12) As Integer
        Dim ArrayD6(0 To 12) As Integer
        Dim ArrayD7(0 To 12) As Integer
        Dim ArrayD8(0 To 12) As Integer
        Dim ArrayD9(0 To 12) As Integer
        Dim ArrayD10(0 To 12) As Integer
        Dim ArrayD11(0 To 12) As Integer
        Dim ArrayD12(0 To 12) As Integer
        ' Same 12-city table as in Button11. Slot 0 of each row is padding, so ArrayDk(j) is the
        ' distance between cities k and j.
        ArrayD1 = {0, 0, 213, 208, 194, 180, 160, 148, 125, 100, 77, 58, 50}
        ArrayD2 = {0, 213, 0, 175, 158, 148, 124, 143, 97, 73, 64, 52, 188}
        ArrayD3 = {0, 208, 175, 0, 230, 198, 185, 172, 154, 82, 97, 108, 132}
        ArrayD4 = {0, 194, 158, 230, 0, 175, 215, 163, 65, 94, 105, 140, 145}
        ArrayD5 = {0, 180, 148, 198, 175, 0, 210, 157, 67, 100, 105, 132, 198}
        ArrayD6 = {0, 160, 124, 185, 215, 210, 0, 218, 163, 182, 192, 118, 102}
        ArrayD7 = {0, 148, 143, 172, 163, 157, 218, 0, 208, 150, 57, 85, 192}
        ArrayD8 = {0, 125, 97, 154, 65, 67, 163, 208, 0, 218, 172, 148, 70}
        ArrayD9 = {0, 100, 73, 82, 94, 100, 182, 150, 218, 0, 185, 170, 118}
        ArrayD10 = {0, 77, 64, 97, 105, 105, 192, 57, 172, 185, 0, 187, 178}
        ArrayD11 = {0, 58, 52, 108, 140, 132, 118, 85, 148, 170, 187, 0, 182}
        ArrayD12 = {0, 50, 188, 132, 145, 198, 102, 192, 70, 118, 178, 182, 0}
        ' Clears all 225 cells. The loop order (Indj outer) differs from Button11, but every cell
        ' ends at 0 either way.
        For Indj = 0 To 14
            For Indi = 0 To 14
                MatriceDistanze(Indj, Indi) = 0
            Next
        Next
        ' Copies rows 1 to 12, leaving rows and columns 13 and 14 at 0 until another size is
        ' chosen.
        For Indi = 1 To 12
            MatriceDistanze(1, Indi) = ArrayD1(Indi)
            MatriceDistanze(2, Indi) = ArrayD2(Indi)
            MatriceDistanze(3, Indi) = ArrayD3(Indi)
            MatriceDistanze(4, Indi) = ArrayD4(Indi)
            MatriceDistanze(5, Indi) = ArrayD5(Indi)
            MatriceDistanze(6, Indi) = ArrayD6(Indi)
            MatriceDistanze(7, Indi) = ArrayD7(Indi)
            MatriceDistanze(8, Indi) = ArrayD8(Indi)
            MatriceDistanze(9, Indi) = ArrayD9(Indi)
            MatriceDistanze(10, Indi) = ArrayD10(Indi)
            MatriceDistanze(11, Indi) = ArrayD11(Indi)
            MatriceDistanze(12, Indi) = ArrayD12(Indi)
        Next
        ' Result labels start empty; they are filled only by the Smart routines and the
        ' brute-force warning.
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        If Inglese = False Then
            ' Italian timing note and instructions. RadioButton1's handler sets nearly the same
            ' text, so edits belong in both places.
            Label6.Text = "ATTENZIONE! Qui, l'algoritmo di FORZA BRUTA calcola n!
La Forza Bruta con una CPU INTEL I7 2.5 Ghz, può prendere,
sul 12! circa 130 secondi e sul 13! circa mezz'ora.
Si tenga presente che le PERMUTAZIONI di 12 vertici sono:
circa 4,79x10^8.  Di fatto, si sa che è sufficiente calcolare solo
(n-1)!/2 permutazioni, cioè 2x10^7 se è nota la città di partenza.
TEMPI soluzione TSP-SmartSolver2k con un messaggio sono in
media: 2 sec. per 12 città, 11 sec. per 13 città e 61 sec. per 14 città.
CON TUTTI I MESSAGGI: generalmente qualche minuto.
Usa il PULSANTE VIOLA per regolare i messaggi."
            Label7.Text = "ISTRUZIONI:
0) SCEGLIERE IL NUMERO delle città
1) SCEGLIERE IL TSP di Base oppure quello Casuale.
2) CONTROLLARE COL PULSANTE MARRONE sulla destra l'Elenco delle distanze creato.
3) SCEGLIERE TRAMITE PULSANTE VIOLA quanti messaggi visualizzare.
4) ATTIVARE TRAMITE LO START IL TSP-Smart Solver 2k.
5) VERIFICARE TRAMITE FORZA BRUTA il Risultato ottenuto se sembra necessario.
NOTA: una stringa-soluzione di lettere ha inizio o fine in qualsiasi carattere
e senso di rotazione si decida. Di conseguenza essa è valida se positivo
il confronto con una qualsiasi Forza bruta attinente al TSP."
        Else
            Label6.Text = "WHATCH OUT! Here, BRUTE FORCE Algorithm calculates n!
Brute Force verification with a CPU INTEL I7 2.5 Ghz, can take
about 130 sec. for 12! and about half an hour for 13!
Consider that the PERMUTATIONS of 12 vertices are about:
4.79x10^8. In fact, we know that is enough to calculate only
(n-1)!/2 permutations is 2x10^7 if the city of departure is known.
SOLUTION TIMES of TSP-SmartSolver2k with one message are in
average: 2 sec. if 12 cities, 11 sec. if 13 cities and 61 sec. if 14 cities.
WITH ALL THE MESSAGGES: generally few minutes.
USE THE PURPLE BUTTON to regulate the messagges."
            Label7.Text = "ISTRUCTIONS:
0) CHOOSE THE NUMBER of the cities.
1) CHOOSE the Basic TSP or Random one.
2) CHECK WITH THE BROWN BUTTON on the right the list of the distances created.
3) CHOOSE WITH THE PURPLE BUTTON how many messages you would like to visualize.
4) ACTIVATE WITH THE START THE TSP-Smart Solver 2k.
5) VERIFY WITH THE BRUTE FORCE the result you obtained if it seems necessary.
NOTE: a solution-string of letters has start or end in any character and direction
of rotation you decide. Consequently, It's valid if positive the comparison with
any Brute Force relating to the specific Tsp."
        End If

    End Sub

    ''' <summary>
    ''' Searches the 12-city tour in two cooperating passes. The first pass builds orderings
    ''' position by position, each position accepting only cities at or above its bound (all 0 at
    ''' first). When it completes a tour shorter than Distva, it stores it and a second pass walks
    ''' orderings afresh, dropping any path that reaches Distva. A shorter tour from the second pass
    ''' becomes the new bounds and restarts the first pass at TOURMI; otherwise the routine reports
    ''' at Tourot.
    ''' </summary>
    Private Sub Smart12() 'TSP 12 Città (INI)
        Dim i As Integer
        Dim tri As Integer
        Dim j As Integer
        Dim deltaj As Integer
        ' ArrayD12 receives the 66 pair distances in ascending order (slot t is the t-th
        ' shortest), and ArrayD12Ind the two cities of each pair; 66 = 12 x 11 / 2. Slot 0 is not
        ' used.
        Dim ArrayD12(0 To 66) As Integer
        Dim ArrayD12Ind(0 To 66, 0 To 1) As Integer
        Dim Distva As Integer
        Dim Bol As Boolean
        ' Bestourmin holds the best ordering found so far (positions 1 to 12). DistM is the
        ' ordering the first pass is building and DistM2 the one the second pass is building.
        Dim Bestourmin(0 To 12) As Integer
        Dim Towrnt As String
        Dim AlfaNumerico As String
        AlfaNumerico = "ABCDEFGHIJKL"
        Dim DistM(0 To 12) As Integer
        Dim DistM2(0 To 12) As Integer
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""

        ' Clears the flags for indices 0 to 12 only; the ranking below reads nothing beyond city
        ' 12.
        For i = 0 To 12
            For j = 0 To 12
                MatriceAppoggio(i, j) = 0
            Next j
        Next i
        'Azzera array per memorizzare 66 distanze di 12!/2!(12-2)!
        For i = 0 To 66
            ArrayD12Ind(i, 0) = 0
            ArrayD12Ind(i, 1) = 0
        Next
        ' Zeroes all 67 slots, so nothing from a previous call remains.
        For i = 0 To 66
            ArrayD12(i) = 0
        Next

        'DIMOSTRAZIONE DEL Kb: PRIMA DELLA 1^ PERMUTAZIONE DELLA FORZA BRUTA.
        For tri = 1 To 66
            Dim VIndic, Soll, Vold, Hold As Integer
            ' 100000 exceeds every distance, so the first unflagged pair always replaces it and
            ' Vold and Hold are always set. Each of the 66 rounds scans all pairs i < j not yet
            ' flagged and keeps the shortest, ties going to the pair met first in row order. With
            ' the basic table, the first rounds take 50 (pair 1-12), 52 (2-11), 57 (7-10) and 58
            ' (1-11).
            VIndic = 100000
            For i = 1 To 12
                For j = 1 To 12
                    If j > i Then
                        If MatriceAppoggio(i, j) = 0 Then
                            Soll = MatriceDistanze(i, j)
                            If Soll < VIndic Then
                                VIndic = Soll
                                Vold = i
                                Hold = j
                            End If
                        End If
                    End If
                Next j
            Next i

            ' Records which two cities the t-th shortest pair joins.
            ArrayD12Ind(tri, 0) = Vold
            ArrayD12Ind(tri, 1) = Hold
            ' Flagging the pair keeps it out of later rounds, so each of the 66 pairs is taken
            ' exactly once.
            MatriceAppoggio(Vold, Hold) = 1
            ArrayD12(tri) = VIndic
        Next tri
        ' A 12-city tour uses 12 distinct pairs, so its length is at least the sum of the 12
        ' shortest and at most the sum of the 12 longest. With the basic table the 12 shortest are
        ' 50, 52, 57, 58, 64, 65, 67, 70, 73, 77, 82 and 85, summing to 800.
        TourIpMin = 0
        For i = 1 To 12
            TourIpMin = TourIpMin + ArrayD12(i)
        Next i
        TourIpMax = 0
        ' Slots 55 to 66 are the last 12 of 66 in ascending order, the 12 longest pairs. With the
        ' basic table these are 230, 218, 218, 215, 213, 210, 208, 208, 198, 198, 194 and 192,
        ' summing to 2502.
        For i = 55 To 66
            TourIpMax = TourIpMax + ArrayD12(i)
        Next i
        ' Label4 shows the range before the search starts; every tour length the routine can
        ' report lies inside it.
        If Inglese = False Then
            Label4.Text = "Intervallo teorico di Lunghezze del Tour: Min. " & TourIpMin & " Km" &
    " --- Max. " & TourIpMax & " Km"
        Else
            Label4.Text = "Theorical Interval of length of the Tour: Min. " & TourIpMin & " Km" &
    " --- Max. " & TourIpMax & " Km"
        End If

        'Ciclo principale per Ipotizzare sulla base del Tour minimo di partenza.
        Distva = 100000

        ' Cont1 to Cont12 drive the first pass and Cont22 to Cont33 the second. H1, V2, H2, V3,
        ' H3, V4, H4, V5, H5, V6 and H6 are the lower bounds for positions 1 to 11, in that order.
        ' Position 12 needs no bound because only one city is left there.
        Dim Cont1, Cont2, Cont3, Cont4, Cont5, Cont6, Cont7, Cont8, Cont9, Cont10, Cont11, Cont12 As Integer
        Dim H1, V2, H2, V3, H3, V4, H4, V5, H5, V6, H6 As Integer
        Dim Cont22, Cont23, Cont24, Cont25, Cont26, Cont27, Cont28, Cont29, Cont30, Cont31, Cont32, Cont33 As Integer
        ' Contcount counts tours completed by the first pass and Contcount2 tours completed below
        ' Distva by the second. Contcount3 is their sum, shown as the number of permutations
        ' processed.
        Dim Contcount, Contcount2, Contcount3 As Integer
        Dim Distanz, Distanza As Integer
        Dim S As String
        Dim Towrn As String
        Contcount = 0
        Contcount2 = 0
        Contcount3 = 0
        ' Bol records whether any tour was stored, and at Tourot decides between the result text
        ' and the "no tour" text.
        Bol = False
        ' All bounds start at 0, so at first every city is accepted, and the first complete tour
        ' is 1, 2, ..., 12 and back to 1.
        H1 = 0
        V2 = 0
        H2 = 0
        V3 = 0
        H3 = 0
        V4 = 0
        H4 = 0
        V5 = 0
        H5 = 0
        V6 = 0
        H6 = 0
' Restart point after the second pass finds a shorter tour. Distva, Bestourmin, Bol and the
' counters keep their values across the jump; only the bounds have changed.
TOURMI:
        'Riazzeramento.
        For i = 0 To 12 'Var. temp. soluzione per 1 sola permutazione TSP.
            DistM(i) = 0
        Next i
        ' A city below a position's bound is skipped for every choice at the outer positions, not
        ' only the first one. After a restart the first pass therefore visits only orderings in
        ' which each position holds a city at or above that position's bound.
        For Cont1 = 1 To 12 'Prima lettera di ricerca successiva.
            If Cont1 >= H1 Then
                DistM(1) = Cont1 'Primo cammino parziale (A.p.)
                Distanza = 0
                ' deltaj equals Cont1 until the first message for this Cont1 has been shown, then
                ' becomes 1000, allowing at most one message per Cont1. Each restart resets it, so
                ' the same Cont1 can show a message again.
                deltaj = Cont1
                For Cont2 = 1 To 12
                    ' Each level adds the edge from the previous city on entering and subtracts it
                    ' after its own inner loop ends. Distanza therefore always equals the length
                    ' of the current partial path.
                    If Cont2 >= V2 AndAlso Cont2 <> Cont1 Then
                        Distanza = Distanza + MatriceDistanze(Cont1, Cont2)
                        DistM(2) = Cont2
                        For Cont3 = 1 To 12
                            If Cont3 >= H2 AndAlso Not (Cont3 = Cont2 Or Cont3 = Cont1) Then
                                Distanza = Distanza + MatriceDistanze(Cont2, Cont3)
                                DistM(3) = Cont3
                                For Cont4 = 1 To 12
                                    If Cont4 >= V3 AndAlso Not (Cont4 = Cont3 Or Cont4 = Cont2 Or Cont4 = Cont1) Then
                                        Distanza = Distanza + MatriceDistanze(Cont3, Cont4)
                                        DistM(4) = Cont4
                                        For Cont5 = 1 To 12
                                            If Cont5 >= H3 AndAlso Not (Cont5 = Cont4 Or Cont5 = Cont3 Or Cont5 = Cont2 Or Cont5 = Cont1) Then
                                                Distanza = Distanza + MatriceDistanze(Cont4, Cont5)
                                                DistM(5) = Cont5
                                                For Cont6 = 1 To 12
                                                    If Cont6 >= V4 AndAlso Not (Cont6 = Cont5 Or Cont6 = Cont4 Or Cont6 = Cont3 Or Cont6 = Cont2 Or Cont6 = Cont1) Then
                                                        Distanza = Distanza + MatriceDistanze(Cont5, Cont6)
                                                        DistM(6) = Cont6
                                                        For Cont7 = 1 To 12
                                                            If Cont7 >= H4 AndAlso Not (Cont7 = Cont6 Or Cont7 = Cont5 Or Cont7 = Cont4 Or Cont7 = Cont3 Or Cont7 = Cont2 Or Cont7 = Cont1) Then
                                                                Distanza = Distanza + MatriceDistanze(Cont6, Cont7)
                                                                DistM(7) = Cont7
                                                                For Cont8 = 1 To 12
                                                                    If Cont8 >= V5 AndAlso Not (Cont8 = Cont7 Or Cont8 = Cont6 Or Cont8 = Cont5 Or Cont8 = Cont4 Or Cont8 = Cont3 Or Cont8 = Cont2 Or Cont8 = Cont1) Then
                                                                        Distanza = Distanza + MatriceDistanze(Cont7, Cont8)
                                                                        DistM(8) = Cont8
                                                                        For Cont9 = 1 To 12
                                                                            If Cont9 >= H5 AndAlso Not (Cont9 = Cont8 Or Cont9 = Cont7 Or Cont9 = Cont6 Or Cont9 = Cont5 Or Cont9 = Cont4 Or Cont9 = Cont3 Or Cont9 = Cont2 Or Cont9 = Cont1) Then
                                                                                Distanza = Distanza + MatriceDistanze(Cont8, Cont9)
                                                                                DistM(9) = Cont9
                                                                                For Cont10 = 1 To 12
                                                                                    If Cont10 >= V6 AndAlso Not (Cont10 = Cont9 Or Cont10 = Cont8 Or Cont10 = Cont7 Or Cont10 = Cont6 Or Cont10 = Cont5 Or Cont10 = Cont4 Or Cont10 = Cont3 Or Cont10 = Cont2 Or Cont10 = Cont1) Then
                                                                                        Distanza = Distanza + MatriceDistanze(Cont9, Cont10)
                                                                                        DistM(10) = Cont10
                                                                                        For Cont11 = 1 To 12
                                                                                            If Cont11 >= H6 AndAlso Not (Cont11 = Cont10 Or Cont11 = Cont9 Or Cont11 = Cont8 Or Cont11 = Cont7 Or Cont11 = Cont6 Or Cont11 = Cont5 Or Cont11 = Cont4 Or Cont11 = Cont3 Or Cont11 = Cont2 Or Cont11 = Cont1) Then
                                                                                                Distanza = Distanza + MatriceDistanze(Cont10, Cont11)
                                                                                                DistM(11) = Cont11
                                                                                                For Cont12 = 1 To 12
                                                                                                    ' Position 12 takes the only unused city. The edge
                                                                                                    ' to it and the closing edge back to Cont1 are added
                                                                                                    ' together, so Distanza becomes the full tour
                                                                                                    ' length.
                                                                                                    If Not (Cont12 = Cont11 Or Cont12 = Cont10 Or Cont12 = Cont9 Or Cont12 = Cont8 Or Cont12 = Cont7 Or Cont12 = Cont6 Or Cont12 = Cont5 Or Cont12 = Cont4 Or Cont12 = Cont3 Or Cont12 = Cont2 Or Cont12 = Cont1) Then
                                                                                                        ' Example with all bounds at 0 on the basic table:
                                                                                                        ' 213+175+230+175+210+218+208+218+185+187+182 along
                                                                                                        ' cities 1 to 12, plus the closing 50, gives 2251
                                                                                                        ' for the first tour.
                                                                                                        Distanza = Distanza + MatriceDistanze(Cont11, Cont12) + MatriceDistanze(Cont1, Cont12)
                                                                                                        DistM(12) = Cont12
                                                                                                        Contcount = Contcount + 1
                                                                                                        ' Only a strictly shorter tour counts. Distva starts
                                                                                                        ' at 100000, so the first complete tour is always
                                                                                                        ' taken.
                                                                                                        If Distanza < Distva Then
                                                                                                            Bol = True
                                                                                                            Distva = Distanza
                                                                                                            ' Copies the whole ordering; Bestourmin is what
                                                                                                            ' Tourot turns into letters.
                                                                                                            For i = 1 To 12
                                                                                                                'Memorizza il Tour minimo trovato
                                                                                                                Bestourmin(i) = DistM(i)
                                                                                                            Next i
                                                                                                            ' Running total for the progress message.
                                                                                                            Contcount3 = Contcount + Contcount2
                                                                                                            ' In slow mode the new tour is shown as city numbers
                                                                                                            ' joined by dashes, e.g. "1-2-3-...-12-" with a
                                                                                                            ' trailing dash.
                                                                                                            If MessaggiOk = True Then
                                                                                                                Towrnt = ""
                                                                                                                For i = 1 To 12
                                                                                                                    Towrnt = Towrnt & DistM(i) & "-"
                                                                                                                Next
                                                                                                                ' Only the first improvement under each Cont1 opens
                                                                                                                ' the message box and Form2.
                                                                                                                If deltaj = Cont1 Then
                                                                                                                    deltaj = 1000
                                                                                                                    If Inglese = False Then
                                                                                                                        ' The percentage shown is Cont1 times 7.692; for
                                                                                                                        ' example, Cont1 = 3 gives 23.076.
                                                                                                                        MessageBox.Show("Ho elaborato " & Contcount3 & " Permutazioni dei vertici, cioè il " & (Cont1 * 7.692) & "%" & vbNewLine &
                                                                                                                            "QUINDI, HO SCOPERTO UN NUOVO TOUR OTTIMALE! " & Towrnt & " lungo " & Distva & " Km.")
                                                                                                                        Form2.Label1.Text = "Ipotizzo che il miglior TOUR IDEALE finora sia lungo " & Distva & " Km" & vbNewLine &
                                                                                                                            "e la sequenza delle città è " & Towrnt
                                                                                                                        Form2.Button2.Text = "CONTINUA LA RICERCA"
                                                                                                                        Label2.Text = "Ipotizzo che il miglior TOUR IDEALE finora sia lungo " & Distva & " Km" & vbNewLine &
                                                                                                                            "e la sequenza delle città è " & Towrnt
                                                                                                                    Else
                                                                                                                        MessageBox.Show("I have calculated " & Contcount3 & " Permutations of the vertices, that is " & (Cont1 * 7.692) & "%" & vbNewLine &
                                                                                                                            "THEREFORE, I DISCOVERED A NEW OPTIMAL TOUR! " & Towrnt & " long " & Distva & " Km.")
                                                                                                                        Form2.Label1.Text = "I suppose that the best IDEAL TOUR up to now was long " & Distva & " Km" & vbNewLine &
                                                                                                                            "and the sequence of the cities is " & Towrnt
                                                                                                                        Form2.Button2.Text = "KEEP SEARCHING"
                                                                                                                        Label2.Text = "I suppose that the best IDEAL TOUR up to now was long " & Distva & " Km" & vbNewLine &
                                                                                                                            "and the sequence of the cities is " & Towrnt
                                                                                                                    End If

                                                                                                                    ' ShowDialog holds the search until Form2 is closed;
                                                                                                                    ' its label and button text were written just above.
                                                                                                                    Form2.ShowDialog()
                                                                                                                End If
                                                                                                            End If
                                                                                                            Cont22 = Cont1
                                                                                                            Cont23 = Cont2
                                                                                                            Cont24 = Cont3
                                                                                                            Cont25 = Cont4
                                                                                                            Cont26 = Cont5
                                                                                                            Cont27 = Cont6
                                                                                                            Cont28 = Cont7
                                                                                                            Cont29 = Cont8
                                                                                                            Cont30 = Cont9
                                                                                                            Cont31 = Cont10
                                                                                                            Cont32 = Cont11
                                                                                                            Cont33 = Cont12 + 1
                                                                                                            'Seconda ricerca: verifica che non esista un Tour più corto.
                                                                                                            For i = 0 To 12
                                                                                                                DistM2(i) = 0
                                                                                                            Next i
                                                                                                            ' Second pass: starts from an empty path for each
                                                                                                            ' first city. Each step adds an edge, and if the
                                                                                                            ' partial length already reaches Distva it removes
                                                                                                            ' that edge and skips the city. All distances are
                                                                                                            ' non-negative, so a path that long cannot grow into
                                                                                                            ' a strictly shorter tour.
                                                                                                            For Cont22 = 1 To 12
                                                                                                                Distanz = 0
                                                                                                                DistM2(1) = Cont22
                                                                                                                For Cont23 = 1 To 12
                                                                                                                    If Cont23 <> Cont22 Then
                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont22, Cont23)
                                                                                                                        ' Pruning test. Taking the edge back here leaves
                                                                                                                        ' Distanz equal to the path before this city, ready
                                                                                                                        ' for the next candidate.
                                                                                                                        If Distanz >= Distva Then
                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont22, Cont23)
                                                                                                                        Else
                                                                                                                            DistM2(2) = Cont23
                                                                                                                            For Cont24 = 1 To 12
                                                                                                                                If Not (Cont24 = Cont23 Or Cont24 = Cont22) Then
                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont23, Cont24)
                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont23, Cont24)
                                                                                                                                    Else
                                                                                                                                        DistM2(3) = Cont24
                                                                                                                                        For Cont25 = 1 To 12
                                                                                                                                            If Cont25 = Cont24 Or Cont25 = Cont23 Or Cont25 = Cont22 Then Exit For
                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont24, Cont25)
                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont24, Cont25)
                                                                                                                                            Else
                                                                                                                                                DistM2(4) = Cont25
                                                                                                                                                For Cont26 = 1 To 12
                                                                                                                                                    If Not (Cont26 = Cont25 Or Cont26 = Cont24 Or Cont26 = Cont23 Or Cont26 = Cont22) Then
                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont25, Cont26)
                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont25, Cont26)
                                                                                                                                                        Else
                                                                                                                                                            DistM2(5) = Cont26
                                                                                                                                                            For Cont27 = 1 To 12
                                                                                                                                                                If Not (Cont27 = Cont26 Or Cont27 = Cont25 Or Cont27 = Cont24 Or Cont27 = Cont23 Or Cont27 = Cont22) Then
                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                    Else
                                                                                                                                                                        DistM2(6) = Cont27
                                                                                                                                                                        For Cont28 = 1 To 12
                                                                                                                                                                            If Not (Cont28 = Cont27 Or Cont28 = Cont26 Or Cont28 = Cont25 Or Cont28 = Cont24 Or Cont28 = Cont23 Or Cont28 = Cont22) Then
                                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                Else
                                                                                                                                                                                    DistM2(7) = Cont28
                                                                                                                                                                                    For Cont29 = 1 To 12
                                                                                                                                                                                        If Not (Cont29 = Cont28 Or Cont29 = Cont27 Or Cont29 = Cont26 Or Cont29 = Cont25 Or Cont29 = Cont24 Or Cont29 = Cont23 Or Cont29 = Cont22) Then
                                                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                            Else
                                                                                                                                                                                                DistM2(8) = Cont29
                                                                                                                                                                                                For Cont30 = 1 To 12
                                                                                                                                                                                                    If Not (Cont30 = Cont29 Or Cont30 = Cont28 Or Cont30 = Cont27 Or Cont30 = Cont26 Or Cont30 = Cont25 Or Cont30 = Cont24 Or Cont30 = Cont23 Or Cont30 = Cont22) Then
                                                                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                        Else
                                                                                                                                                                                                            DistM2(9) = Cont30
                                                                                                                                                                                                            For Cont31 = 1 To 12
                                                                                                                                                                                                                If Not (Cont31 = Cont30 Or Cont31 = Cont29 Or Cont31 = Cont28 Or Cont31 = Cont27 Or Cont31 = Cont26 Or Cont31 = Cont25 Or Cont31 = Cont24 Or Cont31 = Cont23 Or Cont31 = Cont22) Then
                                                                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                    Else
                                                                                                                                                                                                                        DistM2(10) = Cont31
                                                                                                                                                                                                                        For Cont32 = 1 To 12
                                                                                                                                                                                                                            If Not (Cont32 = Cont31 Or Cont32 = Cont30 Or Cont32 = Cont29 Or Cont32 = Cont28 Or Cont32 = Cont27 Or Cont32 = Cont26 Or Cont32 = Cont25 Or Cont32 = Cont24 Or Cont32 = Cont23 Or Cont32 = Cont22) Then
                                                                                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                Else
                                                                                                                                                                                                                                    DistM2(11) = Cont32
                                                                                                                                                                                                                                    For Cont33 = 1 To 12
                                                                                                                                                                                                                                        If Not (Cont33 = Cont32 Or Cont33 = Cont31 Or Cont33 = Cont30 Or Cont33 = Cont29 Or Cont33 = Cont28 Or Cont33 = Cont27 Or Cont33 = Cont26 Or Cont33 = Cont25 Or Cont33 = Cont24 Or Cont33 = Cont23 Or Cont33 = Cont22) Then
                                                                                                                                                                                                                                            ' Last position: the final edge and the closing edge
                                                                                                                                                                                                                                            ' back to Cont22 are added together, so the check
                                                                                                                                                                                                                                            ' below compares the full tour length.
                                                                                                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont32, Cont33) + MatriceDistanze(Cont22, Cont33)
                                                                                                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont32, Cont33) - MatriceDistanze(Cont22, Cont33)
                                                                                                                                                                                                                                            Else
                                                                                                                                                                                                                                                DistM2(12) = Cont33
                                                                                                                                                                                                                                                ' Reaching this line already means the complete tour
                                                                                                                                                                                                                                                ' is shorter than Distva, so the test that follows
                                                                                                                                                                                                                                                ' holds.
                                                                                                                                                                                                                                                Contcount2 = Contcount2 + 1
                                                                                                                                                                                                                                                If Distanz < Distva Then
                                                                                                                                                                                                                                                    ' The second pass's first 11 cities become the
                                                                                                                                                                                                                                                    ' bounds for positions 1 to 11. On restart, each
                                                                                                                                                                                                                                                    ' position's first accepted city is exactly this
                                                                                                                                                                                                                                                    ' tour's city, so the first tour the first pass
                                                                                                                                                                                                                                                    ' completes is this one. That tour is strictly
                                                                                                                                                                                                                                                    ' shorter, so it replaces Distva and Bestourmin.
                                                                                                                                                                                                                                                    H1 = Cont22
                                                                                                                                                                                                                                                    V2 = Cont23
                                                                                                                                                                                                                                                    H2 = Cont24
                                                                                                                                                                                                                                                    V3 = Cont25
                                                                                                                                                                                                                                                    H3 = Cont26
                                                                                                                                                                                                                                                    V4 = Cont27
                                                                                                                                                                                                                                                    H4 = Cont28
                                                                                                                                                                                                                                                    V5 = Cont29
                                                                                                                                                                                                                                                    H5 = Cont30
                                                                                                                                                                                                                                                    V6 = Cont31
                                                                                                                                                                                                                                                    H6 = Cont32
                                                                                                                                                                                                                                                    ' Jumping out of every nested loop abandons both
                                                                                                                                                                                                                                                    ' passes; Distanza is reset to 0 when the first pass
                                                                                                                                                                                                                                                    ' enters its Cont1 loop again.
                                                                                                                                                                                                                                                    GoTo TOURMI
                                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont32, Cont33) - MatriceDistanze(Cont22, Cont33)
                                                                                                                                                                                                                                            End If
                                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                                    Next Cont33
                                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                            End If
                                                                                                                                                                                                                        Next Cont32
                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                End If
                                                                                                                                                                                                            Next Cont31
                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                        End If
                                                                                                                                                                                                    End If
                                                                                                                                                                                                Next Cont30
                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                            End If
                                                                                                                                                                                        End If
                                                                                                                                                                                    Next Cont29
                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                End If
                                                                                                                                                                            End If
                                                                                                                                                                        Next Cont28
                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                    End If
                                                                                                                                                                End If
                                                                                                                                                            Next Cont27
                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont25, Cont26)
                                                                                                                                                        End If
                                                                                                                                                    End If
                                                                                                                                                Next Cont26
                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont24, Cont25)
                                                                                                                                            End If
                                                                                                                                        Next Cont25
                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont23, Cont24)
                                                                                                                                    End If
                                                                                                                                End If
                                                                                                                            Next Cont24
                                                                                                                            ' Undoing the edge as each level ends keeps Distanz
                                                                                                                            ' equal to the current partial path for the next
                                                                                                                            ' first-level candidate.
                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont22, Cont23)
                                                                                                                        End If
                                                                                                                    End If
                                                                                                                Next Cont23
                                                                                                            Next Cont22

                                                                                                            ' Reached when the second pass has ended without
                                                                                                            ' completing any tour below Distva. The stored tour
                                                                                                            ' is then reported as the result.
                                                                                                            GoTo Tourot
                                                                                                        End If
                                                                                                        ' Backtracking in the first pass: removes the last
                                                                                                        ' edge and the closing edge added above, restoring
                                                                                                        ' the 11-city path length.
                                                                                                        Distanza = Distanza - MatriceDistanze(Cont11, Cont12) - MatriceDistanze(Cont1, Cont12)
                                                                                                    End If
                                                                                                Next Cont12
                                                                                                Distanza = Distanza - MatriceDistanze(Cont10, Cont11)
                                                                                            End If
                                                                                        Next Cont11
                                                                                        Distanza = Distanza - MatriceDistanze(Cont9, Cont10)
                                                                                    End If
                                                                                Next Cont10
                                                                                Distanza = Distanza - MatriceDistanze(Cont8, Cont9)
                                                                            End If
                                                                        Next Cont9
                                                                        Distanza = Distanza - MatriceDistanze(Cont7, Cont8)
                                                                    End If
                                                                Next Cont8
                                                                Distanza = Distanza - MatriceDistanze(Cont6, Cont7)
                                                            End If
                                                        Next Cont7
                                                        Distanza = Distanza - MatriceDistanze(Cont5, Cont6)
                                                    End If
                                                Next Cont6
                                                Distanza = Distanza - MatriceDistanze(Cont4, Cont5)
                                            End If
                                        Next Cont5
                                        Distanza = Distanza - MatriceDistanze(Cont3, Cont4)
                                    End If
                                Next Cont4
                                Distanza = Distanza - MatriceDistanze(Cont2, Cont3)
                            End If
                        Next Cont3
                        ' Removes the first edge before Cont2 moves on; Distanza is set back to 0
                        ' anyway for the next Cont1.
                        Distanza = Distanza - MatriceDistanze(Cont1, Cont2)
                    End If
                Next Cont2
            End If
        Next Cont1

' Final report. Bol is True whenever the first pass completed a tour; otherwise the "no tour
' found" branch is used.
Tourot:
        ' Total over both passes, including tours counted before each restart.
        Contcount3 = Contcount + Contcount2
        If Bol = True Then
            S = ""
            Towrn = ""
            For j = 1 To 12
                ' Letters from city numbers: city k gives the character at offset k - 1, so city
                ' 12 is L.
                S = AlfaNumerico.Substring((Bestourmin(j) - 1), 1)
                Towrn = Towrn & S
            Next
            ' Repeats the first letter to close the loop: a tour starting at A also ends with A,
            ' 13 letters in all.
            Towrn = Towrn & Towrn.Substring(0, 1)

            If Inglese = False Then
                MessageBox.Show("TOUR OTTIMALE TROVATO E VERIFICATO!")
                ' Label3 holds the length and letters, Label2 the permutation count, and Label4
                ' still shows the range computed at the start.
                Me.Label3.Text = "IL TOUR OTTIMALE VERIFICATO è di: " & Distva & " Km." & vbNewLine &
                "La sequenza delle 12 città è: " & Towrn
                Label2.Text = "Ho elaborato in tutto " & Contcount3 & " Permutazioni dei vertici."
            Else
                MessageBox.Show("OPTIMAL TOUR FOUND AND VERIFIED!")
                Me.Label3.Text = "THE OPTIMAL TOUR VERIFIED is long: " & Distva & " Km." & vbNewLine &
                "The sequence of the 12 cities is: " & Towrn
                Label2.Text = "I calculated in all " & Contcount3 & " Permutations of the vertices."
            End If

        ElseIf Inglese = False Then
            ' No tour was stored, so only the count is reported.
            Label2.Text = "Ho elaborato in tutto " & Contcount3 & " Permutazioni dei vertici." & vbNewLine &
                    "Purtroppo non ho trovato alcun Tour tra le 12 città!"
        Else
            Label2.Text = "I calculated in all " & Contcount3 & " Permutations of the vertices." & vbNewLine &
                    "Unfortunately I didn't find any Tour between the 12 cities!"
        End If

    End Sub 'TSP 12 Città (FINE)

    ''' <summary>
    ''' 13-city version of Smart12. The ranking covers 78 pairs, the first pass has a bound for each
    ''' of positions 1 to 12 (V7 added), and both passes have one more nested level. The restart
    ''' works the same way: a shorter tour from the second pass sets the bounds and jumps to TOURMI,
    ''' and a second pass that completes no tour below Distva ends at Tourot.
    ''' </summary>
    Private Sub Smart13() 'TSP 13 Città (INI)
        Dim i As Integer
        Dim tri As Integer
        Dim j As Integer
        Dim deltaj As Integer
        ' 78 = 13 x 12 / 2 pairs, stored shortest first; slot 0 is not used.
        Dim ArrayD13(0 To 78) As Integer
        Dim ArrayD13Ind(0 To 78, 0 To 1) As Integer
        Dim Distva As Integer
        Dim Bol As Boolean
        ' Positions 1 to 13 of the best, first-pass and second-pass orderings.
        Dim Bestourmin(0 To 13) As Integer
        Dim Towrnt As String
        Dim AlfaNumerico As String
        AlfaNumerico = "ABCDEFGHIJKLM"
        Dim DistM(0 To 13) As Integer
        Dim DistM2(0 To 13) As Integer
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""

        ' Clears the flags for indices 0 to 13.
        For i = 0 To 13
            For j = 0 To 13
                MatriceAppoggio(i, j) = 0
            Next j
        Next i
        'Azzera array per memorizzare 78 distanze di 13!/2!(13-2)!
        For i = 0 To 78
            ArrayD13Ind(i, 0) = 0
            ArrayD13Ind(i, 1) = 0
        Next i
        For i = 0 To 78
            ArrayD13(i) = 0
        Next i

        'DIMOSTRAZIONE DEL Kb: PRIMA DELLA 1^ PERMUTAZIONE DELLA FORZA BRUTA.
        For tri = 1 To 78
            Dim VIndic, Soll, Vold, Hold As Integer
            ' Ranking as in Smart12, over 13 cities. With the basic table, pairs 1-12 and 3-13
            ' both have 50; the strict < keeps the one met first in row order, so 1-12 fills slot
            ' 1 and 3-13 slot 2.
            VIndic = 100000
            For i = 1 To 13
                For j = 1 To 13
                    If j > i Then
                        If MatriceAppoggio(i, j) = 0 Then
                            Soll = MatriceDistanze(i, j)
                            If Soll < VIndic Then
                                VIndic = Soll
                                Vold = i
                                Hold = j
                            End If
                        End If
                    End If
                Next j
            Next i

            ArrayD13Ind(tri, 0) = Vold
            ArrayD13Ind(tri, 1) = Hold
            ' Each pair is flagged once it is taken, so all 78 appear once.
            MatriceAppoggio(Vold, Hold) = 1
            ArrayD13(tri) = VIndic
        Next tri
        ' A 13-city tour uses 13 pairs, so the sum of slots 1 to 13 and the sum of slots 66 to 78
        ' (the 13 longest) bound every tour length.
        TourIpMin = 0
        For i = 1 To 13
            TourIpMin = TourIpMin + ArrayD13(i)
        Next i
        TourIpMax = 0
        For i = 66 To 78
            TourIpMax = TourIpMax + ArrayD13(i)
        Next i
        If Inglese = False Then
            Label4.Text = "Intervallo teorico di Lunghezze del Tour: Min. " & TourIpMin & " Km" &
    " --- Max. " & TourIpMax & " Km"
        Else
            Label4.Text = "Theorical Interval of length of the Tour: Min. " & TourIpMin & " Km" &
    " --- Max. " & TourIpMax & " Km"
        End If

        'Ciclo principale per Ipotizzare sulla base del Tour minimo di partenza.
        Distva = 100000

        ' Thirteen first-pass counters and twelve bounds, H1 to V7, for positions 1 to 12; Cont22
        ' to Cont34 drive the second pass.
        Dim Cont1, Cont2, Cont3, Cont4, Cont5, Cont6, Cont7, Cont8, Cont9, Cont10, Cont11, Cont12, Cont13 As Integer
        Dim H1, V2, H2, V3, H3, V4, H4, V5, H5, V6, H6, V7 As Integer
        Dim Cont22, Cont23, Cont24, Cont25, Cont26, Cont27, Cont28, Cont29, Cont30, Cont31, Cont32, Cont33, Cont34 As Integer
        Dim Contcount, Contcount2, Contcount3 As Integer
        Dim Distanz, Distanza As Integer
        Dim S As String
        Dim Towrn As String
        Contcount = 0
        Contcount2 = 0
        Contcount3 = 0
        Bol = False
        H1 = 0
        V2 = 0
        H2 = 0
        V3 = 0
        H3 = 0
        V4 = 0
        H4 = 0
        V5 = 0
        H5 = 0
        V6 = 0
        H6 = 0
        ' V7, the bound for position 12, is new in this size; like the others it starts at 0.
        V7 = 0
' Restart point; only the bounds differ from the previous run of the first pass.
TOURMI:
        'Riazzeramento.
        For i = 0 To 13 'Var. temp. soluzione per 1 sola permutazione TSP.
            DistM(i) = 0
        Next i
        ' Same bound rule as Smart12: every accepted city is at or above its position's bound for
        ' all outer choices.
        For Cont1 = 1 To 13 'Prima lettera di ricerca successiva.
            If Cont1 >= H1 Then
                DistM(1) = Cont1 'Primo cammino parziale (A.p.)
                Distanza = 0
                ' Allows at most one message per Cont1, reset on each restart.
                deltaj = Cont1
                For Cont2 = 1 To 13
                    If Cont2 >= V2 AndAlso Cont2 <> Cont1 Then
                        Distanza = Distanza + MatriceDistanze(Cont1, Cont2)
                        DistM(2) = Cont2
                        For Cont3 = 1 To 13
                            If Cont3 >= H2 AndAlso Not (Cont3 = Cont2 Or Cont3 = Cont1) Then
                                Distanza = Distanza + MatriceDistanze(Cont2, Cont3)
                                DistM(3) = Cont3
                                For Cont4 = 1 To 13
                                    If Cont4 >= V3 AndAlso Not (Cont4 = Cont3 Or Cont4 = Cont2 Or Cont4 = Cont1) Then
                                        Distanza = Distanza + MatriceDistanze(Cont3, Cont4)
                                        DistM(4) = Cont4
                                        For Cont5 = 1 To 13
                                            If Cont5 >= H3 AndAlso Not (Cont5 = Cont4 Or Cont5 = Cont3 Or Cont5 = Cont2 Or Cont5 = Cont1) Then
                                                Distanza = Distanza + MatriceDistanze(Cont4, Cont5)
                                                DistM(5) = Cont5
                                                For Cont6 = 1 To 13
                                                    If Cont6 >= V4 AndAlso Not (Cont6 = Cont5 Or Cont6 = Cont4 Or Cont6 = Cont3 Or Cont6 = Cont2 Or Cont6 = Cont1) Then
                                                        Distanza = Distanza + MatriceDistanze(Cont5, Cont6)
                                                        DistM(6) = Cont6
                                                        For Cont7 = 1 To 13
                                                            If Cont7 >= H4 AndAlso Not (Cont7 = Cont6 Or Cont7 = Cont5 Or Cont7 = Cont4 Or Cont7 = Cont3 Or Cont7 = Cont2 Or Cont7 = Cont1) Then
                                                                Distanza = Distanza + MatriceDistanze(Cont6, Cont7)
                                                                DistM(7) = Cont7
                                                                For Cont8 = 1 To 13
                                                                    If Cont8 >= V5 AndAlso Not (Cont8 = Cont7 Or Cont8 = Cont6 Or Cont8 = Cont5 Or Cont8 = Cont4 Or Cont8 = Cont3 Or Cont8 = Cont2 Or Cont8 = Cont1) Then
                                                                        Distanza = Distanza + MatriceDistanze(Cont7, Cont8)
                                                                        DistM(8) = Cont8
                                                                        For Cont9 = 1 To 13
                                                                            If Cont9 >= H5 AndAlso Not (Cont9 = Cont8 Or Cont9 = Cont7 Or Cont9 = Cont6 Or Cont9 = Cont5 Or Cont9 = Cont4 Or Cont9 = Cont3 Or Cont9 = Cont2 Or Cont9 = Cont1) Then
                                                                                Distanza = Distanza + MatriceDistanze(Cont8, Cont9)
                                                                                DistM(9) = Cont9
                                                                                For Cont10 = 1 To 13
                                                                                    If Cont10 >= V6 AndAlso Not (Cont10 = Cont9 Or Cont10 = Cont8 Or Cont10 = Cont7 Or Cont10 = Cont6 Or Cont10 = Cont5 Or Cont10 = Cont4 Or Cont10 = Cont3 Or Cont10 = Cont2 Or Cont10 = Cont1) Then
                                                                                        Distanza = Distanza + MatriceDistanze(Cont9, Cont10)
                                                                                        DistM(10) = Cont10
                                                                                        For Cont11 = 1 To 13
                                                                                            If Cont11 >= H6 AndAlso Not (Cont11 = Cont10 Or Cont11 = Cont9 Or Cont11 = Cont8 Or Cont11 = Cont7 Or Cont11 = Cont6 Or Cont11 = Cont5 Or Cont11 = Cont4 Or Cont11 = Cont3 Or Cont11 = Cont2 Or Cont11 = Cont1) Then
                                                                                                Distanza = Distanza + MatriceDistanze(Cont10, Cont11)
                                                                                                DistM(11) = Cont11
                                                                                                For Cont12 = 1 To 13
                                                                                                    If Cont12 >= V7 AndAlso Not (Cont12 = Cont11 Or Cont12 = Cont10 Or Cont12 = Cont9 Or Cont12 = Cont8 Or Cont12 = Cont7 Or Cont12 = Cont6 Or Cont12 = Cont5 Or Cont12 = Cont4 Or Cont12 = Cont3 Or Cont12 = Cont2 Or Cont12 = Cont1) Then
                                                                                                        Distanza = Distanza + MatriceDistanze(Cont11, Cont12)
                                                                                                        DistM(12) = Cont12
                                                                                                        For Cont13 = 1 To 13
                                                                                                            ' Position 13 gets the remaining city; its edge and
                                                                                                            ' the closing edge to Cont1 are added together.
                                                                                                            If Not (Cont13 = Cont12 Or Cont13 = Cont11 Or Cont13 = Cont10 Or Cont13 = Cont9 Or Cont13 = Cont8 Or Cont13 = Cont7 Or Cont13 = Cont6 Or Cont13 = Cont5 Or Cont13 = Cont4 Or Cont13 = Cont3 Or Cont13 = Cont2 Or Cont13 = Cont1) Then
                                                                                                                ' With the 13-city basic table and all bounds at 0,
                                                                                                                ' the first tour is cities 1 to 13 in order.
                                                                                                                Distanza = Distanza + MatriceDistanze(Cont12, Cont13) + MatriceDistanze(Cont1, Cont13)
                                                                                                                DistM(13) = Cont13
                                                                                                                Contcount = Contcount + 1
                                                                                                                ' A strict improvement updates Distva and Bestourmin
                                                                                                                ' and triggers the second pass.
                                                                                                                If Distanza < Distva Then
                                                                                                                    Bol = True
                                                                                                                    Distva = Distanza
                                                                                                                    For i = 1 To 13
                                                                                                                        'Memorizza il Tour minimo trovato
                                                                                                                        Bestourmin(i) = DistM(i)
                                                                                                                    Next i
                                                                                                                    Contcount3 = Contcount + Contcount2
                                                                                                                    If MessaggiOk = True Then
                                                                                                                        Towrnt = ""
                                                                                                                        For i = 1 To 13
                                                                                                                            Towrnt = Towrnt & DistM(i) & "-"
                                                                                                                        Next
                                                                                                                        If deltaj = Cont1 Then
                                                                                                                            deltaj = 1000
                                                                                                                            If Inglese = False Then
                                                                                                                                ' The percentage shown is Cont1 times 7.142; for
                                                                                                                                ' example, Cont1 = 2 gives 14.284.
                                                                                                                                MessageBox.Show("Ho elaborato " & Contcount3 & " Permutazioni dei vertici, cioè il " & (Cont1 * 7.142) & "%" & vbNewLine &
                                                                                                                                    "QUINDI, HO SCOPERTO UN NUOVO TOUR OTTIMALE! " & Towrnt & " lungo " & Distva & " Km.")
                                                                                                                                Form2.Label1.Text = "Ipotizzo che il miglior TOUR IDEALE finora sia lungo " & Distva & " Km" & vbNewLine &
                                                                                                                                    "e la sequenza delle città è " & Towrnt
                                                                                                                                Form2.Button2.Text = "CONTINUA LA RICERCA"
                                                                                                                                Label2.Text = "Ipotizzo che il miglior TOUR IDEALE finora sia lungo " & Distva & " Km" & vbNewLine &
                                                                                                                                    "e la sequenza delle città è " & Towrnt
                                                                                                                            Else
                                                                                                                                MessageBox.Show("I have calculated " & Contcount3 & " Permutations of the vertices, that is " & (Cont1 * 7.142) & "%" & vbNewLine &
                                                                                                                                    "THEREFORE, I DISCOVERED A NEW OPTIMAL TOUR! " & Towrnt & " long " & Distva & " Km.")
                                                                                                                                Form2.Label1.Text = "I suppose that the best IDEAL TOUR up to now was long " & Distva & " Km" & vbNewLine &
                                                                                                                                    "and the sequence of the cities is " & Towrnt
                                                                                                                                Form2.Button2.Text = "KEEP SEARCHING"
                                                                                                                                Label2.Text = "I suppose that the best IDEAL TOUR up to now was long " & Distva & " Km" & vbNewLine &
                                                                                                                                    "and the sequence of the cities is " & Towrnt
                                                                                                                            End If

                                                                                                                            ' Holds the search until Form2 is closed.
                                                                                                                            Form2.ShowDialog()
                                                                                                                        End If
                                                                                                                    End If
                                                                                                                    Cont22 = Cont1
                                                                                                                    Cont23 = Cont2
                                                                                                                    Cont24 = Cont3
                                                                                                                    Cont25 = Cont4
                                                                                                                    Cont26 = Cont5
                                                                                                                    Cont27 = Cont6
                                                                                                                    Cont28 = Cont7
                                                                                                                    Cont29 = Cont8
                                                                                                                    Cont30 = Cont9
                                                                                                                    Cont31 = Cont10
                                                                                                                    Cont32 = Cont11
                                                                                                                    Cont33 = Cont12
                                                                                                                    Cont34 = Cont13 + 1
                                                                                                                    'Seconda ricerca: verifica che non esista un Tour più corto.
                                                                                                                    For i = 0 To 13
                                                                                                                        DistM2(i) = 0
                                                                                                                    Next i
                                                                                                                    ' Second pass over 13 cities, with the same pruning
                                                                                                                    ' against Distva.
                                                                                                                    For Cont22 = 1 To 13
                                                                                                                        Distanz = 0
                                                                                                                        DistM2(1) = Cont22
                                                                                                                        For Cont23 = 1 To 13
                                                                                                                            If Cont23 <> Cont22 Then
                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont22, Cont23)
                                                                                                                                If Distanz >= Distva Then
                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont22, Cont23)
                                                                                                                                Else
                                                                                                                                    DistM2(2) = Cont23
                                                                                                                                    For Cont24 = 1 To 13
                                                                                                                                        If Not (Cont24 = Cont23 Or Cont24 = Cont22) Then
                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont23, Cont24)
                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont23, Cont24)
                                                                                                                                            Else
                                                                                                                                                DistM2(3) = Cont24
                                                                                                                                                For Cont25 = 1 To 13
                                                                                                                                                    If Cont25 = Cont24 Or Cont25 = Cont23 Or Cont25 = Cont22 Then Exit For
                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont24, Cont25)
                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont24, Cont25)
                                                                                                                                                    Else
                                                                                                                                                        DistM2(4) = Cont25
                                                                                                                                                        For Cont26 = 1 To 13
                                                                                                                                                            If Not (Cont26 = Cont25 Or Cont26 = Cont24 Or Cont26 = Cont23 Or Cont26 = Cont22) Then
                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont25, Cont26)
                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont25, Cont26)
                                                                                                                                                                Else
                                                                                                                                                                    DistM2(5) = Cont26
                                                                                                                                                                    For Cont27 = 1 To 13
                                                                                                                                                                        If Not (Cont27 = Cont26 Or Cont27 = Cont25 Or Cont27 = Cont24 Or Cont27 = Cont23 Or Cont27 = Cont22) Then
                                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                            Else
                                                                                                                                                                                DistM2(6) = Cont27
                                                                                                                                                                                For Cont28 = 1 To 13
                                                                                                                                                                                    If Not (Cont28 = Cont27 Or Cont28 = Cont26 Or Cont28 = Cont25 Or Cont28 = Cont24 Or Cont28 = Cont23 Or Cont28 = Cont22) Then
                                                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                        Else
                                                                                                                                                                                            DistM2(7) = Cont28
                                                                                                                                                                                            For Cont29 = 1 To 13
                                                                                                                                                                                                If Not (Cont29 = Cont28 Or Cont29 = Cont27 Or Cont29 = Cont26 Or Cont29 = Cont25 Or Cont29 = Cont24 Or Cont29 = Cont23 Or Cont29 = Cont22) Then
                                                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                                    Else
                                                                                                                                                                                                        DistM2(8) = Cont29
                                                                                                                                                                                                        For Cont30 = 1 To 13
                                                                                                                                                                                                            If Not (Cont30 = Cont29 Or Cont30 = Cont28 Or Cont30 = Cont27 Or Cont30 = Cont26 Or Cont30 = Cont25 Or Cont30 = Cont24 Or Cont30 = Cont23 Or Cont30 = Cont22) Then
                                                                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                                Else
                                                                                                                                                                                                                    DistM2(9) = Cont30
                                                                                                                                                                                                                    For Cont31 = 1 To 13
                                                                                                                                                                                                                        If Not (Cont31 = Cont30 Or Cont31 = Cont29 Or Cont31 = Cont28 Or Cont31 = Cont27 Or Cont31 = Cont26 Or Cont31 = Cont25 Or Cont31 = Cont24 Or Cont31 = Cont23 Or Cont31 = Cont22) Then
                                                                                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                            Else
                                                                                                                                                                                                                                DistM2(10) = Cont31
                                                                                                                                                                                                                                For Cont32 = 1 To 13
                                                                                                                                                                                                                                    If Not (Cont32 = Cont31 Or Cont32 = Cont30 Or Cont32 = Cont29 Or Cont32 = Cont28 Or Cont32 = Cont27 Or Cont32 = Cont26 Or Cont32 = Cont25 Or Cont32 = Cont24 Or Cont32 = Cont23 Or Cont32 = Cont22) Then
                                                                                                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                        Else
                                                                                                                                                                                                                                            DistM2(11) = Cont32
                                                                                                                                                                                                                                            For Cont33 = 1 To 13
                                                                                                                                                                                                                                                If Not (Cont33 = Cont32 Or Cont33 = Cont31 Or Cont33 = Cont30 Or Cont33 = Cont29 Or Cont33 = Cont28 Or Cont33 = Cont27 Or Cont33 = Cont26 Or Cont33 = Cont25 Or Cont33 = Cont24 Or Cont33 = Cont23 Or Cont33 = Cont22) Then
                                                                                                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont32, Cont33)
                                                                                                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont32, Cont33)
                                                                                                                                                                                                                                                    Else
                                                                                                                                                                                                                                                        DistM2(12) = Cont33
                                                                                                                                                                                                                                                        For Cont34 = 1 To 13
                                                                                                                                                                                                                                                            If Not (Cont34 = Cont33 Or Cont34 = Cont32 Or Cont34 = Cont31 Or Cont34 = Cont30 Or Cont34 = Cont29 Or Cont34 = Cont28 Or Cont34 = Cont27 Or Cont34 = Cont26 Or Cont34 = Cont25 Or Cont34 = Cont24 Or Cont34 = Cont23 Or Cont34 = Cont22) Then
                                                                                                                                                                                                                                                                ' Final position: adds the last edge plus the
                                                                                                                                                                                                                                                                ' closing edge back to Cont22.
                                                                                                                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont33, Cont34) + MatriceDistanze(Cont22, Cont34)
                                                                                                                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont33, Cont34) - MatriceDistanze(Cont22, Cont34)
                                                                                                                                                                                                                                                                Else
                                                                                                                                                                                                                                                                    DistM2(13) = Cont34
                                                                                                                                                                                                                                                                    ' Reaching here already means a tour shorter than
                                                                                                                                                                                                                                                                    ' Distva.
                                                                                                                                                                                                                                                                    Contcount2 = Contcount2 + 1
                                                                                                                                                                                                                                                                    If Distanz < Distva Then
                                                                                                                                                                                                                                                                        ' Bounds for positions 1 to 12 come from the
                                                                                                                                                                                                                                                                        ' second-pass tour; as in Smart12, the restarted
                                                                                                                                                                                                                                                                        ' first pass completes this very tour first.
                                                                                                                                                                                                                                                                        H1 = Cont22
                                                                                                                                                                                                                                                                        V2 = Cont23
                                                                                                                                                                                                                                                                        H2 = Cont24
                                                                                                                                                                                                                                                                        V3 = Cont25
                                                                                                                                                                                                                                                                        H3 = Cont26
                                                                                                                                                                                                                                                                        V4 = Cont27
                                                                                                                                                                                                                                                                        H4 = Cont28
                                                                                                                                                                                                                                                                        V5 = Cont29
                                                                                                                                                                                                                                                                        H5 = Cont30
                                                                                                                                                                                                                                                                        V6 = Cont31
                                                                                                                                                                                                                                                                        H6 = Cont32
                                                                                                                                                                                                                                                                        V7 = Cont33
                                                                                                                                                                                                                                                                        GoTo TOURMI
                                                                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont33, Cont34) - MatriceDistanze(Cont22, Cont34)
                                                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                                                            End If
                                                                                                                                                                                                                                                        Next Cont34
                                                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont32, Cont33)
                                                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                                            Next Cont33
                                                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                                Next Cont32
                                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                            End If
                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                    Next Cont31
                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                                End If
                                                                                                                                                                                                            End If
                                                                                                                                                                                                        Next Cont30
                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                                    End If
                                                                                                                                                                                                End If
                                                                                                                                                                                            Next Cont29
                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                        End If
                                                                                                                                                                                    End If
                                                                                                                                                                                Next Cont28
                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                            End If
                                                                                                                                                                        End If
                                                                                                                                                                    Next Cont27
                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont25, Cont26)
                                                                                                                                                                End If
                                                                                                                                                            End If
                                                                                                                                                        Next Cont26
                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont24, Cont25)
                                                                                                                                                    End If
                                                                                                                                                Next Cont25
                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont23, Cont24)
                                                                                                                                            End If
                                                                                                                                        End If
                                                                                                                                    Next Cont24
                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont22, Cont23)
                                                                                                                                End If
                                                                                                                            End If
                                                                                                                        Next Cont23
                                                                                                                    Next Cont22

                                                                                                                    ' The second pass found nothing shorter, so the
                                                                                                                    ' stored tour is reported.
                                                                                                                    GoTo Tourot
                                                                                                                End If
                                                                                                                ' Backtracks both edges added at the last position.
                                                                                                                Distanza = Distanza - MatriceDistanze(Cont12, Cont13) - MatriceDistanze(Cont1, Cont13)
                                                                                                            End If
                                                                                                        Next Cont13
                                                                                                        Distanza = Distanza - MatriceDistanze(Cont11, Cont12)
                                                                                                    End If
                                                                                                Next Cont12
                                                                                                Distanza = Distanza - MatriceDistanze(Cont10, Cont11)
                                                                                            End If
                                                                                        Next Cont11
                                                                                        Distanza = Distanza - MatriceDistanze(Cont9, Cont10)
                                                                                    End If
                                                                                Next Cont10
                                                                                Distanza = Distanza - MatriceDistanze(Cont8, Cont9)
                                                                            End If
                                                                        Next Cont9
                                                                        Distanza = Distanza - MatriceDistanze(Cont7, Cont8)
                                                                    End If
                                                                Next Cont8
                                                                Distanza = Distanza - MatriceDistanze(Cont6, Cont7)
                                                            End If
                                                        Next Cont7
                                                        Distanza = Distanza - MatriceDistanze(Cont5, Cont6)
                                                    End If
                                                Next Cont6
                                                Distanza = Distanza - MatriceDistanze(Cont4, Cont5)
                                            End If
                                        Next Cont5
                                        Distanza = Distanza - MatriceDistanze(Cont3, Cont4)
                                    End If
                                Next Cont4
                                Distanza = Distanza - MatriceDistanze(Cont2, Cont3)
                            End If
                        Next Cont3
                        Distanza = Distanza - MatriceDistanze(Cont1, Cont2)
                    End If
                Next Cont2
            End If
        Next Cont1

' Final report for 13 cities, as in Smart12, with letters A to M.
Tourot:
        Contcount3 = Contcount + Contcount2
        If Bol = True Then
            S = ""
            Towrn = ""
            For j = 1 To 13

                ' City k becomes the character at offset k - 1; city 13 gives M.
                S = AlfaNumerico.Substring((Bestourmin(j) - 1), 1)
                Towrn = Towrn & S
            Next
            ' 14 characters once the first letter is repeated.
            Towrn = Towrn & Towrn.Substring(0, 1)
            If Inglese = False Then
                MessageBox.Show("TOUR OTTIMALE TROVATO E VERIFICATO!")
                Me.Label3.Text = "IL TOUR OTTIMALE VERIFICATO è di: " & Distva & " Km." & vbNewLine &
                "La sequenza delle 13 città è: " & Towrn
                Label2.Text = "Ho elaborato in tutto " & Contcount3 & " Permutazioni dei vertici."
            Else
                MessageBox.Show("OPTIMAL TOUR FOUND AND VERIFIED!")
                Me.Label3.Text = "THE OPTIMAL TOUR VERIFIED is long: " & Distva & " Km." & vbNewLine &
                "The sequence of the 13 cities is: " & Towrn
                Label2.Text = "I calculated in all " & Contcount3 & " Permutations of the vertices."
            End If

        ElseIf Inglese = False Then
            Label2.Text = "Ho elaborato in tutto " & Contcount3 & " Permutazioni dei vertici." & vbNewLine &
                    "Purtroppo non ho trovato alcun Tour tra le 13 città!"
        Else
            Label2.Text = "I calculated in all " & Contcount3 & " Permutations of the vertices." & vbNewLine &
                    "Unfortunately I didn't find any Tour between the 13 cities!"
        End If
    End Sub 'TSP 13 Città (FINE)

    ''' <summary>
    ''' 14-city version: 91 pairs are ranked, bounds cover positions 1 to 13 (H7 added), and each
    ''' pass has one more nested level. Flow and restart rule are identical to Smart12 and Smart13.
    ''' </summary>
    Private Sub Smart14() 'TSP 14 Città (INI)
        Dim i As Integer
        Dim tri As Integer
        Dim j As Integer
        Dim deltaj As Integer
        ' 91 = 14 x 13 / 2 pairs, stored shortest first.
        Dim ArrayD14(0 To 91) As Integer
        Dim ArrayD14Ind(0 To 91, 0 To 1) As Integer
        Dim Distva As Integer
        Dim Bol As Boolean
        ' Positions 1 to 14 of the best, first-pass and second-pass orderings.
        Dim Bestourmin(0 To 14) As Integer
        Dim Towrnt As String
        Dim AlfaNumerico As String
        AlfaNumerico = "ABCDEFGHIJKLMN"
        Dim DistM(0 To 14) As Integer
        Dim DistM2(0 To 14) As Integer
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""

        ' Clears the flags for indices 0 to 14.
        For i = 0 To 14
            For j = 0 To 14
                MatriceAppoggio(i, j) = 0
            Next j
        Next i
        'Azzera array per memorizzare 91 distanze di 14!/2!(14-2)!
        For i = 0 To 91
            ArrayD14Ind(i, 0) = 0
            ArrayD14Ind(i, 1) = 0
        Next i
        For i = 0 To 91
            ArrayD14(i) = 0
        Next i

        'DIMOSTRAZIONE DEL Kb: PRIMA DELLA 1^ PERMUTAZIONE DELLA FORZA BRUTA.
        For tri = 1 To 91
            Dim VIndic, Soll, Vold, Hold As Integer
            ' Ranking over 14 cities. The basic-table ties at 50 resolve as in Smart13, and pair
            ' 6-14 ties with 1-11 at 58; 1-11 comes first in row order, so it takes the earlier
            ' slot.
            VIndic = 100000
            For i = 1 To 14
                For j = 1 To 14
                    If j > i Then
                        If MatriceAppoggio(i, j) = 0 Then
                            Soll = MatriceDistanze(i, j)
                            If Soll < VIndic Then
                                VIndic = Soll
                                Vold = i
                                Hold = j
                            End If
                        End If
                    End If
                Next j
            Next i

            ArrayD14Ind(tri, 0) = Vold
            ArrayD14Ind(tri, 1) = Hold
            MatriceAppoggio(Vold, Hold) = 1
            ArrayD14(tri) = VIndic
        Next tri
        ' The sum of the 14 shortest pairs and, from slots 78 to 91, the sum of the 14 longest
        ' bound every 14-city tour.
        TourIpMin = 0
        For i = 1 To 14
            TourIpMin = TourIpMin + ArrayD14(i)
        Next i
        TourIpMax = 0
        For i = 78 To 91
            TourIpMax = TourIpMax + ArrayD14(i)
        Next i
        If Inglese = False Then
            Label4.Text = "Intervallo teorico di Lunghezze del Tour: Min. " & TourIpMin & " Km" &
    " --- Max. " & TourIpMax & " Km"
        Else
            Label4.Text = "Theorical Interval of length of the Tour: Min. " & TourIpMin & " Km" &
    " --- Max. " & TourIpMax & " Km"
        End If

        'Ciclo principale per Ipotizzare sulla base del Tour minimo di partenza.
        Distva = 100000

        ' Fourteen first-pass counters, thirteen bounds and fourteen second-pass counters.
        Dim Cont1, Cont2, Cont3, Cont4, Cont5, Cont6, Cont7, Cont8, Cont9, Cont10, Cont11, Cont12, Cont13, Cont14 As Integer
        Dim H1, V2, H2, V3, H3, V4, H4, V5, H5, V6, H6, V7, H7 As Integer
        Dim Cont22, Cont23, Cont24, Cont25, Cont26, Cont27, Cont28, Cont29, Cont30, Cont31, Cont32, Cont33, Cont34, Cont35 As Integer
        Dim Contcount, Contcount2, Contcount3 As Integer
        Dim Distanz, Distanza As Integer
        Dim S As String
        Dim Towrn As String
        Contcount = 0
        Contcount2 = 0
        Contcount3 = 0
        Bol = False
        H1 = 0
        V2 = 0
        H2 = 0
        V3 = 0
        H3 = 0
        V4 = 0
        H4 = 0
        V5 = 0
        H5 = 0
        V6 = 0
        H6 = 0
        V7 = 0
        ' H7 is the bound for position 13.
        H7 = 0
' Restart point; the bounds are the only change since the last run.
TOURMI:
        'Riazzeramento.
        For i = 0 To 14 'Var. temp. soluzione per 1 sola permutazione TSP.
            DistM(i) = 0
        Next i
        ' Same bound rule as the smaller sizes.
        For Cont1 = 1 To 14 'Prima lettera di ricerca successiva.
            If Cont1 >= H1 Then
                DistM(1) = Cont1 'Primo cammino parziale (A.p.)
                Distanza = 0
                deltaj = Cont1
                For Cont2 = 1 To 14
                    If Cont2 >= V2 AndAlso Cont2 <> Cont1 Then
                        Distanza = Distanza + MatriceDistanze(Cont1, Cont2)
                        DistM(2) = Cont2
                        For Cont3 = 1 To 14
                            If Cont3 >= H2 AndAlso Not (Cont3 = Cont2 Or Cont3 = Cont1) Then
                                Distanza = Distanza + MatriceDistanze(Cont2, Cont3)
                                DistM(3) = Cont3
                                For Cont4 = 1 To 14
                                    If Cont4 >= V3 AndAlso Not (Cont4 = Cont3 Or Cont4 = Cont2 Or Cont4 = Cont1) Then
                                        Distanza = Distanza + MatriceDistanze(Cont3, Cont4)
                                        DistM(4) = Cont4
                                        For Cont5 = 1 To 14
                                            If Cont5 >= H3 AndAlso Not (Cont5 = Cont4 Or Cont5 = Cont3 Or Cont5 = Cont2 Or Cont5 = Cont1) Then
                                                Distanza = Distanza + MatriceDistanze(Cont4, Cont5)
                                                DistM(5) = Cont5
                                                For Cont6 = 1 To 14
                                                    If Cont6 >= V4 AndAlso Not (Cont6 = Cont5 Or Cont6 = Cont4 Or Cont6 = Cont3 Or Cont6 = Cont2 Or Cont6 = Cont1) Then
                                                        Distanza = Distanza + MatriceDistanze(Cont5, Cont6)
                                                        DistM(6) = Cont6
                                                        For Cont7 = 1 To 14
                                                            If Cont7 >= H4 AndAlso Not (Cont7 = Cont6 Or Cont7 = Cont5 Or Cont7 = Cont4 Or Cont7 = Cont3 Or Cont7 = Cont2 Or Cont7 = Cont1) Then
                                                                Distanza = Distanza + MatriceDistanze(Cont6, Cont7)
                                                                DistM(7) = Cont7
                                                                For Cont8 = 1 To 14
                                                                    If Cont8 >= V5 AndAlso Not (Cont8 = Cont7 Or Cont8 = Cont6 Or Cont8 = Cont5 Or Cont8 = Cont4 Or Cont8 = Cont3 Or Cont8 = Cont2 Or Cont8 = Cont1) Then
                                                                        Distanza = Distanza + MatriceDistanze(Cont7, Cont8)
                                                                        DistM(8) = Cont8
                                                                        For Cont9 = 1 To 14
                                                                            If Cont9 >= H5 AndAlso Not (Cont9 = Cont8 Or Cont9 = Cont7 Or Cont9 = Cont6 Or Cont9 = Cont5 Or Cont9 = Cont4 Or Cont9 = Cont3 Or Cont9 = Cont2 Or Cont9 = Cont1) Then
                                                                                Distanza = Distanza + MatriceDistanze(Cont8, Cont9)
                                                                                DistM(9) = Cont9
                                                                                For Cont10 = 1 To 14
                                                                                    If Cont10 >= V6 AndAlso Not (Cont10 = Cont9 Or Cont10 = Cont8 Or Cont10 = Cont7 Or Cont10 = Cont6 Or Cont10 = Cont5 Or Cont10 = Cont4 Or Cont10 = Cont3 Or Cont10 = Cont2 Or Cont10 = Cont1) Then
                                                                                        Distanza = Distanza + MatriceDistanze(Cont9, Cont10)
                                                                                        DistM(10) = Cont10
                                                                                        For Cont11 = 1 To 14
                                                                                            If Cont11 >= H6 AndAlso Not (Cont11 = Cont10 Or Cont11 = Cont9 Or Cont11 = Cont8 Or Cont11 = Cont7 Or Cont11 = Cont6 Or Cont11 = Cont5 Or Cont11 = Cont4 Or Cont11 = Cont3 Or Cont11 = Cont2 Or Cont11 = Cont1) Then
                                                                                                Distanza = Distanza + MatriceDistanze(Cont10, Cont11)
                                                                                                DistM(11) = Cont11
                                                                                                For Cont12 = 1 To 14
                                                                                                    If Cont12 >= V7 AndAlso Not (Cont12 = Cont11 Or Cont12 = Cont10 Or Cont12 = Cont9 Or Cont12 = Cont8 Or Cont12 = Cont7 Or Cont12 = Cont6 Or Cont12 = Cont5 Or Cont12 = Cont4 Or Cont12 = Cont3 Or Cont12 = Cont2 Or Cont12 = Cont1) Then
                                                                                                        Distanza = Distanza + MatriceDistanze(Cont11, Cont12)
                                                                                                        DistM(12) = Cont12
                                                                                                        For Cont13 = 1 To 14
                                                                                                            If Cont13 >= H7 AndAlso Not (Cont13 = Cont12 Or Cont13 = Cont11 Or Cont13 = Cont10 Or Cont13 = Cont9 Or Cont13 = Cont8 Or Cont13 = Cont7 Or Cont13 = Cont6 Or Cont13 = Cont5 Or Cont13 = Cont4 Or Cont13 = Cont3 Or Cont13 = Cont2 Or Cont13 = Cont1) Then
                                                                                                                Distanza = Distanza + MatriceDistanze(Cont12, Cont13)
                                                                                                                DistM(13) = Cont13
                                                                                                                For Cont14 = 1 To 14
                                                                                                                    ' Position 14: the single unused city, plus the
                                                                                                                    ' closing edge back to Cont1.
                                                                                                                    If Not (Cont14 = Cont13 Or Cont14 = Cont12 Or Cont14 = Cont11 Or Cont14 = Cont10 Or Cont14 = Cont9 Or Cont14 = Cont8 Or Cont14 = Cont7 Or Cont14 = Cont6 Or Cont14 = Cont5 Or Cont14 = Cont4 Or Cont14 = Cont3 Or Cont14 = Cont2 Or Cont14 = Cont1) Then
                                                                                                                        Distanza = Distanza + MatriceDistanze(Cont13, Cont14) + MatriceDistanze(Cont1, Cont14)
                                                                                                                        DistM(14) = Cont14
                                                                                                                        Contcount = Contcount + 1
                                                                                                                        ' A strict improvement triggers the second pass.
                                                                                                                        If Distanza < Distva Then
                                                                                                                            Bol = True
                                                                                                                            Distva = Distanza
                                                                                                                            For i = 1 To 14
                                                                                                                                'Memorizza il Tour minimo trovato
                                                                                                                                Bestourmin(i) = DistM(i)
                                                                                                                            Next i
                                                                                                                            Contcount3 = Contcount + Contcount2
                                                                                                                            If MessaggiOk = True Then
                                                                                                                                Towrnt = ""
                                                                                                                                For i = 1 To 14
                                                                                                                                    Towrnt = Towrnt & DistM(i) & "-"
                                                                                                                                Next
                                                                                                                                If deltaj = Cont1 Then
                                                                                                                                    deltaj = 1000
                                                                                                                                    If Inglese = False Then
                                                                                                                                        ' The percentage shown is Cont1 times 6.67; for
                                                                                                                                        ' example, Cont1 = 5 gives 33.35.
                                                                                                                                        MessageBox.Show("Ho elaborato " & Contcount3 & " Permutazioni dei vertici, cioè il " & (Cont1 * 6.67) & "%" & vbNewLine &
                                                                                                                                            "QUINDI, HO SCOPERTO UN NUOVO TOUR OTTIMALE! " & Towrnt & " lungo " & Distva & " Km.")
                                                                                                                                        Form2.Label1.Text = "Ipotizzo che il miglior TOUR IDEALE finora sia lungo " & Distva & " Km" & vbNewLine &
                                                                                                                                            "e la sequenza delle città è " & Towrnt
                                                                                                                                        Form2.Button2.Text = "CONTINUA LA RICERCA"
                                                                                                                                        Label2.Text = "Ipotizzo che il miglior TOUR IDEALE finora sia lungo " & Distva & " Km" & vbNewLine &
                                                                                                                                            "e la sequenza delle città è " & Towrnt
                                                                                                                                    Else
                                                                                                                                        MessageBox.Show("I have calculated " & Contcount3 & " Permutations of the vertices, that is " & (Cont1 * 6.67) & "%" & vbNewLine &
                                                                                                                                            "THEREFORE, I DISCOVERED A NEW OPTIMAL TOUR! " & Towrnt & " long " & Distva & " Km.")
                                                                                                                                        Form2.Label1.Text = "I suppose that the best IDEAL TOUR up to now was long " & Distva & " Km" & vbNewLine &
                                                                                                                                            "and the sequence of the cities is " & Towrnt
                                                                                                                                        Form2.Button2.Text = "KEEP SEARCHING"
                                                                                                                                        Label2.Text = "I suppose that the best IDEAL TOUR up to now was long " & Distva & " Km" & vbNewLine &
                                                                                                                                            "and the sequence of the cities is " & Towrnt
                                                                                                                                    End If

                                                                                                                                    ' Holds the search until Form2 is closed.
                                                                                                                                    Form2.ShowDialog()
                                                                                                                                End If
                                                                                                                            End If
                                                                                                                            Cont22 = Cont1
                                                                                                                            Cont23 = Cont2
                                                                                                                            Cont24 = Cont3
                                                                                                                            Cont25 = Cont4
                                                                                                                            Cont26 = Cont5
                                                                                                                            Cont27 = Cont6
                                                                                                                            Cont28 = Cont7
                                                                                                                            Cont29 = Cont8
                                                                                                                            Cont30 = Cont9
                                                                                                                            Cont31 = Cont10
                                                                                                                            Cont32 = Cont11
                                                                                                                            Cont33 = Cont12
                                                                                                                            Cont34 = Cont13
                                                                                                                            Cont35 = Cont14 + 1
                                                                                                                            'Seconda ricerca: verifica che non esista un Tour più corto.
                                                                                                                            For i = 0 To 14
                                                                                                                                DistM2(i) = 0
                                                                                                                            Next i
                                                                                                                            ' Second pass over 14 cities, pruning any path that
                                                                                                                            ' reaches Distva.
                                                                                                                            For Cont22 = 1 To 14
                                                                                                                                Distanz = 0
                                                                                                                                DistM2(1) = Cont22
                                                                                                                                For Cont23 = 1 To 14
                                                                                                                                    If Cont23 <> Cont22 Then
                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont22, Cont23)
                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont22, Cont23)
                                                                                                                                        Else
                                                                                                                                            DistM2(2) = Cont23
                                                                                                                                            For Cont24 = 1 To 14
                                                                                                                                                If Not (Cont24 = Cont23 Or Cont24 = Cont22) Then
                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont23, Cont24)
                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont23, Cont24)
                                                                                                                                                    Else
                                                                                                                                                        DistM2(3) = Cont24
                                                                                                                                                        For Cont25 = 1 To 14
                                                                                                                                                            If Cont25 = Cont24 Or Cont25 = Cont23 Or Cont25 = Cont22 Then Exit For
                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont24, Cont25)
                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont24, Cont25)
                                                                                                                                                            Else
                                                                                                                                                                DistM2(4) = Cont25
                                                                                                                                                                For Cont26 = 1 To 14
                                                                                                                                                                    If Not (Cont26 = Cont25 Or Cont26 = Cont24 Or Cont26 = Cont23 Or Cont26 = Cont22) Then
                                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont25, Cont26)
                                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont25, Cont26)
                                                                                                                                                                        Else
                                                                                                                                                                            DistM2(5) = Cont26
                                                                                                                                                                            For Cont27 = 1 To 14
                                                                                                                                                                                If Not (Cont27 = Cont26 Or Cont27 = Cont25 Or Cont27 = Cont24 Or Cont27 = Cont23 Or Cont27 = Cont22) Then
                                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                                    Else
                                                                                                                                                                                        DistM2(6) = Cont27
                                                                                                                                                                                        For Cont28 = 1 To 14
                                                                                                                                                                                            If Not (Cont28 = Cont27 Or Cont28 = Cont26 Or Cont28 = Cont25 Or Cont28 = Cont24 Or Cont28 = Cont23 Or Cont28 = Cont22) Then
                                                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                                Else
                                                                                                                                                                                                    DistM2(7) = Cont28
                                                                                                                                                                                                    For Cont29 = 1 To 14
                                                                                                                                                                                                        If Not (Cont29 = Cont28 Or Cont29 = Cont27 Or Cont29 = Cont26 Or Cont29 = Cont25 Or Cont29 = Cont24 Or Cont29 = Cont23 Or Cont29 = Cont22) Then
                                                                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                                            Else
                                                                                                                                                                                                                DistM2(8) = Cont29
                                                                                                                                                                                                                For Cont30 = 1 To 14
                                                                                                                                                                                                                    If Not (Cont30 = Cont29 Or Cont30 = Cont28 Or Cont30 = Cont27 Or Cont30 = Cont26 Or Cont30 = Cont25 Or Cont30 = Cont24 Or Cont30 = Cont23 Or Cont30 = Cont22) Then
                                                                                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                                        Else
                                                                                                                                                                                                                            DistM2(9) = Cont30
                                                                                                                                                                                                                            For Cont31 = 1 To 14
                                                                                                                                                                                                                                If Not (Cont31 = Cont30 Or Cont31 = Cont29 Or Cont31 = Cont28 Or Cont31 = Cont27 Or Cont31 = Cont26 Or Cont31 = Cont25 Or Cont31 = Cont24 Or Cont31 = Cont23 Or Cont31 = Cont22) Then
                                                                                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                                    Else
                                                                                                                                                                                                                                        DistM2(10) = Cont31
                                                                                                                                                                                                                                        For Cont32 = 1 To 14
                                                                                                                                                                                                                                            If Not (Cont32 = Cont31 Or Cont32 = Cont30 Or Cont32 = Cont29 Or Cont32 = Cont28 Or Cont32 = Cont27 Or Cont32 = Cont26 Or Cont32 = Cont25 Or Cont32 = Cont24 Or Cont32 = Cont23 Or Cont32 = Cont22) Then
                                                                                                                                                                                                                                                Distanz = Distanz + MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                                If Distanz >= Distva Then
                                                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                                Else
                                                                                                                                                                                                                                                    DistM2(11) = Cont32
                                                                                                                                                                                                                                                    For Cont33 = 1 To 14
                                                                                                                                                                                                                                                        If Not (Cont33 = Cont32 Or Cont33 = Cont31 Or Cont33 = Cont30 Or Cont33 = Cont29 Or Cont33 = Cont28 Or Cont33 = Cont27 Or Cont33 = Cont26 Or Cont33 = Cont25 Or Cont33 = Cont24 Or Cont33 = Cont23 Or Cont33 = Cont22) Then
                                                                                                                                                                                                                                                            Distanz = Distanz + MatriceDistanze(Cont32, Cont33)
                                                                                                                                                                                                                                                            If Distanz >= Distva Then
                                                                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont32, Cont33)
                                                                                                                                                                                                                                                            Else
                                                                                                                                                                                                                                                                DistM2(12) = Cont33
                                                                                                                                                                                                                                                                For Cont34 = 1 To 14
                                                                                                                                                                                                                                                                    If Not (Cont34 = Cont33 Or Cont34 = Cont32 Or Cont34 = Cont31 Or Cont34 = Cont30 Or Cont34 = Cont29 Or Cont34 = Cont28 Or Cont34 = Cont27 Or Cont34 = Cont26 Or Cont34 = Cont25 Or Cont34 = Cont24 Or Cont34 = Cont23 Or Cont34 = Cont22) Then
                                                                                                                                                                                                                                                                        Distanz = Distanz + MatriceDistanze(Cont33, Cont34)
                                                                                                                                                                                                                                                                        If Distanz >= Distva Then
                                                                                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont33, Cont34)
                                                                                                                                                                                                                                                                        Else
                                                                                                                                                                                                                                                                            DistM2(13) = Cont34
                                                                                                                                                                                                                                                                            For Cont35 = 1 To 14
                                                                                                                                                                                                                                                                                If Not (Cont35 = Cont34 Or Cont35 = Cont33 Or Cont35 = Cont32 Or Cont35 = Cont31 Or Cont35 = Cont30 Or Cont35 = Cont29 Or Cont35 = Cont28 Or Cont35 = Cont27 Or Cont35 = Cont26 Or Cont35 = Cont25 Or Cont35 = Cont24 Or Cont35 = Cont23 Or Cont35 = Cont22) Then
                                                                                                                                                                                                                                                                                    ' Final edge and closing edge, added together.
                                                                                                                                                                                                                                                                                    Distanz = Distanz + MatriceDistanze(Cont34, Cont35) + MatriceDistanze(Cont22, Cont35)
                                                                                                                                                                                                                                                                                    If Distanz >= Distva Then
                                                                                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont34, Cont35) - MatriceDistanze(Cont22, Cont35)
                                                                                                                                                                                                                                                                                    Else
                                                                                                                                                                                                                                                                                        DistM2(14) = Cont35
                                                                                                                                                                                                                                                                                        ' Reaching here means a tour shorter than Distva.
                                                                                                                                                                                                                                                                                        Contcount2 = Contcount2 + 1
                                                                                                                                                                                                                                                                                        If Distanz < Distva Then
                                                                                                                                                                                                                                                                                            ' Bounds for positions 1 to 13 from the second-pass
                                                                                                                                                                                                                                                                                            ' tour; the restarted first pass completes this tour
                                                                                                                                                                                                                                                                                            ' first.
                                                                                                                                                                                                                                                                                            H1 = Cont22
                                                                                                                                                                                                                                                                                            V2 = Cont23
                                                                                                                                                                                                                                                                                            H2 = Cont24
                                                                                                                                                                                                                                                                                            V3 = Cont25
                                                                                                                                                                                                                                                                                            H3 = Cont26
                                                                                                                                                                                                                                                                                            V4 = Cont27
                                                                                                                                                                                                                                                                                            H4 = Cont28
                                                                                                                                                                                                                                                                                            V5 = Cont29
                                                                                                                                                                                                                                                                                            H5 = Cont30
                                                                                                                                                                                                                                                                                            V6 = Cont31
                                                                                                                                                                                                                                                                                            H6 = Cont32
                                                                                                                                                                                                                                                                                            V7 = Cont33
                                                                                                                                                                                                                                                                                            H7 = Cont34
                                                                                                                                                                                                                                                                                            GoTo TOURMI
                                                                                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont34, Cont35) - MatriceDistanze(Cont22, Cont35)
                                                                                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                                                                            Next Cont35
                                                                                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont33, Cont34)
                                                                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                                                                Next Cont34
                                                                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont32, Cont33)
                                                                                                                                                                                                                                                            End If
                                                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                                                    Next Cont33
                                                                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont31, Cont32)
                                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                                            End If
                                                                                                                                                                                                                                        Next Cont32
                                                                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont30, Cont31)
                                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                                End If
                                                                                                                                                                                                                            Next Cont31
                                                                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont29, Cont30)
                                                                                                                                                                                                                        End If
                                                                                                                                                                                                                    End If
                                                                                                                                                                                                                Next Cont30
                                                                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont28, Cont29)
                                                                                                                                                                                                            End If
                                                                                                                                                                                                        End If
                                                                                                                                                                                                    Next Cont29
                                                                                                                                                                                                    Distanz = Distanz - MatriceDistanze(Cont27, Cont28)
                                                                                                                                                                                                End If
                                                                                                                                                                                            End If
                                                                                                                                                                                        Next Cont28
                                                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont26, Cont27)
                                                                                                                                                                                    End If
                                                                                                                                                                                End If
                                                                                                                                                                            Next Cont27
                                                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont25, Cont26)
                                                                                                                                                                        End If
                                                                                                                                                                    End If
                                                                                                                                                                Next Cont26
                                                                                                                                                                Distanz = Distanz - MatriceDistanze(Cont24, Cont25)
                                                                                                                                                            End If
                                                                                                                                                        Next Cont25
                                                                                                                                                        Distanz = Distanz - MatriceDistanze(Cont23, Cont24)
                                                                                                                                                    End If
                                                                                                                                                End If
                                                                                                                                            Next Cont24
                                                                                                                                            Distanz = Distanz - MatriceDistanze(Cont22, Cont23)
                                                                                                                                        End If
                                                                                                                                    End If
                                                                                                                                Next Cont23
                                                                                                                            Next Cont22

                                                                                                                            ' Nothing shorter was found, so the stored tour is
                                                                                                                            ' reported.
                                                                                                                            GoTo Tourot
                                                                                                                        End If
                                                                                                                        ' Backtracks both edges added at the last position.
                                                                                                                        Distanza = Distanza - MatriceDistanze(Cont13, Cont14) - MatriceDistanze(Cont1, Cont14)
                                                                                                                    End If
                                                                                                                Next Cont14
                                                                                                                Distanza = Distanza - MatriceDistanze(Cont12, Cont13)
                                                                                                            End If
                                                                                                        Next Cont13
                                                                                                        Distanza = Distanza - MatriceDistanze(Cont11, Cont12)
                                                                                                    End If
                                                                                                Next Cont12
                                                                                                Distanza = Distanza - MatriceDistanze(Cont10, Cont11)
                                                                                            End If
                                                                                        Next Cont11
                                                                                        Distanza = Distanza - MatriceDistanze(Cont9, Cont10)
                                                                                    End If
                                                                                Next Cont10
                                                                                Distanza = Distanza - MatriceDistanze(Cont8, Cont9)
                                                                            End If
                                                                        Next Cont9
                                                                        Distanza = Distanza - MatriceDistanze(Cont7, Cont8)
                                                                    End If
                                                                Next Cont8
                                                                Distanza = Distanza - MatriceDistanze(Cont6, Cont7)
                                                            End If
                                                        Next Cont7
                                                        Distanza = Distanza - MatriceDistanze(Cont5, Cont6)
                                                    End If
                                                Next Cont6
                                                Distanza = Distanza - MatriceDistanze(Cont4, Cont5)
                                            End If
                                        Next Cont5
                                        Distanza = Distanza - MatriceDistanze(Cont3, Cont4)
                                    End If
                                Next Cont4
                                Distanza = Distanza - MatriceDistanze(Cont2, Cont3)
                            End If
                        Next Cont3
                        Distanza = Distanza - MatriceDistanze(Cont1, Cont2)
                    End If
                Next Cont2
            End If
        Next Cont1

' Final report for 14 cities, with letters A to N.
Tourot:
        Contcount3 = Contcount + Contcount2
        If Bol = True Then
            S = ""
            Towrn = ""
            For j = 1 To 14
                S = AlfaNumerico.Substring((Bestourmin(j) - 1), 1)
                Towrn = Towrn & S
            Next
            ' 15 characters including the repeated first letter.
            Towrn = Towrn & Towrn.Substring(0, 1)
            If Inglese = False Then
                MessageBox.Show("TOUR OTTIMALE TROVATO E VERIFICATO!")
                Me.Label3.Text = "IL TOUR OTTIMALE VERIFICATO è di: " & Distva & " Km." & vbNewLine &
                "La sequenza delle 14 città è: " & Towrn
                Label2.Text = "Ho elaborato in tutto " & Contcount3 & " Permutazioni dei vertici."
            Else
                MessageBox.Show("OPTIMAL TOUR FOUND AND VERIFIED!")
                Me.Label3.Text = "THE OPTIMAL TOUR VERIFIED is long: " & Distva & " Km." & vbNewLine &
                "The sequence of the 14 cities is: " & Towrn
                Label2.Text = "I calculated in all " & Contcount3 & " Permutations of the vertices."
            End If

        ElseIf Inglese = False Then
            Label2.Text = "Ho elaborato in tutto " & Contcount3 & " Permutazioni dei vertici." & vbNewLine &
                    "Purtroppo non ho trovato alcun Tour tra le 14 città!"
        Else
            Label2.Text = "I calculated in all " & Contcount3 & " Permutations of the vertices." & vbNewLine &
                    "Unfortunately I didn't find any Tour between the 14 cities!"
        End If
    End Sub 'TSP 14 Città (FINE)

End Class
