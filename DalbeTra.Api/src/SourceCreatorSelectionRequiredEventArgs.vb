Namespace DalbeTra.Api
''' <summary>
''' Triggered when the user must choose between diferent creator objects. The main usecase is when
''' several plugins are able to create a SensDataSource for the same URL/API Key pair.
''' The event is handled by <see cref="SensProcedure.SensDataSourceCreatorSelectionRequired" />
''' </summary>
''' <remarks></remarks>
Public Class SourceCreatorSelectionRequiredEventArgs : Inherits EventArgs

#Region "Fields"

    ''' <summary>
    ''' The sequence is kept as given and enumerated only when Creators is read.
    ''' </summary>
    Private _creators As IEnumerable(Of SensDataSourceCreator)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Available creators
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Creators As SensDataSourceCreator()
        Get
            ' Each read enumerates the sequence again and returns a new array, so edits to the
            ' array do not persist. A null sequence throws ArgumentNullException here, not in the
            ' constructor.
            Return _creators.ToArray()
        End Get
    End Property

    ''' <summary>
    ''' The creator selected by the user.
    ''' </summary>
    ''' <remarks>Must not be null when handling is complete.</remarks>
    Public Property SelectedCreator As SensDataSourceCreator

    ''' <summary>
    ''' Gets a value indicating whether the event has been handled (a creator is selected) or not.
    ''' </summary>
    ''' <remarks>A null SelectedCreator will always be interpreted as "handling is not complete".
    ''' To cancel handling - stop after the event raises - set SelectedCreator explicitely to Nothing.</remarks>
    Public ReadOnly Property Handled As Boolean
        Get
            ' Handled is worked out on each read, not stored, so setting SelectedCreator back to
            ' Nothing makes Handled False again.
            Return SelectedCreator IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Gets a free text string whose meaning must be defined by the handler of the event.
    ''' Usually holds an URL on which we want to operate.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Target As String

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Creators and target are not checked, and either may be null.
    ''' </summary>
    Public Sub New(creators As IEnumerable(Of SensDataSourceCreator), target As String)
        _creators = creators
        Me.Target = target
    End Sub

#End Region


End Class
End Namespace
