' Shows a shared link in a dialog, copies it to the clipboard as soon as the form is built, and
' offers four actions: open it, copy it again, email it through a mailto link, or raise a
' cancellable event so the host can link back. When the SHARING_CLOSE_AFTER_ACTION setting is on,
' each action that finishes without an exception (and, for linking, without cancellation) calls
' DelayedClose. LinkingRequestedEventArgs carries the URL to that event's handlers.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class SharingResultUF

  Public Sub New(ByVal url As String)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.UrlTB.Text = url

    ' Clipboard.SetText throws on a null or empty string, so an empty url makes the constructor
    ' fail.
    Windows.Forms.Clipboard.SetText(url)

  End Sub

  Private Sub SharingResultUF_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' A zero-length selection at the start shows the beginning of a long URL instead of leaving
    ' the whole text highlighted.
    UrlTB.Select(0, 0)
    UrlTB.ScrollToCaret()
    Me.ActiveControl = ShareBtn

  End Sub

  Private Sub OpenBtn_Click(sender As Object, e As EventArgs) Handles OpenBtn.Click

    Try
      Process.Start(UrlTB.Text)
      If My.Settings.SHARING_CLOSE_AFTER_ACTION Then
        DelayedClose()
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("Failed to open the link. {0}{1}", vbCrLf, ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  Private Sub CopyBtn_Click(sender As Object, e As EventArgs) Handles CopyBtn.Click

    Windows.Forms.Clipboard.SetText(UrlTB.Text)
    MainTT.Show("Copied!", CopyBtn, New Point(0, 0), 1500)

    If My.Settings.SHARING_CLOSE_AFTER_ACTION Then
      DelayedClose()
    End If

  End Sub

  Private Sub ShareBtn_Click(sender As Object, e As EventArgs) Handles ShareBtn.Click

    Try
      Dim mailto As String

      ' The URL is percent-encoded so its own ? and & cannot split the mailto query; %0D%0A is an
      ' encoded line break in the body.
      mailto = "mailto:" + String.Format("?Subject={0} Shared a Report on BIMWatcher",
                                         LicenceHolder.Holder.LicensedUser) +
               String.Format("&Body=Take a look:%0D%0A{0}", Uri.EscapeDataString(UrlTB.Text))
      Process.Start(mailto)
      If My.Settings.SHARING_CLOSE_AFTER_ACTION Then
        DelayedClose()
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("Failed to share. {0}{1}", vbCrLf, ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ' Cancellable Connexion Event
  Public Event LinkingRequested(sender As Object, e As LinkingRequestedEventArgs)

  Private Sub LinkBtn_Click(sender As Object, e As EventArgs) Handles LinkBtn.Click

    Try
      Dim args = New LinkingRequestedEventArgs(UrlTB.Text)
      ' Handlers run synchronously before the check below; any of them can set Cancel to keep the
      ' form open.
      RaiseEvent LinkingRequested(Me, args)

      If (Not args.Cancel) AndAlso My.Settings.SHARING_CLOSE_AFTER_ACTION Then
        DelayedClose()
      End If

    Catch ex As Exception
      MessageBox.Show(String.Format("The request to connect back to the published site failed:{0}{1}", vbCrLf, ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  ' Add a little delay.
  Private Sub DelayedClose()
    Me.Cursor = Cursors.WaitCursor
    ' A Forms timer ticks on the UI thread, and it stops and disposes itself on its first tick, so
    ' it fires once.
    Dim closeTimer As New Windows.Forms.Timer With {.Interval = 1000}
    AddHandler closeTimer.Tick, Sub(s, ev)
                                  closeTimer.Stop()
                                  closeTimer.Dispose()
                                  ' Guards against the form having been closed or disposed during
                                  ' the delay, for example by a second DelayedClose.
                                  If Me.IsDisposed Then Return
                                  Me.Close()
                                  Me.Dispose()
                                End Sub
    closeTimer.Start()
  End Sub

End Class

Public Class LinkingRequestedEventArgs
  Inherits CancelEventArgs

  Public Readonly Url As String

  Public Sub New(ByVal url As String)
    MyBase.New()

    Me.Url = url

  End Sub

End Class

End Namespace
