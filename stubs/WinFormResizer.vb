' Stand-in for FengariSystem's WinFormResizer: when its form loads, the form's controls are scaled
' from the reference screen size to the size of this screen.
Imports System.ComponentModel

Namespace FengariSystem.Windows.Forms

    Public Class WinFormResizer
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property ReferenceDpi As Integer
        Public Property ReferenceWidth As Integer
        Public Property ReferenceHeight As Integer
        Public Property SaveTargetBounds As Boolean
        Public Property Target As Form

        Public Sub New(ByVal Contenitore As IContainer)
            Contenitore.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Target IsNot Nothing Then AddHandler Target.Load, AddressOf Ridimensiona
        End Sub

        Private Sub Ridimensiona(ByVal sender As Object, ByVal e As EventArgs)
            If ReferenceWidth <= 0 OrElse ReferenceHeight <= 0 Then Exit Sub
            Dim Schermo As Rectangle = Screen.FromControl(Target).Bounds
            Dim Fattore As New SizeF(CSng(Schermo.Width / ReferenceWidth), CSng(Schermo.Height / ReferenceHeight))
            If Fattore = New SizeF(1, 1) Then Exit Sub
            For Each Controllo As Control In Target.Controls
                Controllo.Scale(Fattore)
            Next
        End Sub
    End Class
End Namespace
