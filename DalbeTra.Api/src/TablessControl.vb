' A TabControl that handles one window message code itself instead of passing it to the base
' handler. The first time the control becomes visible, it sets every tab page visible once.
Imports System.ComponentModel

Namespace DalbeTra.Api
Public Class TablessControl : Inherits TabControl
  Private _IsFirstShow As Boolean = True

  Private _DesignModeHideTab As Boolean = True

  Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
    ' The message is answered with result 1 and not passed on. At run time this always happens; in
    ' the designer it happens only while DesignModeHideTab is True.
    If (m.Msg = &H1328) AndAlso (DesignModeHideTab OrElse (Not DesignMode)) Then
      m.Result = CType(1, IntPtr)
    Else
      MyBase.WndProc(m)
    End If
  End Sub

  Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
    If Visible AndAlso _IsFirstShow Then
      _IsFirstShow = False
      ForceBindPages()
    End If
    MyBase.OnVisibleChanged(e)
  End Sub

  Private Sub ForceBindPages()
    For Each T In TabPages : T.Visible = True : Next
  End Sub

  <DefaultValue(True), RefreshProperties(RefreshProperties.Repaint)>
  Public Property DesignModeHideTab() As Boolean
    Get
      Return _DesignModeHideTab
    End Get
    Set(ByVal value As Boolean)
      ' Invalidate repaints the control so a design-time change shows at once.
      If Not _DesignModeHideTab = value Then
        _DesignModeHideTab = value
        Me.Invalidate
      End If
    End Set
  End Property

End Class
End Namespace
