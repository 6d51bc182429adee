' Plain stand-in for the Flash player control (a renderer over COM, not to be had here): it plays
' nothing and shows which movie file it would play and from which frame.
Imports System.ComponentModel

Namespace AxShockwaveFlashObjects

    Public Class AxShockwaveFlash
        Inherits Control
        Implements ISupportInitialize

        Private Fotogramma As Integer

        Public Property OcxState As AxHost.State
        Public Property Movie As String

        Public Sub New()
            BackColor = Color.Black
            ForeColor = Color.White
            Font = New Font("Verdana", 14)
        End Sub

        Public Sub GotoFrame(ByVal Numero As Integer)
            Fotogramma = Numero
        End Sub

        Public Sub Play()
            Text = "Filmato " & IO.Path.GetFileName(Movie) & ", dal fotogramma " & Fotogramma
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
