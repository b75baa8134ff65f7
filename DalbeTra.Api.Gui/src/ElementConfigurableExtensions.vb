Imports System.Runtime.CompilerServices


Namespace DalbeTra.Api.Gui
    ''' <summary>
    ''' Useful Extensions for all <see cref="IElementConfigurable"/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Module ElementConfigurableExtensions

#Region "IsElementConfigurable"

        ''' <summary>
        ''' Test if a <see cref="BoardElement"/> support the Configurable interface <see cref="IElementConfigurable"/> using DalbeTra.Api.Core.dll
        ''' </summary>
        ''' <param name="Element">Any <see cref="BoardElement"/></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Extension> _
        Public Function IsElementConfigurable(ByVal Element As BoardElement) As Boolean
            ' TypeOf returns False for Nothing, so a null element reports as not configurable
            ' rather than throwing.
            Return (TypeOf Element Is Gui.IElementConfigurable)
        End Function

#End Region

#Region "AsElementConfigurable"

        ''' <summary>
        ''' Convert a <see cref="BoardElement"/> to its <see cref="IElementConfigurable"/> interface
        ''' </summary>
        ''' <param name="Element">Any <see cref="BoardElement"/></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Extension> _
        Public Function AsElementConfigurable(ByVal Element As BoardElement) As Gui.IElementConfigurable
            ' Returns Nothing for a null or non-configurable element instead of throwing a cast
            ' error, so callers must check the result.
            If (IsElementConfigurable(Element) = False) Then
                Return Nothing
            End If
            Return CType(Element, Gui.IElementConfigurable)
        End Function

#End Region

    End Module
End Namespace
