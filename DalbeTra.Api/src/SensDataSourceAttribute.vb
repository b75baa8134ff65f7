Namespace DalbeTra.Api
''' <summary>
''' Every data-source plug-in class <b>must</b> be decorated by a SensDataSourceAttribute: its
''' display name, tooltip, icons and the categories it is listed under.
''' </summary>
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
Public Class SensDataSourceAttribute
    Inherits TypeCreatorAttribute

    Public Sub New(ByVal DisplayName As String)
        MyBase.New(DisplayName)
    End Sub

    ''' <summary>The categories the source is listed under when a new source is picked.</summary>
    Public Property Categories As DataSourceCategory()
End Class
End Namespace
