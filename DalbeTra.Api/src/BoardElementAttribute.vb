Namespace DalbeTra.Api
''' -----------------------------------------------------------------------------
''' <summary>
''' All BoardElements classes <b>must</b> be decorated by a BoardElementAttribute.<br></br>
''' It is used to specify which branding the BoardElement belongs to and also it provides a description of the element.
''' </summary>
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
Public Class BoardElementAttribute
    Inherits TypeCreatorAttribute
    ''' <summary>
    ''' Inherited:=False means each derived element class needs its own attribute. The display name
    ''' goes to TypeCreatorAttribute.
    ''' </summary>
    Sub New(ByVal DisplayName As String)
        MyBase.New(DisplayName)
    End Sub
End Class
End Namespace
