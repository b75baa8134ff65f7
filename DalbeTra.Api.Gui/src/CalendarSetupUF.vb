' Edits a WorkingCalendar in a dialog and treats the whole session as one edit transaction. The
' constructor opens the edit, binds the work week and holiday grids to the calendar's collections,
' and keeps the two time pickers and the calendar's business hours in step in both directions.
' Closing with OK commits the edit. Any other close rolls it back, but only after the user
' confirms, and the user can also cancel the close. Save and Load write or read the calendar as a
' component file, and loading rebinds the grids.
Imports DalbeTra.Api
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class CalendarSetupUF

    'This form has a reference to the Calendar Object
    Private _Calendar As WorkingCalendar

    Public Sub New(ByVal calendar As WorkingCalendar)

        ' The InitializeComponent() call is required for Windows Forms designer support.
        Me.InitializeComponent()

        ' Initialize form fields
        Me._Calendar = calendar

        ' Start editing the calendar object
        CType(_Calendar, XmlSerializable).BeginEditObject()

        ' Update the time of "Day Starts" & "Day Ends"
        Me.DayStartDTP.Value = Me.DayStartDTP.Value.Date + Me._Calendar.StartOfBusiness
        ' Each handler is attached only after its picker has been seeded, so the initial
        ' assignment does not write back to the calendar. The picker keeps its own date and takes
        ' only the calendar's time, so 08:30 stays 08:30 whatever the date.
        AddHandler Me.DayStartDTP.ValueChanged, AddressOf DayStartDTP_ValueChanged
        Me.DayEndDTP.Value = Me.DayEndDTP.Value.Date + Me._Calendar.CloseOfBusiness
        AddHandler Me.DayEndDTP.ValueChanged, AddressOf DayEndDTP_ValueChanged

        ' Add handlers
        AddHandler CType(_Calendar, XmlSerializable).PropertyChanged, AddressOf Calendar_PropertyChanged

        ' Set form style
        DalbeTra.Api.Style.ApplyDalbeTraStyle(Me.WeekDaysDG)
        ' With auto-generation off, only the columns defined in the designer appear; the
        ' calendar's other properties are not shown.
        Me.WeekDaysDG.AutoGenerateColumns = False
        Me.WeekDaysDG.DataSource = Me._Calendar.WorkWeek

        DalbeTra.Api.Style.ApplyDalbeTraStyle(Me.HolidaysDG)
        Me.HolidaysDG.AutoGenerateColumns = False
        Me.HolidaysDG.DataSource = Me._Calendar.Holidays
    End Sub

    ''' <summary>
    ''' A checkbox change otherwise stays pending until the cell loses focus. Committing on the
    ''' click pushes the Worked value into the bound work week at once.
    ''' </summary>
    Private Sub WeekDaysDG_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WeekDaysDG.CellContentClick
        'sneaky way to get one-click handling on chekboxes...
        If e.ColumnIndex = WeekDaysDG.Columns(WorkedDGC.Name).Index AndAlso WeekDaysDG.IsCurrentCellDirty Then
            WeekDaysDG.CommitEdit(Windows.Forms.DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog with the exception message, for
    ''' example when a holiday cell holds text that cannot be converted.
    ''' </summary>
    Private Sub HolidaysDG_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles HolidaysDG.DataError
        System.Windows.Forms.MessageBox.Show(e.Exception.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub DayStartDTP_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the time of day is stored. The date part of the picker is discarded.
        _Calendar.StartOfBusiness = DayStartDTP.Value.TimeOfDay
    End Sub

    Private Sub DayEndDTP_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        _Calendar.CloseOfBusiness = DayEndDTP.Value.TimeOfDay
    End Sub


    ''' <summary>
    ''' Carries calendar changes back to the pickers. The resulting ValueChanged writes the same
    ''' time back to the calendar. This does not loop, because a picker raises ValueChanged only
    ''' when its value actually differs.
    ''' </summary>
    Private Sub Calendar_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "StartOfBusiness"
                Me.DayStartDTP.Value = Me.DayStartDTP.Value.Date + Me._Calendar.StartOfBusiness
            Case "CloseOfBusiness"
                Me.DayEndDTP.Value = Me.DayEndDTP.Value.Date + Me._Calendar.CloseOfBusiness
        End Select
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Any result other than OK, including closing the window directly, takes the rollback
            ' path.
            If Me.DialogResult = Windows.Forms.DialogResult.OK Then
                'Commit changes
                CType(_Calendar, XmlSerializable).EndEditObject()
            Else
                ' With no pending edit, the form closes without prompting. Answering No or Cancel
                ' keeps the form open and leaves the edit in place.
                If CType(_Calendar, XmlSerializable).HasPendingObjectEdit() Then
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        CType(_Calendar, XmlSerializable).CancelEditObject()
                    Else
                        'User do not want to roll-back changes
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            'Something went terribly wrong
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Unsubscribing stops the calendar from calling into a form that has already closed.
        RemoveHandler CType(_Calendar, XmlSerializable).PropertyChanged, AddressOf Calendar_PropertyChanged
    End Sub

    Private Sub SaveCalendarBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveCalendarBtn.Click
        Dim saveFileDlg As New SaveFileDialog
        saveFileDlg.AddExtension = True
        saveFileDlg.Filter = "Component Files|*.bsxc|All Files|*.*"
        saveFileDlg.DefaultExt = ".bsxc"
        ' The suggested name is taken from the calendar's grandparent object followed by " -
        ' Calendar".
        saveFileDlg.FileName = _Calendar.Parent.Parent.Name & " - Calendar"
        If saveFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' A save failure is reported and swallowed, so the dialog stays open and the edit
                ' continues.
                CType(_Calendar, XmlSerializable).SaveAs(saveFileDlg.FileName)
            Catch ex As Exception
                MessageBox.Show("Calendar settings cannot be saved." & Constants.mnl(2) & "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub LoadCalendarBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadCalendarBtn.Click
        Dim fileName As String = GuiUtils.GetUserFile("Select a Calendar Component file", "Component Files|*.bsxc|All Files|*.*", True)

        If Not String.IsNullOrEmpty(fileName) Then
            Try
                ' Loading changes the calendar's contents. The grids are then rebound so they show
                ' the collections as they stand after the load.
                CType(_Calendar, XmlSerializable).DeserializeFile(fileName)

                'Set-up the display
                Me.HolidaysDG.DataSource = Me._Calendar.Holidays
                Me.WeekDaysDG.DataSource = Me._Calendar.WorkWeek
            Catch ex As Exception
                MessageBox.Show("Calendar Settings in """ & fileName & """ are invalid." & Constants.mnl(2) & "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Forces pending cell and control validation so entered values reach the calendar before a
    ''' save or load is chosen.
    ''' </summary>
    Private Sub ImportExportBtn_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles ImportExportBtn.DropDownOpened
        'If the calendar has not been validated before, it will do it here
        Me.ValidateChildren()
    End Sub

    Private Sub CalendarSetupUF_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Opens the help topic for this form when the user presses F1.
        HelpMap.HelpMe(Me, "SettinguptheCalendar.html")
    End Sub
End Class
End Namespace
