' A floating key window shows a colour filter's values for a viewer, and at most one key is open
' at a time, held in a shared field. ShowKey disposes of any previous key, then builds a new one
' that binds the viewer and the filter, and shows it. Closing the form clears the shared field
' again. The filter's saved position, size, border and layout settings are read when the key is
' built, and are written back only when the save button is clicked. Toolbar items toggle borders
' and pinning, change the layout, open the filter editor, and apply the filter to the viewer's
' model or selection.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class ColorFilterKeyUF
    ''' <summary>
    ''' The single open key: ShowKey replaces it, and GetOpenKeyBitmap returns Nothing while it is
    ''' empty.
    ''' </summary>
    Private Shared _OpenKey As ColorFilterKeyUF

#Region "Parent Filter"
    Private Sub New(filter As ColorFilter, viewer As DalbeTraViewer)
        MyBase.New()

        InitializeComponent()
        RendererExtensions.ApplyDalbeTraStyle(Me.MainTS)

        KeyLayoutMI.ComboBox.BindingContext = Me.BindingContext
        KeyLayoutMI.ComboBox.DataSource = System.Enum.GetValues(GetType(ColorFilterKeyLayout))

        PinBtn.Checked = TopMost

        ' BindFilter sets BordersBtn.Checked, and its handler only runs if the value changes, so
        ' CheckBorders is called afterwards to make sure the border style always matches the
        ' button.
        BindViewer(viewer)
        BindFilter(filter)
        CheckBorders()

    End Sub

    Private Sub BindViewer(v As DalbeTraViewer)
        _ParentViewer = v
        ' The Apply button appears only for an appearances viewer that allows changes, and
        ' ApplyBtn_ButtonClick relies on this when it treats _ParentViewer as an appearances
        ' viewer.
        Me.ApplyBtn.Visible = _ParentViewer.IsAppearancesViewer AndAlso _ParentViewer.AsAppearancesViewer.CanChangeAppearances
    End Sub

    Private Sub BindFilter(f As ColorFilter)
        _ParentFilter = f

        'Form
        GuiUtils.Bind(Me, "Text", _ParentFilter, "Name", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        'Key Properties: Borders and Size & Layout Settings
        BordersBtn.Checked = _ParentFilter.KeyBorders
        ' Setting the selected layout can raise SelectedIndexChanged, which passes the layout to
        ' MainCS through UpdateLayout.
        KeyLayoutMI.SelectedItem = _ParentFilter.KeyLayout

        ' An empty size means none was saved, so the designer size is kept.
        If Not _ParentFilter.KeyPreferredSize.IsEmpty Then
            Me.Size = _ParentFilter.KeyPreferredSize
        End If

        If Not _ParentFilter.KeyPreferredPosition.IsEmpty Then
            ' The saved position is used only if it lies inside some screen's working area. For
            ' example, a key saved on a monitor that is no longer attached opens at the default
            ' start position instead.
            For Each scr As Screen In Screen.AllScreens
                If scr.WorkingArea.Contains(_ParentFilter.KeyPreferredPosition) Then
                    'Set the start position to manual to DOCK or UNDOCK the window on another screen
                    Me.StartPosition = FormStartPosition.Manual
                    Me.Location = _ParentFilter.KeyPreferredPosition
                    Exit For
                End If
            Next
        End If

        ' The filter is handed to the control that draws the key's colour values.
        Me.MainCS.Filter = _ParentFilter
    End Sub

#End Region
    ''' <summary>
    ''' Initialise a Key for a filter and make it visible.
    ''' Any existing Key is first disposed of.
    ''' </summary>
    ''' <param name="filter">Colour Filter to be shown in the Key</param>
    ''' <remarks></remarks>
    Public Shared Sub ShowKey(filter As ColorFilter, viewer As DalbeTraViewer)
        DisposeKey()
        _OpenKey = New ColorFilterKeyUF(filter, viewer)
        _OpenKey.Show()
    End Sub

    ''' <summary>
    ''' Dispose of the Shared instance of ColorFilterKey
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub DisposeKey()
        If Not _OpenKey Is Nothing Then
            _OpenKey.Dispose()
            _OpenKey = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Clearing the shared reference here stops a later ShowKey or GetOpenKeyBitmap from using this
    ''' closed form.
    ''' </summary>
    Private Sub From_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        DisposeKey()
    End Sub

    ''' <summary>
    ''' Draws the whole open key form, border included, into a new bitmap of the form's outer width
    ''' and height. The caller receives the new bitmap.
    ''' </summary>
    Public Shared Function GetOpenKeyBitmap() As Bitmap
        If _OpenKey Is Nothing Then Return Nothing

        Dim keyRectangle As Rectangle = New Rectangle(0, 0, _OpenKey.Width, _OpenKey.Height)
        Dim keyImage As Bitmap = New Bitmap(keyRectangle.Width, keyRectangle.Height)
        _OpenKey.DrawToBitmap(keyImage, keyRectangle)

        Return keyImage
    End Function

    Public ReadOnly Property ParentFilter As ColorFilter
        Get
            Return _ParentFilter
        End Get
    End Property

    Private _ParentFilter As ColorFilter
    Private _ParentViewer As DalbeTraViewer
    Private _DisplayedColorValues As New BindingList(Of ColorValue)

    ''' <summary>
    ''' The toolbar is shown only while the key is the active window and hidden again on Deactivate.
    ''' </summary>
    Private Sub ColorFilterKeyUF_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        'Show the ToolStrip
        Me.MainTS.Visible = True
    End Sub

    Private Sub ColorFilterKeyUF_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        Me.MainTS.Visible = False
    End Sub

    Private Sub BordersBtn_CheckedChanged(sender As Object, e As System.EventArgs) Handles BordersBtn.CheckedChanged
        CheckBorders()
    End Sub

    ''' <summary>
    ''' With borders, the window's own close button is available, so the menu Close item and its
    ''' separator are hidden. A borderless key shows them so it can still be closed.
    ''' </summary>
    Private Sub CheckBorders()
        If BordersBtn.Checked Then
            Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
            Me.CloseMI.Visible = False
            Me.CloseSeparator.Visible = False
        Else
            Me.FormBorderStyle = FormBorderStyle.None
            Me.CloseMI.Visible = True
            Me.CloseSeparator.Visible = True
        End If
    End Sub

    Private Sub Pinbtn_CheckedChanged(sender As Object, e As System.EventArgs) Handles PinBtn.CheckedChanged
        Me.TopMost = PinBtn.Checked
    End Sub

    Private Sub KeyLayoutMI_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles KeyLayoutMI.SelectedIndexChanged
        UpdateLayout()
    End Sub

    Private Sub UpdateLayout()
        ' SelectedItem is one of the ColorFilterKeyLayout values bound in the constructor.
        Me.MainCS.RenderLayout = KeyLayoutMI.SelectedItem
    End Sub

    ''' <summary>
    ''' Copies the key's current location, size, borders and layout onto the filter, and reports any
    ''' failure in a message box instead of throwing.
    ''' </summary>
    Private Sub SaveKeyPositionMI_Click(sender As Object, e As EventArgs) Handles SaveKeyStateBtn.Click
        Try
            ParentFilter.KeyPreferredPosition = Me.Location
            ParentFilter.KeyPreferredSize = Me.Size
            ParentFilter.KeyBorders = Me.BordersBtn.Checked
            ParentFilter.KeyLayout = CType(KeyLayoutMI.SelectedItem, ColorFilterKeyLayout)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ApplyBtn_ButtonClick(sender As Object, e As EventArgs) Handles ApplyBtn.Click
        Try
            ' This assignment relies on ApplyBtn being visible only for appearances viewers.
            Dim vw As DalbeTraAppearancesViewer = _ParentViewer

            Dim applyToSelectionOnly As Boolean = False
            ' With no selection, OK applies the filter to the whole model. With a selection, Yes
            ' means selection only, No means the whole model, and Cancel does nothing.
            If Not vw.HasSelection Then
                If Not MessageBox.Show("Apply the colour filter to the entire model?", "DalbeTra", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            Else
                Select Case MessageBox.Show("Apply the filter to selected items only?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.No
                        applyToSelectionOnly = False
                    Case DialogResult.Yes
                        applyToSelectionOnly = True
                    Case Else
                        Exit Sub
                End Select
            End If
            vw.ApplyColorFilter(ParentFilter, applyToSelectionOnly)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EditFilterBtn_Click(sender As Object, e As System.EventArgs) Handles EditFilterMI.Click
        Try
            ' The filter editor is modal and is disposed once it closes.
            Using uf As New ColorFilterUF(ParentFilter, _ParentViewer)
                uf.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CloseMI_Click(sender As Object, e As System.EventArgs) Handles CloseMI.Click
        Me.Close()
    End Sub

    Private Sub ColorDGV_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs)
        HelpMap.HelpMe(Me, "UsingandCustomisingtheKey.html")
    End Sub
End Class
End Namespace
