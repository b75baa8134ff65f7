Imports System.IO
Imports System.Reflection
Imports IxleRel.Api

Namespace DalbeTra.Api
''' <summary>
''' Instantiates an Element.
''' </summary>
Public Class BoardElementInstantiator

    ''' <summary>
    ''' Checks the type and reads its metadata. Any failure, including the ones thrown here, reaches
    ''' the caller as one ArgumentException naming the type and assembly.
    ''' </summary>
    Public Sub New(ByVal Type As Type)
        Dim asm As Assembly = Type.Assembly
        Try
            ' IsSubclassOf is false for BoardElement itself, so only derived types pass.
            If Not (Type.IsSubclassOf(GetType(BoardElement))) Then
                Throw New ArgumentException(String.Format("The Type does not inherit {0}.", GetType(BoardElement).FullName))
            Else
                ' False ignores inherited attributes, so each element class needs its own
                ' BoardElementAttribute. Only the first one is read.
                Dim attributes() As BoardElementAttribute = Type.GetCustomAttributes(GetType(BoardElementAttribute), False)
                Dim attributeName As String = GetType(BoardElementAttribute).FullName
                If (attributes Is Nothing OrElse attributes.Length = 0) Then
                    Throw New ArgumentException(String.Format("The Type does not have the required attribute {0}.", attributeName))
                Else
                    If String.IsNullOrWhiteSpace(attributes(0).DisplayName) Then
                        Throw New ArgumentException(String.Format("The property {0} of attribute {1} cannot be blank.", "DisplayName", attributeName))
                    Else
                        ElementType = Type
                        DisplayName = attributes(0).DisplayName
                        ' Relative icon paths below are resolved against this file's directory.
                        FilePath = New System.IO.FileInfo(asm.Location).FullName

                        Release = asm.GetName.Version
                        ReleaseDate = FileUtils.RetrieveLinkerTimestamp(Me.FilePath)

                        Dim assemblyInfo As New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(asm)
                        Provider = assemblyInfo.CompanyName

                        ' A blank ToolTip falls back to the assembly description.
                        If (String.IsNullOrWhiteSpace(attributes(0).ToolTip) = True) Then
                            Description = assemblyInfo.Description
                        Else
                            Description = attributes(0).ToolTip
                        End If

                        Dim embeddedIcon As String = attributes(0).EmbeddedIcon

                        ' EmbeddedIcon takes precedence, and IconPath is read only when it is
                        ' empty. Resource names are matched by suffix with Like, so characters
                        ' such as *, ? or # in the name act as wildcards.
                        If Not String.IsNullOrEmpty(embeddedIcon) Then
                            'We find the first embedded resource with the specified name.
                            Dim resourceName As String = asm.GetManifestResourceNames.Where(Function(resName As String) resName Like "*." & embeddedIcon).Select(Function(resName) resName).FirstOrDefault

                            'We check both that the resource is found and it is embedded in the board element file
                            If (resourceName Is Nothing OrElse (asm.GetManifestResourceInfo(resourceName).ResourceLocation And ResourceLocation.Embedded) <> ResourceLocation.Embedded) Then
                                Throw New ArgumentException(String.Format("No embedded resource found for Icon {0}.", embeddedIcon))
                            Else
                                Icon = New System.Drawing.Bitmap(asm.GetManifestResourceStream(resourceName))
                            End If
                        Else
                            Dim iconPath As String = attributes(0).IconPath
                            If Not String.IsNullOrWhiteSpace(iconPath) Then 'An icon is specified in attributes
                                'Check if the path is relative or absolute
                                If Not Path.IsPathRooted(iconPath) Then
                                    ' For example, Icons\gauge.png next to Plugins\Board.dll
                                    ' becomes Plugins\Icons\gauge.png.
                                    iconPath = Path.Combine(Path.GetDirectoryName(FilePath), iconPath)
                                End If
                                If Not File.Exists(iconPath) Then
                                    Throw New ArgumentException(String.Format("The Icon file cannot be found: {0}.", iconPath))
                                Else
                                    Try
                                        ' A Bitmap built from a path keeps the file locked while
                                        ' the bitmap is alive.
                                        Icon = New System.Drawing.Bitmap(iconPath)
                                    Catch ex As Exception
                                        Throw New ArgumentException(String.Format("The Icon file is not a valid image type: {0}.", iconPath))
                                    End Try
                                End If
                            Else
                                ' With no icon configured, the shared placeholder image is used.
                                Icon = My.Resources.UnknownElement
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' The inner exception is kept, and its message is appended after a line break.
            Throw New ArgumentException(String.Format("Type {0} of Assembly {1} could not be loaded:", Type.Name, asm.GetName.Name) & Chr(13) & Chr(10) & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' The Type of element.
    ''' </summary>
    Public ReadOnly Property ElementType() As Type

    ''' <summary>
    ''' The name that will be shown in the General Elements panel.
    ''' </summary>
    Public ReadOnly Property DisplayName() As String

    ''' <summary>
    ''' The Element's description.
    ''' </summary>
    Public ReadOnly Property Description() As String

    ''' <summary>
    ''' The image that will be shown in the the General Elements panel.
    ''' </summary>
    Public ReadOnly Property Icon() As System.Drawing.Bitmap

    ''' <summary>
    ''' The release number for that Element as displayed in the General Elements panel.
    ''' </summary>
    Public ReadOnly Property Release() As Version

    ''' <summary>
    ''' The Board's distribution provider.
    ''' </summary>
    Public ReadOnly Property Provider() As String

    ''' <summary>
    ''' Date of the release, as shown in the General Elements panel.
    ''' </summary>
    Public ReadOnly Property ReleaseDate() As Date

    ''' <summary>
    ''' The file path of the element's assembly.
    ''' </summary>
    Public ReadOnly Property FilePath() As String

    ''' <summary>
    ''' Creates a new instance of Element.
    ''' </summary>
    Public Function CreateInstance() As BoardElement
        ' This needs a public parameterless constructor. Without one it fails here, not during the
        ' checks in the constructor.
        Return CType(Activator.CreateInstance(Me.ElementType), BoardElement)
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("{0} [{1}]", Me.DisplayName, Me.ElementType.FullName)
    End Function
End Class
End Namespace
