Namespace DalbeTra.Api.Gui
''' <summary>
''' A tool strip whose items answer the first click, also while its window is not active: the
''' click that activates the window is not swallowed.
''' </summary>
Public Class ToolStripQuickAccess
    Inherits ToolStrip

    Private Const WM_MOUSEACTIVATE As Integer = &H21
    Private Const MA_ACTIVATE As Integer = 1
    Private Const MA_ACTIVATEANDEAT As Integer = 2

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = WM_MOUSEACTIVATE AndAlso m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then
            m.Result = New IntPtr(MA_ACTIVATE)
        End If
    End Sub

End Class
End Namespace
