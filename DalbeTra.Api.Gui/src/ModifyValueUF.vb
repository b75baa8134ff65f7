' Dialog for editing one value. The constructor turns a DBNull current value into Nothing, picks
' an editing control by the given type, and docks it into ControlsPanel. The Shown handler gives
' that control focus. The Clear and OK buttons set a flag that SelectedValue reads: DBNull.Value
' after Clear, otherwise the control's value.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class ModifyValueUF
    Public ReadOnly Property SelectedValue() As Object
        Get
            If _IsNullValue Then
                Return DBNull.Value
            Else
                Return _EditingControl.ControlValue
            End If
        End Get
    End Property

    Private _EditingControl As IEditingControl

    Public Sub New(ByVal targetName As String, ByVal PropertyName As String, ByVal Type As Type, ByVal CurrentValue As Object, ByVal Calendar As WorkingCalendar)
        InitializeComponent()

        PropertyHeaderLbl.Text = PropertyName
        ObjNameLBL.text = targetName

        ' DBNull becomes Nothing so that each branch below treats it as "no value" and never
        ' passes it to CDate, CInt or CDec.
        If CurrentValue IsNot Nothing Then
            If IsDBNull(CurrentValue) Then
                CurrentValue = Nothing
            End If
        End If
        'based on the type create the editingControl
        Select Case Type
            ' In VB, Date and DateTime are the same type, so both case values match the same
            ' argument.
            Case GetType(DateTime), GetType(Date)
                Dim dt As Date? = Nothing
                If CurrentValue IsNot Nothing Then dt = CDate(CurrentValue)

                _EditingControl = New DateTimeEditingControl(Calendar, dt)
            Case GetType(Int32)
                Dim int As Integer? = Nothing
                If CurrentValue IsNot Nothing Then int = CInt(CurrentValue)
                _EditingControl = New NumericEditingControl(int)
            ' A Double is converted to Decimal and edited by the same numeric control as Decimal,
            ' with 2 passed as the extra argument.
            Case GetType(Decimal), GetType(Double)
                Dim dec As Decimal? = Nothing
                If CurrentValue IsNot Nothing Then dec = CDec(CurrentValue)
                _EditingControl = New NumericEditingControl(dec, 2)
            ' Any other type, such as String or Boolean, is edited as the text of its ToString.
            Case Else
                Dim Text As String = Nothing
                If CurrentValue IsNot Nothing Then Text = CurrentValue.ToString()
                _EditingControl = New TextEditingControl(Text, Nothing)
        End Select
        _EditingControl.Control.Dock = DockStyle.Top

        ControlsPanel.Controls.Add(_EditingControl.Control)
        _EditingControl.Control.BringToFront()
        ControlsPanel.Font = New Font(ControlsPanel.Font.FontFamily.Name, 10)
    End Sub
    Private Sub ModifyValueUF_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        _EditingControl.FocusValue()
    End Sub

    Private _IsNullValue As Boolean = False

    Private Sub ClearBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearBtn.Click
        _IsNullValue = True
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        ' Resetting the flag means that Clear followed by OK returns the edited value, not DBNull.
        _IsNullValue = False
    End Sub

    Private Sub TableLayoutPanel1_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles TableLayoutPanel1.HelpRequested
        HelpMap.HelpMe(Me, "EditingPropertiesoftheDataSource.html")
    End Sub
End Class
End Namespace
