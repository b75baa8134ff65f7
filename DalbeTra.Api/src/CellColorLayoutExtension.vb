Namespace DalbeTra.Api
    Public Module CellColorLayoutExtension

        ''' <summary>
        ''' Check if the layout covers the cell text.
        ''' </summary>
        ''' <param name="l">The cell color layout</param>
        ''' <returns>True if the layout covers the text.</returns>
        ''' <remarks>Vertical band layout do not cover the text. All other cell color layouts do</remarks>
        Public Function IsCoveringText(ByVal l As CellColorLayout)
            ' Every layout other than VerticalBand counts as covering, including enum values added
            ' later.
            Return Not (l = CellColorLayout.VerticalBand)
        End Function

    End Module
End Namespace
