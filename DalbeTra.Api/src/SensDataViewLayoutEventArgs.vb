' Event arguments that carry one SensLayout, set once in the constructor and read-only afterwards.
Imports IxleRel.Api

Namespace DalbeTra.Api
Public Class SensDataViewLayoutEventArgs
    Inherits EventArgs

    Public ReadOnly Layout As SensLayout


    Public Sub New(ByVal layoutValue As SensLayout)
        MyBase.new()
        Me.Layout = layoutValue
    End Sub
End Class
End Namespace
