' A tool strip button that paints a coloured band along its bottom edge and lets the user pick
' that colour with a ColorDialog on click. Color goes through SetProperty and raises
' PropertyChanged, while the three band geometry properties compare and store directly without
' raising it; every real change invalidates the item so OnPaint redraws the band. With ShareColors
' on, all instances reuse one lazily created static dialog, so custom colours added in it carry
' over between buttons; otherwise each click creates and disposes its own dialog.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Runtime.CompilerServices
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui

    <ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ToolStrip)> _
    Public Class ToolStripColorButton
        Inherits ToolStripButtonBindable
        Implements INotifyPropertyChanged

#Region "NotifyPropertyChanged"

        '''NotifyPropertyChanged :6.0

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Stores and raises PropertyChanged only when the value differs, returning True in that
        ''' case.
        ''' </summary>
        Protected Function SetProperty(Of T)(ByRef storage As T, ByVal value As T,
                                                 <CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean

            If Object.Equals(storage, value) Then
                Return False
            End If

            storage = value
            OnPropertyChanged(PropertyName)
            Return True

        End Function

        ''' <summary>
        ''' Follows the same compare, store and notify steps as SetProperty.
        ''' </summary>
        Protected Function SetUnlockedProperty(Of T)(ByRef storage As T, ByVal value As T,
                                                 <CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean

            If Object.Equals(storage, value) Then
                Return False
            End If

            storage = value
            OnPropertyChanged(PropertyName)
            Return True

        End Function

        Protected Overridable Sub OnPropertyChanged(<CallerMemberName()> Optional ByVal PropertyName As String = Nothing)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))
        End Sub
#End Region

#Region "Color"

        ''' <summary>
        ''' The band colour; black until set.
        ''' </summary>
        Private _Color As Color = Drawing.Color.Black

        <Category("Color"), DefaultValue("Black")>
        Public Property Color As Color
            Get
                Return _Color
            End Get
            Set(ByVal value As Color)
                If SetProperty(_Color, value) Then
                    Invalidate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Band height in pixels; together with the two margins below it sets the rectangle drawn
        ''' in OnPaint.
        ''' </summary>
        Private _ColorBandHeight As Integer = 4

        <Category("Color"), DefaultValue(4)>
        Public Property ColorBandHeight As Integer
            Get
                Return _ColorBandHeight
            End Get
            Set(ByVal value As Integer)
                ' Object.Equals compares the boxed integers by value; only a real change repaints,
                ' and no PropertyChanged is raised.
                If Not Object.Equals(value, _ColorBandHeight) Then
                    _ColorBandHeight = value
                    Invalidate()
                End If
            End Set
        End Property
        Private _ColorBandBottomMargin As Integer = 2

        <Category("Color"), DefaultValue(2)>
        Public Property ColorBandBottomMargin As Integer
            Get
                Return _ColorBandBottomMargin
            End Get
            Set(ByVal value As Integer)
                If Not Object.Equals(value, _ColorBandBottomMargin) Then
                    _ColorBandBottomMargin = value
                    Invalidate()
                End If
            End Set
        End Property
        Private _ColorBandSideMargin As Integer = 4

        <Category("Color"), DefaultValue(4)>
        Public Property ColorBandSideMargin As Integer
            Get
                Return _ColorBandSideMargin
            End Get
            Set(ByVal value As Integer)
                If Not Object.Equals(value, _ColorBandSideMargin) Then
                    _ColorBandSideMargin = value
                    Invalidate()
                End If
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' The base paints the button first so the band is drawn on top of it.
            MyBase.OnPaint(e)
            ' Example with the defaults and an item of Height=22, Width=23: the band
            ' is at x=4, y=22-4-2=16, width 23-2*4=15, height 4.
            Using brush As New SolidBrush(Color)
                e.Graphics.FillRectangle(brush, New Rectangle(CInt(ColorBandSideMargin), CInt((Me.Height - ColorBandHeight - ColorBandBottomMargin)), CInt((Me.Width - (2 * ColorBandSideMargin))), ColorBandHeight))
            End Using
        End Sub

        Public Property ShareColors As Boolean = True

        ''' <summary>
        ''' MyBase.OnClick sits in the Finally, so Click handlers run after the new colour is set,
        ''' and still run if showing the dialog throws.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            Dim dialog As ColorDialog = Nothing

            Try
                If Me.ShareColors Then
                    ' The shared dialog is created on the first click of any instance with
                    ' ShareColors on and then kept for all of them.
                    If ToolStripColorButton.SharedDialog Is Nothing Then
                        ToolStripColorButton.SharedDialog = New ColorDialog
                    End If
                    dialog = ToolStripColorButton.SharedDialog
                Else
                    dialog = New ColorDialog()
                End If
                ' Presetting the dialog with the current colour means Cancel leaves Color
                ' unchanged; OK assigns through the property, raising PropertyChanged and
                ' repainting.
                dialog.Color = Me.Color
                If (dialog.ShowDialog = DialogResult.OK) Then
                    Me.Color = dialog.Color
                End If
            Finally
                ' Only a dialog made for this click is disposed; the shared one must survive for
                ' later clicks.
                If Not Me.ShareColors Then
                    If (dialog Is Nothing) = False Then
                        dialog.Dispose()
                    End If
                End If
                MyBase.OnClick(e)
            End Try
        End Sub

        ''' <summary>
        ''' One dialog for the whole type, held in a Shared field.
        ''' </summary>
        Private Shared SharedDialog As ColorDialog

#End Region

    End Class

End Namespace
