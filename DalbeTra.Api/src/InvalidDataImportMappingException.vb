Namespace DalbeTra.Api

    ''' <summary>
    ''' Invalid data import mapping exception
    ''' </summary>
    Public Class InvalidDataImportMappingException
        Inherits Exception

        Private _Mapping As DataImportMapping

        Public Sub New()
            MyBase.New("Invalid Mapping.")
        End Sub

        ''' <summary>
        ''' Message is appended after the fixed "Invalid Mapping. " prefix, so every instance's
        ''' message starts with the same text as the parameterless constructor's.
        ''' </summary>
        Public Sub New(ByVal Message As String, Optional ByVal Mapping As DataImportMapping = Nothing)
            MyBase.New("Invalid Mapping. " & Message)

            _Mapping = Mapping
        End Sub

        ''' <summary>
        ''' Returns Nothing when the exception was built without a mapping, so callers must check
        ''' before use.
        ''' </summary>
        Public ReadOnly Property Mapping As DataImportMapping
            Get
                Return _Mapping
            End Get
        End Property

    End Class

End Namespace
