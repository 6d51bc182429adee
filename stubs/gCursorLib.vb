' Stand-in for gCursorLib, the library that builds a drag cursor out of a picture. Only the
' properties that the forms set and the cursor that they show.
Imports System.ComponentModel

Namespace gCursorLib

    Public Class gCursor
        Inherits Component

        Public Enum eEffect
            None
            Normal
            Copy
            [Default]
        End Enum

        Public Enum eType
            Picture = 0
            CursorImageName = 1
        End Enum

        Public Enum eScrolling
            None
            [Default]
        End Enum

        Public Enum eTextAutoFit
            None
            [Default]
        End Enum

        Public Enum eTextFade
            None
            [Default]
        End Enum

        Public Property gBlackBitBack As Boolean
        Public Property gBoxShadow As Boolean
        Public Property gCursorImage As Bitmap
        Public Property gEffect As eEffect
        Public Property gFont As Font
        Public Property gHotSpot As ContentAlignment
        ''' <summary>Transparency of the box behind the picture, 0 (opaque) to 255.</summary>
        Public Property gIBTransp As Integer
        Public Property gImage As Bitmap
        Public Property gImageBorderColor As Color
        Public Property gImageBox As Size
        Public Property gImageBoxColor As Color
        ''' <summary>Transparency of the picture, 0 (opaque) to 255.</summary>
        Public Property gITransp As Integer
        Public Property gScrolling As eScrolling
        Public Property gShowImageBox As Boolean
        Public Property gShowTextBox As Boolean
        Public Property gTBTransp As Integer
        Public Property gText As String
        Public Property gTextAlignment As ContentAlignment
        Public Property gTextAutoFit As eTextAutoFit
        Public Property gTextBorderColor As Color
        Public Property gTextBox As Size
        Public Property gTextBoxColor As Color
        Public Property gTextColor As Color
        Public Property gTextFade As eTextFade
        Public Property gTextMultiline As Boolean
        Public Property gTextShadow As Boolean
        Public Property gTextShadowColor As Color
        Public Property gTextShadower As TextShadower
        Public Property gTTransp As Integer
        Public Property gType As eType
        ''' <summary>The cursor that MakeCursor built.</summary>
        Public ReadOnly Property gCursor As Cursor

        Public Sub New(ByVal Contenitore As IContainer)
            Contenitore.Add(Me)
        End Sub

        Public Sub New(ByVal Immagine As Image, ByVal Larghezza As Integer, ByVal Altezza As Integer, ByVal Tipo As eType, ByVal Trasparenza As Integer)
            ' The picture handed in is kept, and released with the cursor.
            gImage = If(TryCast(Immagine, Bitmap), New Bitmap(Immagine))
            gImageBox = New Size(Larghezza, Altezza)
            gType = Tipo
            gITransp = Trasparenza
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                gImage?.Dispose()
                _gCursor?.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Builds the cursor at the size of gImageBox: the box, when shown, in its colour with its
        ''' border, and the picture over it when ConImmagine.
        ''' </summary>
        Public Sub MakeCursor(ByVal ConImmagine As Boolean)
            ' A cursor file takes at most 255 pixels a side, and Mono's X11 cursors a width and
            ' height in whole bytes; the rest stays transparent.
            Dim Scala As Double = Math.Min(1, 248 / Math.Max(1, Math.Max(gImageBox.Width, gImageBox.Height)))
            Dim Area As New Rectangle(0, 0, Math.Max(1, CInt(gImageBox.Width * Scala)), Math.Max(1, CInt(gImageBox.Height * Scala)))
            Using Disegno As New Bitmap(((Area.Width + 7) \ 8) * 8, ((Area.Height + 7) \ 8) * 8)
                Using Grafica As Graphics = Graphics.FromImage(Disegno)
                    If gShowImageBox Then
                        Using Pennello As New SolidBrush(Color.FromArgb(255 - gIBTransp, gImageBoxColor))
                            Grafica.FillRectangle(Pennello, Area)
                        End Using
                    End If
                    If ConImmagine AndAlso gImage IsNot Nothing Then
                        Dim Attributi As New Imaging.ImageAttributes()
                        Attributi.SetColorMatrix(New Imaging.ColorMatrix With {.Matrix33 = (255 - gITransp) / 255.0F})
                        Grafica.DrawImage(gImage, Area, 0, 0, gImage.Width, gImage.Height, GraphicsUnit.Pixel, Attributi)
                    End If
                    If gShowImageBox Then
                        Using Penna As New Pen(gImageBorderColor)
                            Grafica.DrawRectangle(Penna, 0, 0, Area.Width - 1, Area.Height - 1)
                        End Using
                    End If
                End Using
                _gCursor = CreaCursore(Disegno)
            End Using
        End Sub

        ''' <summary>
        ''' The picture as a .cur file with its hot spot where gHotSpot puts it, for Mono's X11
        ''' cursors take a cursor file, not an icon handle.
        ''' </summary>
        Private Function CreaCursore(ByVal Disegno As Bitmap) As Cursor
            ' ContentAlignment takes four bits a row: 1, 2, 4 for left, centre, right.
            Dim Allineamento As Integer = CInt(gHotSpot)
            Dim Riga As Integer = If(Allineamento < &H10, 0, If(Allineamento < &H100, 1, 2))
            Dim Colonna As Integer = Array.IndexOf({1, 2, 4}, Allineamento >> (4 * Riga))
            Dim Larghezza As Integer = Disegno.Width, Altezza As Integer = Disegno.Height
            Dim RigaMaschera As Integer = ((Larghezza + 31) \ 32) * 4
            Dim Dati As Integer = 40 + Larghezza * Altezza * 4 + RigaMaschera * Altezza
            Dim Flusso As New IO.MemoryStream()
            Dim Scrittore As New IO.BinaryWriter(Flusso)
            ' The header: a cursor file with one image.
            For Each Valore As UShort In {0US, 2US, 1US}
                Scrittore.Write(Valore)
            Next
            Scrittore.Write(CByte(Larghezza Mod 256))
            Scrittore.Write(CByte(Altezza Mod 256))
            Scrittore.Write(New Byte() {0, 0})
            Scrittore.Write(CUShort(Colonna * (Larghezza - 1) \ 2))
            Scrittore.Write(CUShort(Riga * (Altezza - 1) \ 2))
            Scrittore.Write(Dati)
            Scrittore.Write(22)
            ' The picture: a 32-bit bitmap of twice the height, colours then the mask, bottom up.
            For Each Valore As Integer In {40, Larghezza, Altezza * 2}
                Scrittore.Write(Valore)
            Next
            Scrittore.Write(CShort(1))
            Scrittore.Write(CShort(32))
            For Each Valore As Integer In {0, Dati - 40, 0, 0, 0, 0}
                Scrittore.Write(Valore)
            Next
            Dim Maschera(RigaMaschera * Altezza - 1) As Byte
            For Y As Integer = Altezza - 1 To 0 Step -1
                For X As Integer = 0 To Larghezza - 1
                    Dim Punto As Color = Disegno.GetPixel(X, Y)
                    Scrittore.Write(Punto.ToArgb())
                    Dim Posizione As Integer = (Altezza - 1 - Y) * RigaMaschera + X \ 8
                    If Punto.A = 0 Then Maschera(Posizione) = Maschera(Posizione) Or CByte(&H80 >> (X Mod 8))
                Next
            Next
            Scrittore.Write(Maschera)
            Flusso.Position = 0
            Return New Cursor(Flusso)
        End Function
    End Class

    ''' <summary>
    ''' The text shadow settings that the designers give the cursor.
    ''' </summary>
    Public Class TextShadower
        Public Property Alignment As ContentAlignment
        Public Property Blur As Single
        Public Property Font As Font
        Public Property Offset As PointF
        Public Property Padding As Padding
        Public Property ShadowColor As Color
        Public Property ShadowTransp As Integer
        Public Property Text As String
        Public Property TextColor As Color
    End Class
End Namespace
