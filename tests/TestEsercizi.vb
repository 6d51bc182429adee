Imports OrdineTemporale3

Public Class TestEsercizi
    ''' <summary>
    ''' xUnit builds a new instance for each test, so CreaStorie runs again before every test.
    ''' </summary>
    Public Sub New()
        CreaStorie()
    End Sub

    ''' <summary>
    ''' What a finished exercise shows: the pictures in time order above, none below, one right
    ''' answer, Avanti enabled and the story's movie.
    ''' </summary>
    Private Shared Function Finito(ByVal Modulo As Form, ByVal Numeri As IEnumerable(Of Integer)) As String
        ' The movie number comes from the story of the first picture in the "Ferma" row, so the
        ' expected text follows whichever story was drawn.
        Dim StoriaMostrata As Integer = Storia(Riga(Modulo, "Ferma")(0).Image)
        ' For example, pictures numbered 3, 1, 2 from story 7 give "1 2 3 | 0 below | Esatti 1,
        ' Errati 0 | Avanti True | 07.swf"; the format "00" pads the story to two digits.
        Return String.Join(" ", Numeri.OrderBy(Function(N) N)) & " | 0 below | Esatti 1, Errati 0 | Avanti True | " & StoriaMostrata.ToString("00") & ".swf"
    End Function

    <Fact>
    Public Sub TrePerTrascinamentoInOrdineQualsiasi()
        Imposta(0, False)
        Dim Atteso As String = "", Visto As String = ""
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button1.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina3)()
                           Dim Pezzi = DaMettere(Modulo)
                           ' The numbers are read before any move, so Finito receives the full set
                           ' of the story's pictures.
                           Dim Numeri = Pezzi.Select(Function(Pezzo) Numero(Pezzo.Image)).ToList()
                           ' Drags run from the last slot back to the first, and each picture goes
                           ' to the slot with its own index in Pezzi; the test expects this to
                           ' succeed even though placement is not in time order.
                           For Posto As Integer = Pezzi.Count - 1 To 0 Step -1
                               Trascina(Modulo, Pezzi(Posto), Riga(Modulo, "Ferma")(Posto))
                           Next
                           Atteso = Finito(Modulo, Numeri)
                           Visto = Stato(Modulo)
                       End Sub)
        Assert.Equal(Atteso, Visto)
    End Sub

    <Fact>
    Public Sub QuattroPerClicInOrdine()
        Imposta(0, True)
        Dim Atteso As String = "", Visto As String = ""
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button2.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina4)()
                           Dim Pezzi = DaMettere(Modulo)
                           ' The clicks follow the order of Pezzi, which the test treats as the
                           ' correct time order.
                           Pezzi.ForEach(AddressOf Clicca)
                           Atteso = Finito(Modulo, Pezzi.Select(Function(Pezzo) Numero(Pezzo.Image)))
                           Visto = Stato(Modulo)
                       End Sub)
        Assert.Equal(Atteso, Visto)
    End Sub

    ''' <summary>
    ''' TipoInput 1: space moves the frame, return confirms; return after the end starts the next
    ''' story.
    ''' </summary>
    <Fact>
    Public Sub CinqueConSpazioEInvio()
        Imposta(1, False)
        Dim Atteso As String = "", Visto As String = "", Dopo As String = ""
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button3.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina5)()
                           Dim Numeri = DaMettere(Modulo).Select(Function(Pezzo) Numero(Pezzo.Image)).ToList()
                           ' The cap of 30 key presses bounds the loop if the exercise never
                           ' empties; it stops as soon as nothing is left to place.
                           For Volta As Integer = 1 To 30
                               If DaMettere(Modulo).Count = 0 Then Exit For
                               ' Return is sent only when the frame is on the next expected
                               ' picture, so no error is counted and Errati stays 0.
                               Tasto(Modulo, If(Inquadrata(Modulo) Is DaMettere(Modulo)(0), Keys.Return, Keys.Space))
                           Next
                           Atteso = Finito(Modulo, Numeri)
                           Visto = Stato(Modulo)
                           ' A further Return after completion is expected to load a new story:
                           ' five empty slots, five pictures below and Avanti off, while the
                           ' counts carry over.
                           Tasto(Modulo, Keys.Return)
                           Dopo = Stato(Modulo)
                       End Sub)
        Assert.Equal(Atteso, Visto)
        Assert.Equal("0 0 0 0 0 | 5 below | Esatti 1, Errati 0 | Avanti False | no movie", Dopo)
    End Sub

    <Fact>
    Public Sub TrascinataSulPostoSbagliatoContaErroreENonMetteNulla()
        Imposta(0, False)
        Dim Visti As New List(Of String)
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button2.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina4)()
                           Dim Pezzi = DaMettere(Modulo)
                           Dim Ferme = Riga(Modulo, "Ferma")
                           ' The first drag is wrong, so Errati becomes 1 and nothing is placed.
                           ' The second places the first picture, leaving 3 below. The third
                           ' targets the slot already taken and is expected to change nothing, not
                           ' even Errati.
                           Trascina(Modulo, Pezzi(1), Ferme(0))
                           Visti.Add(Stato(Modulo))
                           Trascina(Modulo, Pezzi(0), Ferme(0))
                           Visti.Add(Stato(Modulo))
                           Trascina(Modulo, Pezzi(1), Ferme(0))
                           Visti.Add(Stato(Modulo))
                           Visti.Add(String.Join(" ", Pezzi.Select(Function(Pezzo) Numero(Pezzo.Image))))
                       End Sub)
        ' Visti(3) holds the picture numbers read at the end, so the expected strings can use the
        ' first picture's number without knowing which story was drawn.
        Dim Numeri As String() = Visti(3).Split(" "c)
        Assert.Equal({"0 0 0 0 | 4 below | Esatti 0, Errati 1 | Avanti False | no movie",
                      Numeri(0) & " 0 0 0 | 3 below | Esatti 0, Errati 1 | Avanti False | no movie",
                      Numeri(0) & " 0 0 0 | 3 below | Esatti 0, Errati 1 | Avanti False | no movie"}, Visti.Take(3))
    End Sub

    <Fact>
    Public Sub ClicFuoriOrdineContaErroreENonMetteNulla()
        Imposta(0, True)
        Dim Visti As New List(Of String)
        Dim Primo As Integer
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button1.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina3)()
                           Dim Pezzi = DaMettere(Modulo)
                           Primo = Numero(Pezzi(0).Image)
                           ' Clicking the third picture first is out of order: one error and no
                           ' slot filled. The next click, on the correct first picture, fills slot
                           ' one.
                           Clicca(Pezzi(2))
                           Visti.Add(Stato(Modulo))
                           Clicca(Pezzi(0))
                           Visti.Add(Stato(Modulo))
                       End Sub)
        Assert.Equal({"0 0 0 | 3 below | Esatti 0, Errati 1 | Avanti False | no movie",
                      Primo & " 0 0 | 2 below | Esatti 0, Errati 1 | Avanti False | no movie"}, Visti)
    End Sub

    ''' <summary>
    ''' TipoInput 3: the arrows move the frame, wrapping at both ends and passing over the pictures
    ''' already placed.
    ''' </summary>
    <Fact>
    Public Sub LaCorniceSaltaIPostiPresiEGiraAiBordi()
        Imposta(3, False)
        Dim Posti As New List(Of Integer)
        Dim Preso As Integer
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button3.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina5)()
                           Dim Mobili = Riga(Modulo, "Mobile")
                           ' Index of the framed picture in the "Mobile" row, or -1 when no
                           ' picture is framed.
                           Dim Posto = Function() Mobili.IndexOf(Inquadrata(Modulo))
                           Posti.Add(Posto())
                           Tasto(Modulo, Keys.Left)
                           Posti.Add(Posto())
                           Tasto(Modulo, Keys.Right)
                           Posti.Add(Posto())
                           ' The next expected picture is found, the frame is moved right onto it
                           ' in at most five presses, and Return confirms it.
                           Preso = Mobili.IndexOf(DaMettere(Modulo)(0))
                           For Volta As Integer = 1 To 5
                               If Posto() <> Preso Then Tasto(Modulo, Keys.Right)
                           Next
                           Tasto(Modulo, Keys.Return)
                           ' Four Left presses from the confirmed spot sample four positions,
                           ' which are expected to skip the placed picture and all differ.
                           For Volta As Integer = 1 To 4
                               Posti.Add(Posto())
                               Tasto(Modulo, Keys.Left)
                           Next
                       End Sub)
        ' The frame starts at 0; Left wraps it to 4, the last of five, and Right wraps it back to
        ' 0.
        Assert.Equal({0, 4, 0}, Posti.Take(3))
        Assert.DoesNotContain(Preso, Posti.Skip(3))
        Assert.Equal(4, Posti.Skip(3).Distinct().Count())
    End Sub

    ''' <summary>
    ''' TipoInput 2: the frame moves by itself; held space stops it, and its release confirms the
    ''' picture under it and starts the frame again.
    ''' </summary>
    <Fact>
    Public Sub LaScansioneSiMuoveDaSolaESiFermaConLoSpazio()
        Imposta(2, False, 1)
        Dim Posti As New List(Of PictureBox)
        Dim Modulo As Form = Nothing
        Dim Atteso As String = "", Visto As String = ""
        Dim Fermo As PictureBox = Nothing
        ' Each Guarda is its own step, so each sample falls on a separate timer tick, at least 150
        ' ms after the previous one.
        Dim Guarda As Action = Sub() Posti.Add(Inquadrata(Modulo))
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button1.PerformClick(),
                       Sub() Modulo = Aperta(Of formOrdina3)(), Guarda, Guarda, Guarda, Guarda,
                       Sub()
                           ' Only the key-down is sent, so the space stays held and the next four
                           ' samples are expected to find the frame stopped on Fermo.
                           Tasto(Modulo, Keys.Space, Su:=False)
                           Fermo = Inquadrata(Modulo)
                       End Sub, Guarda, Guarda, Guarda, Guarda,
                       Sub()
                           ' The expected outcome depends on where the frame stopped: on the next
                           ' picture it is placed with no error (2 below), otherwise nothing is
                           ' placed and one error is counted (3 below).
                           Dim Giusto As Boolean = Fermo Is DaMettere(Modulo)(0)
                           Atteso = If(Giusto, "2 below | Esatti 0, Errati 0", "3 below | Esatti 0, Errati 1")
                           ' Only the key-up is sent; this release is what confirms the framed
                           ' picture and lets the frame move again.
                           Tasto(Modulo, Keys.Space, Giu:=False)
                           Visto = DaMettere(Modulo).Count & " below | " & Conteggi(Modulo)
                       End Sub, Guarda, Guarda, Guarda, Guarda)
        ' More than one distinct framed picture across the first four ticks shows that the frame
        ' moved with no key pressed.
        Assert.True(Posti.Take(4).Distinct().Count() > 1)
        Assert.All(Posti.Skip(4).Take(4), Sub(Posto) Assert.Same(Fermo, Posto))
        Assert.Equal(Atteso, Visto)
        Assert.True(Posti.Skip(8).Distinct().Count() > 1)
    End Sub

    <Fact>
    Public Sub NessunaStoriaDelleUltimeQuattroTorna()
        Imposta(0, True)
        Dim Storie As New List(Of Integer)
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button1.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina3)()
                           ' Each of the twelve rounds records the story, finishes it by clicking
                           ' in order and presses Avanti to draw the next one.
                           For Volta As Integer = 1 To 12
                               Dim Pezzi = DaMettere(Modulo)
                               Storie.Add(Storia(Pezzi(0).Image))
                               Pezzi.ForEach(AddressOf Clicca)
                               Trova(Of Button)(Modulo, "PulsanteAvanti").PerformClick()
                           Next
                       End Sub)
        ' Every run of five consecutive rounds must hold five different stories; with twelve
        ' rounds Inizio goes from 0 to 7, so no story may come back within four rounds of its last
        ' use.
        For Inizio As Integer = 0 To Storie.Count - 5
            Assert.Equal(5, Storie.Skip(Inizio).Take(5).Distinct().Count())
        Next
    End Sub

    <Fact>
    Public Sub EsciTornaAlMenuEDaLiSiRiapre()
        Imposta(0, True)
        Dim Aperte As New List(Of String())
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button1.PerformClick(),
                       Sub() Aperta(Of formOrdina3).mnuEsci.PerformClick(),
                       Sub()
                           Aperte.Add(NomiAperte())
                           ' The menu reopens the exercise in the same step, so the next step sees
                           ' a new formOrdina3.
                           Aperta(Of FormMenu).Button1.PerformClick()
                       End Sub,
                       Sub() Aperte.Add(NomiAperte().Concat({DaMettere(Aperta(Of formOrdina3)()).Count.ToString()}).ToArray()))
        ' The second entry expects the reopened exercise to start fresh, with all three pictures
        ' still to place.
        Assert.Equal({New String() {"FormMenu"}, New String() {"formOrdina3", "3"}}, Aperte)
    End Sub
End Class
