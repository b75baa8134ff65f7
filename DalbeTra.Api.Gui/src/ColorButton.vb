' Button that shows a color swatch and lets the user pick its color in a color dialog on click.
' The color is held as an RGB part plus a transparency percentage; ARGBColor combines them into
' one color with alpha and splits an assigned color back into them. Setters raise PropertyChanged
' and repaint, and a flag lets an ARGBColor assignment raise only one ARGBColor notification.
' OnPaint draws a checkerboard under the fill so transparency is visible.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DalbeTra.Api.Gui
Public Class ColorButton : Inherits Button : Implements INotifyPropertyChanged

#Region "Events"
    Public Shadows Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

#Region "Methods"
    Private Sub OnPropertyChanged(ByVal PropertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
    End Sub
#End Region

#Region "Properties"
    Private _RGBColor As Color = Color.LightGray
    ''' <summary>
    ''' La propriété de la couleur RGB. La propriété ColorTransparency n'agit pas sur cette propriété.
    ''' </summary>
    <Category("Color")> <DefaultValue(GetType(Color), "LightGray")>
    Public Property RGBColor() As Color
        Get
            Return _RGBColor
        End Get
        Set(value As Color)
            ' Equal assignments raise nothing and skip the repaint; Color equality also compares
            ' names, so a named color and an unnamed one with the same value differ.
            If value <> _RGBColor Then
                _RGBColor = value
                OnPropertyChanged("RGBColor")
                ' While ARGBColor is splitting a value, its setter sends this notification itself
                ' once both parts are updated.
                If Not isARGBColorChanging Then OnPropertyChanged("ARGBColor")
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Percentage where 0 is opaque and 100 fully transparent; ARGBColor maps it to alpha.
    ''' </summary>
    Private _ColorTransparency As Integer = 0
    <Category("Color")> <DefaultValue(0)>
    Public Property ColorTransparency() As Integer
        Get
            Return _ColorTransparency
        End Get
        Set(value As Integer)
            If value = _ColorTransparency Then Exit Property
            _ColorTransparency = value
            OnPropertyChanged("ColorTransparency")
            If Not isARGBColorChanging Then OnPropertyChanged("ARGBColor")
            Me.Invalidate()
        End Set
    End Property

    Private isARGBColorChanging As Boolean = False
    ''' <summary>
    ''' Retourne ou défini une <see cref="Color">couleur ARGB</see> qui
    ''' tient compte des propriétés <see cref="RGBColor">RGBColor</see> et <see cref="ColorTransparency">ColorTransparency</see>
    ''' </summary>
    ''' <value>Une <see cref="Color">couleur ARGB</see></value>
    ''' <returns>Une <see cref="Color">couleur ARGB</see></returns>
    ''' <example>Comment ajouter une couleur dans le Dictionnaire DICT
    ''' <code>
    '''         Dim c As Color = colorButton.ARGBColor
    '''         If Not DICT.ContainsValue(c) Then
    '''             DICT.Add(c.ToArgb, c)
    '''         Else
    '''             MsgBox(c.ToString & " existe déjà")
    '''         End If
    ''' </code>
    ''' </example>
    <Category("Color")> <DefaultValue(GetType(Color), "LightGray")>
    Public Property ARGBColor() As Color
        Get
            ' Returning the known color unchanged keeps its name, so the default LightGray stays
            ' equal to the declared default value.
            If RGBColor.IsKnownColor AndAlso ColorTransparency = 0 Then
                Return RGBColor
            Else
                ' Alpha is (1 - percent / 100) * 255, e.g. 40 gives 0.6 * 255 = 153; the RGB
                ' part's own alpha is ignored.
                Return Color.FromArgb((1 - ColorTransparency / 100) * 255, RGBColor.R, RGBColor.G, RGBColor.B)
            End If
        End Get
        Set(value As Color)
            If value <> ARGBColor Then
                isARGBColorChanging = True
                If value.IsNamedColor Then
                    RGBColor = value
                Else
                    ' Unnamed colors are rebuilt opaque from R, G and B, because their alpha goes
                    ' into ColorTransparency below.
                    RGBColor = Color.FromArgb(value.R, value.G, value.B)
                End If

                ' Inverse of the getter: alpha 153 gives 100 * (1 - 0.6) = 40, and the Double is
                ' rounded to Integer on assignment.
                ColorTransparency = 100 * (1 - value.A / 255)
                isARGBColorChanging = False

                OnPropertyChanged("ARGBColor")
                Me.Invalidate()
            End If
        End Set
    End Property

    Private _ColorDialog As ColorDialog
    <Category("Color")>
    Public Property ColorDialog() As ColorDialog
        Get
            Return _ColorDialog
        End Get
        Set(value As ColorDialog)
            _ColorDialog = value
        End Set
    End Property
#End Region

#Region "Constructeurs"
    Public Sub New()
        MyBase.New()
        ' A single dialog instance is kept, so the color chosen last is preselected when it opens
        ' again.
        ColorDialog = New ColorDialog()
    End Sub
#End Region

#Region "Overrides"

    ''' <summary>
    ''' Evènement déclenché lors du click sur un bouton
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)

        If ColorDialog.ShowDialog() = DialogResult.OK Then
            ' Keeps the current alpha of RGBColor and takes only red, green and blue from the
            ' dialog.
            RGBColor = Color.FromArgb(RGBColor.A, ColorDialog.Color)
        End If

    End Sub
#End Region

#Region "Fonctions de dessin"

    ''' <summary>
    ''' Evènement déclenché pendant le dessin du bouton
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(pevent)

        ' Flat buttons inset the swatch by their border width, others by 4 pixels; e.g. a 75 by 23
        ' button gets a 67 by 15 swatch at (4, 4).
        Dim padding As Integer = IIf(Me.FlatStyle = FlatStyle.Flat, Me.FlatAppearance.BorderSize, 4)
        Dim r As New Rectangle(
                               Me.ClientRectangle.Left + padding,
                               Me.ClientRectangle.Top + padding,
                               Me.ClientRectangle.Width - 2 * padding,
                               Me.ClientRectangle.Height - 2 * padding
                               )

        Dim g = pevent.Graphics
        ' Pattern first, color on top, so a translucent ARGBColor lets the checkerboard show
        ' through.
        g.DrawChecker(Color.White, Color.LightGray, r)
        Using b = New SolidBrush(Me.ARGBColor)
            g.FillRectangle(b, r)
        End Using
        g.DrawRectangle(Pens.LightGray, r)

        g = Nothing
    End Sub
#End Region

End Class
End Namespace
