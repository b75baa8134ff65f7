' Provides a DataGridView column whose cells are created from a DataGridViewColorCell template. It
' exposes designer settings under the "Color Box" and "Value Formating" categories.
' KnownBaseColorName builds a lookup from ARGB value to known color name the first time it is
' called, and reuses it afterwards. Clone copies every extra setting so that copies of the column
' keep them.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
<ToolboxBitmap(GetType(Gui.DataGridViewColorColumn), "DataGridViewColorColumn")> _
Public Class DataGridViewColorColumn
    Inherits DataGridViewColumn

    ' CTor
    ' Sets the CellTemplate to DataGridViewColorCell
    Public Sub New()
        ' The grid copies this template whenever it needs a new cell for this column, so every
        ' cell in the column is a DataGridViewColorCell.
        CellTemplate = New DataGridViewColorCell()
    End Sub

    Private _Margin As Integer = 6
    <DefaultValue(6)> _
    <Category("Color Box")> _
    Public Property Margin() As Integer
        Get
            Return _Margin
        End Get
        Set(ByVal Value As Integer)
            ' Only negative values throw; zero is accepted. MaxWidth, MaxHeight and ForcedRatio
            ' apply the same check.
            If Value < 0 Then
                Throw New ArgumentException(Value & " is not valid for Margin, it must be a positive integer")
            End If
            _Margin = Value
        End Set
    End Property

    Private _MaxWidth As Integer = 60
    <DefaultValue(60)> _
    <Category("Color Box")> _
    Public Property MaxWidth() As Integer
        Get
            Return _MaxWidth
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException(Value & " is not valid for MaxWidth, it must be a positive integer")
            End If
            _MaxWidth = Value
        End Set
    End Property

    Private _MaxHeight As Integer = 40
    <DefaultValue(40)> _
    <Category("Color Box")> _
    Public Property MaxHeight() As Integer
        Get
            Return _MaxHeight
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then
                Throw New ArgumentException(Value & " is not valid for MaxHeight, it must be a positive integer")
            End If
            _MaxHeight = Value
        End Set
    End Property

    Private _ForcedRatio As Double = 0.66#
    <DefaultValue(0.66)> _
    <Category("Color Box")> _
    Public Property ForcedRatio() As Double
        Get
            Return _ForcedRatio
        End Get
        Set(ByVal Value As Double)
            If Value < 0 Then
                Throw New ArgumentException(Value & " is not valid for ForcedRatio, it must be a positive double")
            End If
            _ForcedRatio = Value
        End Set
    End Property

    <DefaultValue(True)> _
    <Category("Value Formating")> _
    Public Property DisplayColorName As System.Boolean = True

#Region "Known Colors"

    ''' <summary>
    ''' Stays Nothing until the first KnownBaseColorName call. Keys are boxed ToArgb integers and
    ''' values are KnownColor enum names.
    ''' </summary>
    Private KnownColors As Hashtable

    Public Function KnownBaseColorName(ByVal c As Color) As String
        If KnownColors Is Nothing Then

            KnownColors = New Hashtable()
            Dim Array As String()
            Array = GetType(KnownColor).GetEnumNames

            Dim s As String
            For Each s In Array

                Dim known_c As Color
                known_c = Color.FromName(s)

                ' System colors are skipped because their ARGB follows the current theme. The
                ' Contains check keeps the first name for an ARGB value shared by several names,
                ' because Hashtable.Add throws on a duplicate key.
                If Not known_c.IsSystemColor AndAlso Not KnownColors.Contains(known_c.ToArgb) Then
                    KnownColors.Add(known_c.ToArgb, s)

                End If
            Next s
        End If

        Dim color_name As String
        ' FromArgb(255, c) forces full opacity before the lookup, so alpha is ignored; for example
        ' (128,255,0,0) still finds "Red". A missing key gives Nothing.
        color_name = CStr(KnownColors(Color.FromArgb(255, c).ToArgb))
        If color_name Is Nothing Then
            ' For colors with no known name, for example RGB 12,34,56, the result is "12,34,56",
            ' and alpha is dropped.
            color_name = c.R.ToString & "," & c.G.ToString & "," & c.B.ToString
        End If
        Return color_name
    End Function

    Public Enum ColorStringFormatting
        Natural
        Argb
        Hexadecimal
        NameAndTransparency
    End Enum
    <DefaultValue(GetType(DataGridViewColorColumn.ColorStringFormatting), "Natural")> _
    <Category("Value Formating")> _
    Public Property ColorNameFormatting As DataGridViewColorColumn.ColorStringFormatting = ColorStringFormatting.Natural

#End Region

#Region "Clone"

    ' Override Clone to make sure it clones the extra properties too...
    Public Overrides Function Clone() As Object
        ' Do the default
        Dim o As DataGridViewColorColumn = DirectCast(MyBase.Clone(), DataGridViewColorColumn)

        ' Add the extra properties
        o.Margin = Margin

        ' MyBase.Clone creates an instance of the same type, so DirectCast succeeds, but it copies
        ' only base column state. Any setting not reassigned here reverts to its default in the
        ' copy.
        o.MaxWidth = MaxWidth

        o.MaxHeight = MaxHeight

        o.ForcedRatio = ForcedRatio

        o.DisplayColorName = DisplayColorName

        o.ColorNameFormatting = ColorNameFormatting
        ' Done
        Return o
    End Function

#End Region

End Class
End Namespace
