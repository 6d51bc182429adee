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
            gImage = New Bitmap(Immagine)
            gImageBox = New Size(Larghezza, Altezza)
            gType = Tipo
            gITransp = Trasparenza
        End Sub

        ''' <summary>
        ''' Builds the cursor at the size of gImageBox: the box, when shown, in its colour with its
        ''' border, and the picture over it when ConImmagine.
        ''' </summary>
        Public Sub MakeCursor(ByVal ConImmagine As Boolean)
            Dim Area As New Rectangle(0, 0, Math.Max(1, gImageBox.Width), Math.Max(1, gImageBox.Height))
            Using Disegno As New Bitmap(Area.Width, Area.Height)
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
                _gCursor = New Cursor(Disegno.GetHicon())
            End Using
        End Sub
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
