' Shows and manages the application's licence in one of three modes (node-locked file, floating
' server lease, or personal email registration), all read from and written to the shared
' LicenceHolder.Holder. The constructor moves the mode panels into PanelsHost and opens on the
' mode selector. A mode button either redraws the current mode or sets Holder.Mode, and the
' LicenceStateChanged handler then calls SetLicenceState. SetLicenceState hides every panel, binds
' the chosen one and shows it. Each action handler calls into the holder, rebinds its panel and
' turns any exception into a message box, so failures never leave the form.
Imports System.IO
Imports IxleRel.Api

Namespace DalbeTra.Api.Gui
Public Class LicenceInfoUF

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Adding each panel to PanelsHost re-parents it out of its designer container. After that,
        ' switching views is only a matter of toggling Visible on these four panels.
        PanelsHost.Controls.AddRange(
            {
                LicenceSelectedPanel,
                ServerPanel,
                PersoPanel,
                NodeLockPanel
            }
        )
        ' TypeTC is taken out of PanelsHost once the panels have been moved, so it no longer takes
        ' space next to them.
        PanelsHost.Controls.Remove(TypeTC)

        ' The form always opens on the selector, whatever Holder.Mode currently is; the user picks
        ' a mode before any panel is bound.
        SetLicenceStateSelection()
        ' Every mode change on the shared holder comes through LicenceStateChanged, including
        ' changes made by the mode buttons below.
        AddHandler LicenceHolder.Holder.LicenceStateChanged, AddressOf LicenceStateChanged
    End Sub

    ''' <summary>
    ''' Stays False until OnShown has run. The three mode buttons test it and ignore clicks that
    ''' arrive before the form is on screen.
    ''' </summary>
    Private _Shown As Boolean = False
    ''' <summary>
    ''' Used for the lease start and end labels; node-lock dates use the date-only pattern instead.
    ''' </summary>
    Private Const DATE_FORMAT As String = "dd-MMM-yyyy HH:mm:ss"

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        _Shown = True
    End Sub

#Region " Common "

    ''' <summary>
    ''' All four panels are hidden first, so at most one is visible afterwards. A mode not matched
    ''' below leaves every panel hidden while Back is still shown.
    ''' </summary>
    Private Sub SetLicenceState(mode As LicenceMode)
        LicenceSelectedPanel.Visible = False
        NodeLockPanel.Visible = False
        ServerPanel.Visible = False
        PersoPanel.Visible = False
        Select Case mode
            Case LicenceMode.Nodelock
                ' Node-lock and floating panels are filled before they become visible, so stale
                ' values are not drawn first.
                BindNodelock()
                NodeLockPanel.Visible = True
            Case LicenceMode.Floating
                BindFloating()
                ServerPanel.Visible = True
            Case LicenceMode.Personal
                PersoPanel.Visible = True
                UpdatePersonalModeState()
        End Select
        BackBtn.Visible = True
    End Sub

    Private Sub SetLicenceStateSelection()
        ServerPanel.Visible = False
        PersoPanel.Visible = False
        NodeLockPanel.Visible = False
        BackBtn.Visible = False
        LicenceSelectedPanel.Visible = True
        NodelockBtn.ResetFocusState()
        ServerBtn.ResetFocusState()
        PersonalBtn.ResetFocusState()
    End Sub

    ''' <summary>
    ''' Can be raised off the UI thread. Invoke re-enters this method on the form's thread, where
    ''' InvokeRequired is False, and the panel switch runs there.
    ''' </summary>
    Private Sub LicenceStateChanged(sender As Object, e As LicenceStateChangedEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() LicenceStateChanged(sender, e))
        Else
            ' Reads the mode from the holder rather than from the event args, so the panel always
            ' matches the holder's current state.
            SetLicenceState(LicenceHolder.Holder.Mode)
        End If
    End Sub

#End Region

#Region " Nodelock "

    ''' <summary>
    ''' Fills the node-lock panel from the holder's token, or blanks every field when there is no
    ''' node-lock licence, so values from an earlier licence never remain.
    ''' </summary>
    Private Sub BindNodelock()
        ' Both checks are needed: the holder can have a licence that belongs to another mode, and
        ' that case goes to the blank branch.
        If LicenceHolder.Holder.HasLicence AndAlso LicenceHolder.Holder.Mode = LicenceMode.Nodelock Then
            Dim l As Licence = LicenceHolder.Holder.Token
            LicensefileTb.Text = l.FileName
            LicensetypeTb.Text = l.Type.DisplayName().ToString
            LicensedToTb.Text = l.LicensedTo
            IssuedateTb.Text = l.IssueDate.ToString("dd-MMM-yyyy")
            ExpiryDateTb.Text = l.ExpiryDate.ToString("dd-MMM-yyyy")

            CountLbl.Text = l.DurationLeft
            ' Picks a colour band from the days left. For example, 20 is green, 7 is orange, and 0
            ' or a negative value is red. The message line then copies the same colour.
            Select Case l.DurationLeft
                Case Is > 14
                    CountLbl.ForeColor = Color.LimeGreen
                    PepLineLbl.Text = "Days of fun left"
                Case Is > 0
                    CountLbl.ForeColor = Color.Orange
                    PepLineLbl.Text = "Make the most of what's left"
                Case Else
                    CountLbl.ForeColor = Color.Red
                    PepLineLbl.Text = "You need a new licence"
            End Select
            PepLineLbl.ForeColor = CountLbl.ForeColor

            ' The order link appears only for an expired licence; the activation panel needs a
            ' licence that is both unexpired and not yet activated.
            OrderLicensesLlbl.Visible = l.Expired

            ActivateNodelockPnl.Visible = Not l.Expired AndAlso Not l.IsActivated

        Else
            LicensefileTb.Text = ""
            LicensetypeTb.Text = ""
            LicensedToTb.Text = ""
            IssuedateTb.Text = ""
            ExpiryDateTb.Text = ""
            CountLbl.Text = "--"
            CountLbl.ForeColor = Color.Red
            PepLineLbl.Text = "No Licence?"

            ' With no licence at all, the order link is always offered and activation is hidden,
            ' since there is nothing to activate.
            OrderLicensesLlbl.Visible = True

            ActivateNodelockPnl.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Both the Browse button and a double-click on the file box lead here; any exception from
    ''' loading the file is reported as an invalid file.
    ''' </summary>
    Private Sub Licensefile_Browse(sender As System.Object, e As System.EventArgs) Handles BrowseBtn.Click, LicensefileTb.DoubleClick
        Try
            BrowseLicence()
        Catch ex As Exception
            MessageBox.Show("The file is not valid." & ControlChars.NewLine & ex.Message,
                            "DalbeTra",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )

        End Try
    End Sub

    Private Sub BrowseLicence()
        ' Fixed fallback folder for the dialog. It is replaced by the folder of the current file
        ' when the box holds a path whose directory exists.
        Dim c As String = "C:\Program Files (x86)\DalbeTra\Licence\"
        If LicensefileTb.Text <> "" AndAlso IO.Directory.Exists(Path.GetDirectoryName(LicensefileTb.Text)) Then
            c = Path.GetDirectoryName(LicensefileTb.Text)
        End If

        Dim s As String
        Using l As New OpenFileDialog
            l.Filter = "BimsSens Licence|*.lic"
            l.Multiselect = False
            l.CheckFileExists = True

            ' The starting folder is set only if it exists, so a missing folder never ends up as
            ' InitialDirectory.
            If IO.Directory.Exists(c) Then
                l.InitialDirectory = c
            End If

            ' Supress user if no selection
            If l.ShowDialog <> DialogResult.OK Then Return

            ' obtain the selected file 
            s = l.FileName
        End Using

        ' If loading throws, the exception goes to Licensefile_Browse and the rebind below is
        ' skipped, so the panel keeps showing the previous licence.
        LicenceHolder.Holder.GetLicenceFromFile(s)
        BindNodelock()
    End Sub

    ''' <summary>
    ''' Activates the node-locked licence, either for this machine or, with a modifier key held, for
    ''' another machine ID typed by the user.
    ''' </summary>
    Private Sub ActivateBtn_LinkClicked(sender As System.Object, e As System.EventArgs) Handles ActivateBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim m As String = Nothing

            ' holding a modifier key activates the proxy mode for another machine
            If (ModifierKeys And (Keys.KeyCode Or Keys.Modifiers)) <> 0 Then
                m = InputBox("Activating a licence for another machine is irreversible. The licence WILL NOT on the current machine, make sure the provided ID is correct and you know how to find and deploy the activation token." &
                                 " Client Machine ID:", "WARNING! Irreversible Proxy Licence Activation")
                ' An empty or cancelled input box returns before anything is activated. So does
                ' declining the second confirmation. The Finally block still restores the cursor.
                If Not String.IsNullOrEmpty(m) Then
                    If MessageBox.Show("I understand that by choosing to proceed, the licence WILL NOT WORK on the current machine and I AM RESPONSIBLE for installing the token appropriately on the target machine",
                                       "LAST WARNING! Irreversible Proxy Licence Activation",
                                       MessageBoxButtons.OKCancel,
                                       MessageBoxIcon.Exclamation
                                       ) <> Windows.Forms.DialogResult.OK Then
                        Return
                    End If
                Else
                    Return
                End If
            End If

            ' A Nothing m means activation for this machine; otherwise the typed machine ID is
            ' passed.
            LicenceHolder.Holder.Activate(m)
            ActivateNodelockPnl.Visible = False
            MessageBox.Show("Your licence is active, yay!", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("The activation failed." & ControlChars.NewLine & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ActivateBtn.Text = "&Activate for another Machine"
    End Sub

    Private Sub Form_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ActivateBtn.Text = "&Activate for this Machine"
    End Sub

#End Region

#Region " Server "

    ''' <summary>
    ''' Fills the server panel from the holder. The address box is always refreshed, and the lease
    ''' fields are shown only for a valid floating licence.
    ''' </summary>
    Private Sub BindFloating()
        Dim h As LicenceHolder = LicenceHolder.Holder

        ServerUrlTB.Text = h.ServerAddress
        ' A locked server address becomes read-only and shows the warning panel; the two settings
        ' always change together.
        ServerUrlTB.ReadOnly = h.IsServerAddressLocked
        ServerUrlWarningPnl.Visible = h.IsServerAddressLocked

        If h.HasValidLicence(False) AndAlso h.Mode = LicenceMode.Floating Then
            ServerLicenceTypeTB.Text = h.Token.Type.DisplayName().ToString
            Select Case h.Token.Type
                Case LicenceType.Viewer
                    LicenceTypePB.Image = My.Resources.Author
                Case LicenceType.Contributor
                    LicenceTypePB.Image = My.Resources.Edit
                Case LicenceType.Developer
                    LicenceTypePB.Image = My.Resources.Admin
                Case Else
                    LicenceTypePB.Image = Nothing
            End Select
            ' Stamped with the clock at the time of binding, so any later rebind shows a later
            ' start time.
            LeaseStartedLbl.Text = String.Format("Lease Started: {0}", Now.ToString(DATE_FORMAT))
            ' A borrowed lease shows its end date; otherwise the lease lasts until the application
            ' closes.
            If h.Token.IsBorrowed Then
                LeaseExpiresLbl.Text = String.Format("Lease End: {0}", h.Token.LeaseEndDate.ToString(DATE_FORMAT))
            Else
                LeaseExpiresLbl.Text = "Lease End: When DalbeTra Closes"
            End If
            ' Syncs the radio buttons with the leased type, so the next request defaults to the
            ' same type.
            SetSelectedLicenceType(h.Token.Type)

            ' A SplitContainer keeps at most one panel collapsed, so collapsing Panel1 here, or
            ' Panel2 in the other branch, brings the other panel back.
            SplitContainer1.Panel1Collapsed = True
            ReturnServerLicenceBtn.Enabled = True
        Else
            ServerLicenceTypeTB.Text = ""
            LeaseStartedLbl.Text = ""
            LeaseExpiresLbl.Text = ""
            SplitContainer1.Panel2Collapsed = True
            ReturnServerLicenceBtn.Enabled = False
        End If
    End Sub

    Private Sub GetServerLicenceBtn_Click(sender As System.Object, e As System.EventArgs) Handles GetServerLicenceBtn.Click
        Try
            ' Any held server licence is returned before the new request. If the request then
            ' fails, the user is left with no lease.
            ReturnServerLicence()
            LicenceHolder.Holder.GetLicenceFromServer(ServerUrlTB.Text, GetSelectedLicenceType)
            BindFloating()
        Catch ex As Exception
            MessageBox.Show("Licence cannot be obtained." & ControlChars.NewLine & ex.Message,
                            "No Licence",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )

        End Try
    End Sub

    Private Sub BorrowServerLicenceBtn_Click(sender As System.Object, e As System.EventArgs) Handles BorrowServerLicence.Click
        Try
            Dim d As Date
            ' The dialog gets the holder's maximum lease duration. Cancelling returns before the
            ' current lease is released.
            Using f As New DatePickerUF(LicenceHolder.Holder.GetMaxLeaseDuration)
                If f.ShowDialog <> DialogResult.OK Then Return
                d = f.DatePicker.Value
            End Using

            ReturnServerLicence()
            ' The borrow uses the date picked above together with the address and type currently
            ' on screen.
            LicenceHolder.Holder.BorrowLicenceFromServer(ServerUrlTB.Text, GetSelectedLicenceType, d)
            BindFloating()
        Catch ex As Exception
            MessageBox.Show("Licence cannot be borrowed." & ControlChars.NewLine & ex.Message,
                            "No Licence",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        End Try
    End Sub

    Private Sub ReturnLicenceBtn_Click(sender As Object, e As System.EventArgs) Handles ReturnServerLicenceBtn.Click
        Try
            ReturnServerLicence()
            BindFloating()
        Catch ex As Exception
            MessageBox.Show("Licence cannot be released." & ControlChars.NewLine & ex.Message,
                            "No Licence",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        End Try
    End Sub

    ''' <summary>
    ''' All three server buttons release the lease through this one method before asking for a new
    ''' one or rebinding.
    ''' </summary>
    Private Sub ReturnServerLicence()
        LicenceHolder.Holder.ReturnServerLicence()
    End Sub

    ''' <summary>
    ''' All three boxes are cleared first, so a type without a mapping leaves none checked.
    ''' </summary>
    Private Sub SetSelectedLicenceType(t As LicenceType)
        ViewerRBtn.Checked = False
        ContributorRBtn.Checked = False
        DeveloperRBtn.Checked = False

        Select Case t
            Case LicenceType.Viewer
                ViewerRBtn.Checked = True
            Case LicenceType.Contributor
                ContributorRBtn.Checked = True
            Case LicenceType.Developer
                DeveloperRBtn.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Checks in the order Viewer, Contributor, Developer, and the first checked box wins.
    ''' </summary>
    Private Function GetSelectedLicenceType() As LicenceType
        If ViewerRBtn.Checked Then
            Return LicenceType.Viewer
        ElseIf ContributorRBtn.Checked Then
            Return LicenceType.Contributor
        ElseIf DeveloperRBtn.Checked Then
            Return LicenceType.Developer
        Else
            ' Nothing becomes the enum's zero value, so when nothing is checked that value is what
            ' gets sent to the server.
            Return Nothing
        End If
    End Function

#End Region

#Region " Personal "

    ''' <summary>
    ''' Send appears once the box holds non-blank text but is enabled only when the text contains
    ''' "@"; no other address check is made here.
    ''' </summary>
    Private Sub EmailTB_TextChanged(sender As Object, e As EventArgs) Handles EmailTB.TextChanged
        SendBtn.Visible = Not String.IsNullOrWhiteSpace(EmailTB.Text)
        SendBtn.Enabled = EmailTB.Text.Contains("@")
    End Sub

    ''' <summary>
    ''' Shared, so sent addresses are remembered across every instance of the form for as long as
    ''' the process runs.
    ''' </summary>
    Private Shared SentEmailAddresses As New List(Of String)
    Private Function HasSentEmail(email As String) As Boolean
        Return SentEmailAddresses.Contains(email, StringComparer.InvariantCultureIgnoreCase)
    End Function

    Private Sub SendBtn_Click(sender As Object, e As EventArgs) Handles SendBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            ' A repeat send is refused with a warning and no server call. The Finally block still
            ' resets the cursor.
            If HasSentEmail(EmailTB.Text) Then
                MessageBox.Show("An email was already sent to '" & EmailTB.Text & "'." & vbCrLf &
                                "If you have not received it yet, verify that the address is correct and check your spam or quarantine." & vbCrLf & vbCrLf &
                                "Jamming that button won't solve it.", "DalbeTra",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning
                                )
                Return
            End If

            ' The address is recorded only after RegisterEmail returns. A failed call leaves it
            ' unrecorded, so the user can try again.
            LicenceHolder.Holder.RegisterEmail(EmailTB.Text)
            If Not HasSentEmail(EmailTB.Text) Then
                SentEmailAddresses.Add(EmailTB.Text)
            End If
            ' After a successful send, the code box and its label are revealed for the
            ' confirmation step.
            SendBtn.Enabled = False
            CodeLbl.Visible = True
            KeyTB.Visible = True
            MessageBox.Show("Your registration has been received, please check your mailbox for the confirmation code.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Oops! we can't seem to be able to connect to the server." & ControlChars.NewLine & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Key Check "

    Private Sub AlreadyRegisteredBtn_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AlreadyRegisteredBtn.LinkClicked
        MessageBox.Show(String.Format("Registrations are machine specific and can expire.{0}", Constants.Mnl(2)) &
                               "You may need to register your email again to get a validation code, even if you have registered it before.",
                               "DalbeTra",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Information
                               )
    End Sub

    ''' <summary>
    ''' Confirm is offered as soon as the code box holds non-blank text.
    ''' </summary>
    Private Sub KeyTB_TextChanged(sender As Object, e As EventArgs) Handles KeyTB.TextChanged
        ConfirmBtn.Visible = Not String.IsNullOrWhiteSpace(KeyTB.Text)
    End Sub

    Private Sub ConfirmBtn_Click(sender As Object, e As EventArgs) Handles ConfirmBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Validation uses whatever is in the email box now, so editing the address after
            ' sending changes what gets checked.
            LicenceHolder.Holder.ValidateEmail(EmailTB.Text, KeyTB.Text)
            ' On success the panels are refreshed from the holder before the confirmation message
            ' is shown.
            UpdatePersonalModeState()
            MessageBox.Show("Your registration is confirmed, enjoy DalbeTra.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Hmm! We can't validate your email or code, did you mispell anything?" & ControlChars.NewLine & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A valid personal registration shows the warning panel and hides registration, and an invalid
    ''' one does the reverse, so exactly one of the two is visible.
    ''' </summary>
    Private Sub UpdatePersonalModeState()
        Dim v As Boolean = LicenceHolder.Holder.IsValidPersonal
        PersonalWarningPnl.Visible = v
        RegisterEmailPnl.Visible = Not v
    End Sub

    Private Sub SupportLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles SupportLlbl.LinkClicked
        Try
            ' Opens the page with the system's default handler; any failure to start it is caught
            ' and reported.
            Process.Start("https://www.vendor.example/home/?page_id=440")
        Catch ex As Exception
            MessageBox.Show("Well... looks like we can't find the warren." & ControlChars.NewLine & ex.Message,
                            "Thanks for the intention anyway. Will you try again later?",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        End Try
    End Sub

    ''' <summary>
    ''' Both the order link and the "need a licence" link open the same page.
    ''' </summary>
    Private Sub OrderLicensesLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles NeedALicenseLlbl.LinkClicked, OrderLicensesLlbl.LinkClicked
        Try
            Process.Start("https://www.vendor.example/home/?page_id=277")
        Catch ave As Exception
            MessageBox.Show("Contact DalbeTra support: support@vendor.example" & ControlChars.NewLine & ave.Message,
                            "Cannot create email template",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        End Try
    End Sub

#End Region

#Region " Tabs "

    ''' <summary>
    ''' Returns to the mode selector without changing Holder.Mode or releasing any licence.
    ''' </summary>
    Private Sub BackBtn_Click(sender As Object, e As EventArgs) Handles BackBtn.Click
        Try
            SetLicenceStateSelection()
        Catch ex As Exception
            MessageBox.Show("Licence Selector failed to load." & ControlChars.NewLine & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the current mode calls SetLicenceState directly. Otherwise the mode is only written
    ''' to the holder, and the panel switch is left to the LicenceStateChanged handler.
    ''' </summary>
    Private Sub NodelockBtn_click(sender As Object, e As EventArgs) Handles NodelockBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Ignores clicks made before OnShown has run; the Finally block still restores the
            ' cursor.
            If Not _Shown Then Return
            If LicenceHolder.Holder.Mode = LicenceMode.Nodelock Then
                SetLicenceState(LicenceMode.Nodelock)
            Else
                LicenceHolder.Holder.Mode = LicenceMode.Nodelock
            End If

        Catch ex As Exception
            MessageBox.Show("Nodelock licence error." & ControlChars.NewLine & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the node-lock button, for floating server licences.
    ''' </summary>
    Private Sub ServerBtn_click(sender As Object, e As EventArgs) Handles ServerBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            If Not _Shown Then Return
            If LicenceHolder.Holder.Mode = LicenceMode.Floating Then
                SetLicenceState(LicenceMode.Floating)
            Else
                LicenceHolder.Holder.Mode = LicenceMode.Floating
            End If

        Catch ex As Exception
            MessageBox.Show("Server Licence error." & ControlChars.NewLine & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the node-lock button, for the personal edition.
    ''' </summary>
    Private Sub PersonalBtn_click(sender As Object, e As EventArgs) Handles PersonalBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            If Not _Shown Then Return
            If LicenceHolder.Holder.Mode = LicenceMode.Personal Then
                SetLicenceState(LicenceMode.Personal)
            Else
                LicenceHolder.Holder.Mode = LicenceMode.Personal
            End If

        Catch ex As Exception
            MessageBox.Show("Personal Edition error." & ControlChars.NewLine & ex.Message,
                            "DalbeTra Exception",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                            )
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the licensing help topic when help is requested on the form, for example with F1.
    ''' </summary>
    Private Sub Control_HelpRequested(sender As Object, helpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "Licensing.html")
    End Sub

End Class
End Namespace
