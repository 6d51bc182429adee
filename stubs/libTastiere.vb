' Stand-in for libTastiere's keyboard hook, which Mono lacks. A message filter reads the key
' messages of the application before the dialog keys are processed, so the arrows come through too.
Namespace libTastiere

    Public Class ctrlHookTastiera
        Inherits UserControl
        Implements IMessageFilter

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_KEYUP As Integer = &H101

        ''' <summary>
        ''' Raised for each key that reaches the form of this control, with the key's
        ''' Keys name as Windows gives it ("Space", "Return", "Left", "Right").
        ''' </summary>
        Public Event TastoDown(ByVal QualeTasto As String)
        Public Event TastoUp(ByVal QualeTasto As String)

        ''' <summary>
        ''' A hook has nothing to show.
        ''' </summary>
        Public Sub New()
            Visible = False
            Application.AddMessageFilter(Me)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Application.RemoveMessageFilter(Me)
            MyBase.Dispose(disposing)
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_KEYUP Then Return False
            ' The keys go to the focused window of the active form; X without a window manager
            ' activates no form, so the window that the key is sent to tells which form has it.
            Dim Destinazione As Control = Control.FromChildHandle(m.HWnd)
            If Destinazione Is Nothing OrElse Destinazione.TopLevelControl IsNot TopLevelControl Then Return False
            Dim Tasto As Keys = CType(m.WParam.ToInt32() And Keys.KeyCode, Keys)
            ' Mono names 13 "Enter", Windows "Return".
            Dim Nome As String = If(Tasto = Keys.Return, "Return", Tasto.ToString())
            If m.Msg = WM_KEYDOWN Then
                RaiseEvent TastoDown(Nome)
            Else
                RaiseEvent TastoUp(Nome)
            End If
            Return False
        End Function
    End Class
End Namespace
