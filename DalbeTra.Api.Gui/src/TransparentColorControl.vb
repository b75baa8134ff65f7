' Wraps a color button, a transparency track bar and a text box into one control. Its color
' properties read from and write to ColorBtn. Two bindings tie ColorBtn.ColorTransparency and
' TextBox1.Text to the track bar's value. ColorBtn's change notifications for three property names
' are raised again as this control's own PropertyChanged.
Imports System.Drawing
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class TransparentColorControl
    Implements System.ComponentModel.INotifyPropertyChanged

    Public Property ARGBColor As Color
        Get
            Return ColorBtn.ARGBColor 
        End Get
        Set(value As Color)
            ' The value is written only when it differs, which avoids needless repaints.
            If Not object.Equals(value, ColorBtn.ARGBColor) Then
                ColorBtn.ARGBColor = value 
                Me.Invalidate
            End If
        End Set
    End Property
    Public Property ColorTransparency As Integer
        Get
            Return ColorBtn.ColorTransparency
        End Get
        Set(value As Integer)
            If Not object.Equals(value, ColorBtn.ColorTransparency) Then
                ColorBtn.ColorTransparency = value
                ' TrackBar.Value throws outside Minimum..Maximum, and ColorBtn has already been
                ' updated by then.
                TransparencyTbr.Value = value
                Me.Invalidate
            End If
        End Set
    End Property
    Public Property RGBColor As Color
        Get
            Return ColorBtn.RGBColor
        End Get
        Set(value As Color)
            If Not object.Equals(value, ColorBtn.RGBColor) Then
                ColorBtn.RGBColor = value
                Me.Invalidate
            End If
        End Set
    End Property
    
    Public Sub New() 
        Me.InitializeComponent() 
        ' Must follow InitializeComponent, which creates the child controls being bound.
        GuiUtils.Bind(ColorBtn,"ColorTransparency",TransparencyTbr,"Value", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(TextBox1,"Text",TransparencyTbr,"Value", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub

    ''' <summary>
    ''' Only the three listed names are relayed; any other name from ColorBtn is dropped. For
    ''' transparency, the track bar is also updated so it matches.
    ''' </summary>
    Private Sub OnColorBtnPropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles ColorBtn.PropertyChanged
        Dim HasChanged As Boolean = False
        Select Case e.PropertyName
            Case "ColorTransparency"
                TransparencyTbr.Value = ColorBtn.ColorTransparency
                HasChanged = True
            Case "ARGBColor"
                HasChanged = True
            Case "RGBColor"
                HasChanged = True
        End Select
        If HasChanged Then OnPropertyChanged(e.PropertyName)
    End Sub
    
    Protected Overridable Sub OnPropertyChanged(PropertyName As String)
       RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(PropertyName))
    End Sub
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
End Class
End Namespace
