Namespace DalbeTra.Api.Gui
''' <summary>
''' Configuration goes through the returned UserControl. Until IsConfigured is True, a field must
''' not be placed in the layout and a presentation item must not be accessed.
''' </summary>
Public Interface IUserConfigurable

    ''' <summary>
    '''    Gets whether sufficient configuration has been set with <see cref="GetConfigurationControl">GetConfigurationControl</see>.
    ''' <list type = "bullet">
    '''   <item>For fields, that controls may be added to the field layout</item>
    '''   <item>For presentation items, that the item may be accessed</item>
    ''' </list>
    ''' </summary>
    ''' <returns>True if sufficient, else False.</returns>
    ReadOnly Property IsConfigured() As Boolean

    ''' <summary>
    '''    Gets a UserControl to configure this element (if any).
    ''' </summary>
    ''' <returns>
    ''' UserControl to allow configuration.
    ''' </returns>
    Function GetConfigurationControl() As UserControl
End Interface
End Namespace
