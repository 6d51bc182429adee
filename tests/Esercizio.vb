Imports System.Reflection

''' <summary>
''' Stories of numbered pictures for the exercises, and the ways a user plays them.
''' </summary>
Friend Module Esercizio
    ''' <summary>
    ''' Makes five stories in a new folder and points the program at it. Picture k of story s is a
    ''' plain colour with red k * 40 and green s * 40, so that a test can tell it back.
    ''' </summary>
    Friend Sub CreaStorie()
        Dim Radice As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(IO.Path.Combine(Radice, "Swf"))
        For Storia As Integer = 1 To 5
            Dim Cartella As String = IO.Path.Combine(Radice, "Immagini", Storia.ToString("00"))
            IO.Directory.CreateDirectory(Cartella)
            IO.File.WriteAllBytes(IO.Path.Combine(Radice, "Swf", Storia.ToString("00") & ".swf"), New Byte() {})
            For Numero As Integer = 1 To 5
                Using Disegno As New Bitmap(8, 8)
                    Using Grafica As Graphics = Graphics.FromImage(Disegno)
                        Grafica.Clear(Color.FromArgb(Numero * 40, Storia * 40, 0))
                    End Using
                    Disegno.Save(IO.Path.Combine(Cartella, Numero & ".png"), Imaging.ImageFormat.Png)
                End Using
            Next
        Next
        Global.OrdineTemporale3.ModuloGenerale.CartellaImmagini = IO.Path.Combine(Radice, "Immagini") & IO.Path.DirectorySeparatorChar
        Global.OrdineTemporale3.ModuloGenerale.CartellaSwf = IO.Path.Combine(Radice, "Swf") & IO.Path.DirectorySeparatorChar
    End Sub

    Friend Sub Imposta(ByVal TipoInput As Integer, ByVal UtilizzaClic As Boolean, Optional ByVal IntervalloScansione As Integer = 4)
        With Global.OrdineTemporale3.My.MySettings.Default
            .TipoInput = TipoInput
            .UtilizzaClic = UtilizzaClic
            .IntervalloScansione = IntervalloScansione
        End With
    End Sub

    ''' <summary>
    ''' The picture's number in its story, or 0 for none.
    ''' </summary>
    Friend Function Numero(ByVal Immagine As Image) As Integer
        Return If(Immagine Is Nothing, 0, CType(Immagine, Bitmap).GetPixel(0, 0).R \ 40)
    End Function

    Friend Function Storia(ByVal Immagine As Image) As Integer
        Return CType(Immagine, Bitmap).GetPixel(0, 0).G \ 40
    End Function

    Friend Function Trova(Of T As Control)(ByVal Modulo As Form, ByVal Nome As String) As T
        Return CType(Modulo.Controls.Find(Nome, True).Single(), T)
    End Function

    ''' <summary>
    ''' The lower (Mobile) or upper (Ferma) row of boxes, left to right.
    ''' </summary>
    Friend Function Riga(ByVal Modulo As Form, ByVal Quale As String) As List(Of PictureBox)
        Return Modulo.Controls.OfType(Of PictureBox).Where(Function(Casella) Casella.Name.StartsWith("PictureBox" & Quale)).OrderBy(Function(Casella) Casella.Left).ToList()
    End Function

    ''' <summary>
    ''' The pictures still in the lower row, in time order.
    ''' </summary>
    Friend Function DaMettere(ByVal Modulo As Form) As List(Of PictureBox)
        Return Riga(Modulo, "Mobile").Where(Function(Casella) Casella.Visible).OrderBy(Function(Casella) Numero(Casella.Image)).ToList()
    End Function

    Friend Function Conteggi(ByVal Modulo As Form) As String
        Return Trova(Of Label)(Modulo, "LabelEsatti").Text & ", " & Trova(Of Label)(Modulo, "LabelErrati").Text
    End Function

    ''' <summary>
    ''' What the exercise shows: the numbers in the upper row, how many pictures are left below,
    ''' the counts, Avanti and the movie.
    ''' </summary>
    Friend Function Stato(ByVal Modulo As Form) As String
        Dim Filmato = Trova(Of AxShockwaveFlashObjects.AxShockwaveFlash)(Modulo, "AxShockwaveFlash1")
        Return String.Join(" ", Riga(Modulo, "Ferma").Select(Function(Casella) Numero(Casella.Image))) &
            " | " & DaMettere(Modulo).Count & " below | " & Conteggi(Modulo) &
            " | Avanti " & Trova(Of Button)(Modulo, "PulsanteAvanti").Enabled &
            " | " & If(Trova(Of Panel)(Modulo, "PanelSwf").Visible, IO.Path.GetFileName(Filmato.Movie), "no movie")
    End Function

    Private Sub Chiama(ByVal Controllo As Control, ByVal Metodo As String, ByVal Argomento As EventArgs)
        GetType(Control).GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Controllo, {Argomento})
    End Sub

    Friend Sub Clicca(ByVal Casella As Control)
        Chiama(Casella, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Drops a lower picture on an upper box as a mouse drag ends. The drag's start, the lower
    ''' picture's MouseDown, records the picture being moved before DoDragDrop, which waits for a
    ''' real mouse; that record is made here.
    ''' </summary>
    Friend Sub Trascina(ByVal Modulo As Form, ByVal Mobile As PictureBox, ByVal Ferma As PictureBox)
        Modulo.GetType().GetField("ImmagineInMovimento", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Modulo, Mobile)
        Dim Dati As New DataObject(DataFormats.Bitmap, Mobile.Image)
        Chiama(Ferma, "OnDragOver", New DragEventArgs(Dati, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None))
        Chiama(Ferma, "OnDragDrop", New DragEventArgs(Dati, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>
    ''' Hands a key message to the form's keyboard hook as the program's message loop does.
    ''' </summary>
    Friend Sub Tasto(ByVal Modulo As Form, ByVal QualeTasto As Keys, Optional ByVal Giu As Boolean = True, Optional ByVal Su As Boolean = True)
        Dim Aggancio As IMessageFilter = Trova(Of libTastiere.ctrlHookTastiera)(Modulo, "CtrlHookTastiera1")
        For Each Messaggio As Integer In {If(Giu, &H100, 0), If(Su, &H101, 0)}.Where(Function(Tipo) Tipo <> 0)
            Dim Tasto As Message = Message.Create(Modulo.Handle, Messaggio, New IntPtr(QualeTasto), IntPtr.Zero)
            Aggancio.PreFilterMessage(Tasto)
        Next
    End Sub

    ''' <summary>
    ''' The lower picture under the gold frame.
    ''' </summary>
    Friend Function Inquadrata(ByVal Modulo As Form) As PictureBox
        Dim Cornice = Trova(Of PictureBox)(Modulo, "PictureBoxScansione")
        If Not Cornice.Visible Then Return Nothing
        Return Riga(Modulo, "Mobile").Single(Function(Casella) Cornice.Bounds.Contains(New Point(Casella.Left + Casella.Width \ 2, Casella.Top + Casella.Height \ 2)))
    End Function
End Module
