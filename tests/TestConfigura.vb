Imports OrdineTemporale3
Imports LibIvana

Public Class TestConfigura
    ''' <summary>
    ''' MySettings.Default is one shared instance, so values written here reach the program started
    ''' in the same process and stay set for later tests.
    ''' </summary>
    Private Shared ReadOnly Impostazioni As Global.OrdineTemporale3.My.MySettings = Global.OrdineTemporale3.My.MySettings.Default

    ''' <summary>
    ''' Joins the nine stored values in the same order Mostrate uses, so the two strings compare
    ''' directly; Booleans print as True or False and TipoInput as its integer.
    ''' </summary>
    Private Shared Function Memorizzate() As String
        With Impostazioni
            Return String.Join(" ", .SuoniRinforzo, .SuoniRinforzoSi, .SuoniRinforzoNo, .ImmagineRinforzoSi, .ImmagineRinforzoNo, .TipoInput, .IntervalloScansione, .UtilizzaCursorePersonalizzato, .UtilizzaClic)
        End With
    End Function

    Private Shared Function Mostrate(ByVal Modulo As FormConfigura) As String
        With Modulo.CtrlImpostaRinforzo1
            Dim Rinforzo As String = String.Join(" ", .SuoniAttivi, .NomeSuonoSi, .NomeSuonoNo, .NomeImmagineSi, .NomeImmagineNo)
            With Modulo.CtrlImpostaScansione1
                ' CInt turns the enum into the integer the stored setting holds, for example 2
                ' rather than the member name.
                Return Rinforzo & " " & String.Join(" ", CInt(.TipoInput), .IntervalloScansione, .UtilizzaCursorePersonalizzato, .UtilizzaClic)
            End With
        End With
    End Function

    ''' <summary>
    ''' The screen shows the stored settings, and Esci stores what the controls hold and goes back
    ''' to the menu.
    ''' </summary>
    <Fact>
    Public Sub MostraSalvaEConservaLeImpostazioni()
        ' Every value differs from the one the step later writes, so a setting that Esci failed to
        ' store would show up in Dopo.
        With Impostazioni
            .SuoniRinforzo = False : .SuoniRinforzoSi = "si.wav" : .SuoniRinforzoNo = "no.wav"
            .ImmagineRinforzoSi = "si.png" : .ImmagineRinforzoNo = "no.png"
            .TipoInput = 2 : .IntervalloScansione = 7 : .UtilizzaCursorePersonalizzato = False : .UtilizzaClic = True
        End With
        Dim Prima As String = Memorizzate(), Viste As String = "", Aperte As String() = Nothing
        Dim ClicVisibile As Boolean
        AvviaProgramma(Sub() Aperta(Of FormMenu).mnuOpzioni.PerformClick(),
                       Sub()
                           Dim Modulo As FormConfigura = Aperta(Of FormConfigura)()
                           Viste = Mostrate(Modulo)
                           ' Read before the step changes anything, so it reflects the stored
                           ' TipoInput 2 with UtilizzaClic True.
                           ClicVisibile = Modulo.CtrlImpostaScansione1.VisualizzaControlloPerClic
                           With Modulo.CtrlImpostaRinforzo1
                               .SuoniAttivi = True : .NomeSuonoSi = "bene.wav" : .NomeSuonoNo = "male.wav"
                               .NomeImmagineSi = "bene.png" : .NomeImmagineNo = "male.png"
                           End With
                           With Modulo.CtrlImpostaScansione1
                               ' amInvertitaDoppia is expected to be stored as 3, the sixth field
                               ' of Dopo.
                               .TipoInput = ctrlImpostaScansione.EnumTipoInput.amInvertitaDoppia : .IntervalloScansione = 3
                               .UtilizzaCursorePersonalizzato = True : .UtilizzaClic = False
                           End With
                           Modulo.EsciToolStripMenuItem.PerformClick()
                       End Sub,
                       Sub() Aperte = NomiAperte())
        Dim Dopo As String = Memorizzate()
        Assert.Equal(Prima, Viste)
        Assert.True(ClicVisibile)
        Assert.Equal({"FormMenu"}, Aperte)
        ' Fields follow Memorizzate: sounds on, two sound names, two image names, TipoInput 3,
        ' interval 3, custom cursor True, click False.
        Assert.Equal("True bene.wav male.wav bene.png male.png 3 3 True False", Dopo)
    End Sub

    <Fact>
    Public Sub UnTipoInputFuoriDaZeroATreLasciaNormale()
        ' Mostrato starts at amDoppia, so a control that never set its value cannot pass by
        ' accident.
        Impostazioni.TipoInput = 7
        Dim Mostrato As ctrlImpostaScansione.EnumTipoInput = ctrlImpostaScansione.EnumTipoInput.amDoppia
        AvviaProgramma(Sub() Aperta(Of FormMenu).mnuOpzioni.PerformClick(),
                       Sub() Mostrato = Aperta(Of FormConfigura).CtrlImpostaScansione1.TipoInput)
        Assert.Equal(ctrlImpostaScansione.EnumTipoInput.amNormale, Mostrato)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub IlCursoreSegueLImpostazione(ByVal Personalizzato As Boolean)
        Impostazioni.UtilizzaCursorePersonalizzato = Personalizzato
        Dim Normale As Boolean
        ' The test expects the menu's cursor to be exactly Cursors.Default whenever the
        ' custom-cursor setting is off.
        AvviaProgramma(Sub() Normale = Aperta(Of FormMenu).Cursor Is Cursors.Default)
        Assert.Equal(Not Personalizzato, Normale)
    End Sub

    ''' <summary>
    ''' The counter shows the "no" face from the path set; an empty "yes" path shows none.
    ''' </summary>
    <Fact>
    Public Sub LeFacceVengonoDaiPercorsiImpostati()
        CreaStorie()
        Imposta(0, True)
        ' A 4×4 PNG with a blue top-left pixel goes to a unique temp file, so reading that pixel
        ' back shows the face was loaded from this path.
        Dim Faccia As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".png")
        Using Disegno As New Bitmap(4, 4)
            Disegno.SetPixel(0, 0, Color.Blue)
            Disegno.Save(Faccia, Imaging.ImageFormat.Png)
        End Using
        ' With the "yes" path empty, the finished exercise is expected to show no picture at all.
        Impostazioni.ImmagineRinforzoSi = ""
        Impostazioni.ImmagineRinforzoNo = Faccia
        Dim Viste As New List(Of Color)
        AvviaProgramma(Sub() Aperta(Of FormMenu).Button1.PerformClick(),
                       Sub()
                           Dim Modulo As Form = Aperta(Of formOrdina3)()
                           Dim Immagine = Function() Trova(Of PictureBox)(Modulo, "PictureBoxFaccia").Image
                           Dim Pezzi = DaMettere(Modulo)
                           ' Clicking the second picture before the first is an out-of-order
                           ' answer, which is expected to bring up the "no" face.
                           Clicca(Pezzi(1))
                           Viste.Add(CType(Immagine(), Bitmap).GetPixel(0, 0))
                           Pezzi.ForEach(AddressOf Clicca)
                           ' Any non-null image maps to Red, which can never match the expected
                           ' Color.Empty.
                           Viste.Add(If(Immagine() Is Nothing, Color.Empty, Color.Red))
                       End Sub)
        ' Compared via ToArgb because Color equality also checks the name: Color.Blue is a named
        ' color, while GetPixel returns an unnamed one with the same ARGB value.
        Assert.Equal({Color.Blue.ToArgb(), Color.Empty.ToArgb()}, Viste.Select(Function(Colore) Colore.ToArgb()))
    End Sub
End Class
