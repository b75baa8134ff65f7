' Supplies a tool strip color table that paints checked buttons and the tool strip background as
' flat, single-color fills. Each gradient override (begin, middle and end) returns the same
' backing field. ButtonCheckedColor and ToolStripColor read and write those fields. The overrides
' read the fields on every access, so later reads see any new value.
Namespace DalbeTra.Api.Gui
    Public Class CheckedColorTable
        Inherits ProfessionalColorTable

#Region "Constants"
        ''' <summary>
        ''' Backing field for ButtonCheckedColor; the three ButtonChecked gradient overrides also
        ''' return it.
        ''' </summary>
        Dim _ButtonCheckedColor As Color = Color.FromArgb(193, 210, 238)
        Dim _ToolStripColor As Color = Color.White
#End Region


#Region "Properties"
        ''' <summary>
        ''' Get or set the background color of all button checked
        ''' </summary>
        Public Property ButtonCheckedColor As Color
            Get
                Return _ButtonCheckedColor
            End Get
            Set(value As Color)
                _ButtonCheckedColor = value
            End Set
        End Property
        ''' <summary>
        ''' Begin, middle and end all return one field, so the checked-button gradient has no
        ''' visible transition.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
            Get
                Return _ButtonCheckedColor
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As Color
            Get
                Return _ButtonCheckedColor
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
            Get
                Return _ButtonCheckedColor
            End Get
        End Property

        ''' <summary>
        ''' Get or set the background color of all toolStrip
        ''' </summary>
        Public Property ToolStripColor As Color
            Get
                Return _ToolStripColor
            End Get
            Set(value As Color)
                _ToolStripColor = value
            End Set
        End Property
        ''' <summary>
        ''' The same single field backs all three tool strip gradient stops, flattening that
        ''' gradient too.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripGradientBegin As Color
            Get
                Return _ToolStripColor
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
            Get
                Return _ToolStripColor
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientEnd As Color
            Get
                Return _ToolStripColor
            End Get
        End Property
#End Region

    End Class
End Namespace
