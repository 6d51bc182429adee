''' <summary>
''' What every form shares: the content folders beside the program, the cursor and the sounds.
''' </summary>
Module ModuloGenerale
    Private ReadOnly Separatore As String = IO.Path.DirectorySeparatorChar
    Private ReadOnly CartellaProgramma As String = My.Application.Info.DirectoryPath & Separatore
    Private ReadOnly CartellaRisorse As String = CartellaProgramma & "Risorse" & Separatore

    ''' <summary>
    ''' The exercise form now running.
    ''' </summary>
    Public FormInEsecuzione As Form
    ''' <summary>
    ''' One folder a story, 01, 02 and so on, each with its pictures 1.png to 5.png in time order.
    ''' </summary>
    Public CartellaImmagini As String = CartellaProgramma & "Immagini" & Separatore
    ''' <summary>
    ''' The stories' movies, 01.swf, 02.swf and so on.
    ''' </summary>
    Public CartellaSwf As String = CartellaProgramma & "Swf" & Separatore

    Public Sub ImpostaForm(ByVal Modulo As Form)
        If My.Settings.UtilizzaCursorePersonalizzato Then
            Modulo.Cursor = New Cursor(CartellaRisorse & "Cursore.cur")
        Else
            Modulo.Cursor = Cursors.Default
        End If
    End Sub

    Public Sub SuonoSi()
        Suona(My.Settings.SuoniRinforzoSi)
    End Sub

    Public Sub SuonoNo()
        Suona(My.Settings.SuoniRinforzoNo)
    End Sub

    ''' <summary>
    ''' The sound of a picture put in its place.
    ''' </summary>
    Public Sub SuonoIns()
        Suona(CartellaRisorse & "Inserimento.wav")
    End Sub

    Public Sub InterrompiSuono()
        My.Computer.Audio.Stop()
    End Sub

    Private Sub Suona(ByVal NomeFile As String)
        If My.Settings.SuoniRinforzo AndAlso IO.File.Exists(NomeFile) Then
            My.Computer.Audio.Play(NomeFile, AudioPlayMode.Background)
        End If
    End Sub
End Module
