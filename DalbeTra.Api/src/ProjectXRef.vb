' Points at an external project file, optionally relative to a parent dispatcher, and opens it
' lazily as a SensDispatcher to expose its views and view relations. Every query goes through the
' private Dispatcher property. That property first validates the path, throwing on failure. It
' then reopens the file whenever the file has been written since the last load, so a changed file
' is picked up on the next query.
Namespace DalbeTra.Api
    Public Class ProjectXRef

#Region "Construction"

        ''' <summary>
        ''' Leaves Filepath empty, so IsValid returns False and any view query throws
        ''' FileNotFoundException.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Parent serves only to resolve a relative FilePath; the referenced file itself is loaded
        ''' without a parent.
        ''' </summary>
        Public Sub New(ByVal Parent As SensDispatcher, ByVal FilePath As String)
            _Parent = Parent
            _Filepath = FilePath
        End Sub

#End Region

#Region "Attributes"

        Public ReadOnly Property Filepath As String

        Public ReadOnly Property Parent As SensDispatcher

#End Region

#Region "Dispatcher Document"

        Private _Dispatcher As SensDispatcher
        Private ReadOnly Property Dispatcher As SensDispatcher
            Get
                'Verify 
                IsValid(True)

                'Load dispatcher if not set or obsolete
                If NeedReload() Then
                    'Load
                    _Dispatcher = New SensDispatcher(Nothing, GetResolvedFilepath())
                    ' Stamped in UTC so it can be compared with the file's UTC last write time; a
                    ' later save makes NeedReload true again on the next access.
                    _DispatcherLoadedDateTimeUtc = Now().ToUniversalTime
                End If

                Return _Dispatcher

            End Get
        End Property
        Private _DispatcherLoadedDateTimeUtc As Date = Date.MinValue

        ''' <summary>
        ''' With throwEx, the FileNotFoundException or any error from path resolution propagates;
        ''' otherwise every failure becomes False.
        ''' </summary>
        Public Function IsValid(ByVal throwEx As Boolean) As Boolean

            'Test
            Try

                'Test null/empty
                If String.IsNullOrEmpty(Me.Filepath) Then
                    Throw New IO.FileNotFoundException("The external reference filepath is empty.")
                End If

                'Resolve path
                Dim ResolvedFilePath As String = Me.Filepath
                ' Without a parent the path is used as given, so a relative path resolves against
                ' the process's current directory.
                If Me.Parent IsNot Nothing Then ResolvedFilePath = Me.Parent.ResolveRelativePath(Me.Filepath, Nothing)

                'Test existence                                                             
                If Not IO.File.Exists(ResolvedFilePath) Then
                    Throw New IO.FileNotFoundException(String.Format("External reference file path '{0}' is invalid, missing or you do not have access.",
                                                            Me.Filepath))
                End If

                'Return
                Return True

            Catch

                If throwEx Then Throw
                Return False

            End Try


        End Function

        ''' <summary>
        ''' Uses the resolved Filepath and does not check that the file exists.
        ''' </summary>
        Public Function NeedReload() As Boolean
            ' Example: a file loaded at 10:00 UTC and saved at 10:05 UTC makes this True.
            Return (_Dispatcher Is Nothing OrElse _
                    _DispatcherLoadedDateTimeUtc < System.IO.File.GetLastWriteTimeUtc(GetResolvedFilepath()))
        End Function

        Private Function GetResolvedFilepath() As String
            If Me.Parent IsNot Nothing Then Return Me.Parent.ResolveRelativePath(Me.Filepath, Nothing)
            Return Me.Filepath
        End Function

        Public Function GetView(ByVal ViewId As Guid) As SensDataView
            Return Dispatcher.DataNode.GetView(ViewId, False)
        End Function

        Public Function GetViews() As List(Of SensDataView)
            Return Dispatcher.DataNode.GetViews(False)
        End Function

        Public Function GetRelationsIds() As List(Of Tuple(Of Guid, Guid))
            ' Each relation becomes a pair of first and second view id, in relation order.
            Return (From r As SensViewRelation In Dispatcher.DataNode.Relations _
                     Select New Tuple(Of Guid, Guid)(r.ViewReference1.ViewId, r.ViewReference2.ViewId) _
                     ).ToList()
        End Function

#End Region

        Public Overrides Function ToString() As String
            Return String.Format("{0}; Valid:{1}", Me.Filepath, IsValid(False))
        End Function

    End Class 'ProjectXRef
End Namespace 'DalbeTra.Api
