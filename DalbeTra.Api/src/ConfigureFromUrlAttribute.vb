Namespace DalbeTra.Api
''' <summary>
''' Marks a class that implements <see cref="IConfigureFromUrl"/> as having special configuration rules
''' when provided URLs to be processed.
''' </summary>
''' <remarks>
''' <para>see also <seealso cref="ConfigureFromUrlExtensions.SupportedHosts(IConfigureFromUrl)"/> and <seealso cref="ConfigureFromUrlExtensions.SupportsConfigurationFromHost(IConfigureFromUrl, String)"/>.</para>
''' </remarks>
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
Public Class ConfigureFromUrlAttribute : Inherits Attribute

    ''' <summary>
    ''' Instantiates the class
    ''' </summary>
    ''' <param name="Hosts">A list of the host strings the implementation supports.</param>
    ''' <remarks>see also <seealso cref="ConfigureFromUrlExtensions.SupportedHosts(IConfigureFromUrl)"/> and <seealso cref="ConfigureFromUrlExtensions.SupportsConfigurationFromHost(IConfigureFromUrl, String)"/>.</remarks>
    Public Sub New(Hosts As String())
        ' Nothing is checked here. A null or empty array is accepted and later treated as
        ' supporting no host. Lower case is only a convention, because lookups ignore case.
        _SupportedUrlHosts = Hosts
    End Sub

    ''' <summary>
    ''' Gets an array of strings representing the hosts the configurable object supports for URL-interpretation.
    ''' Urls having hosts from this list's strings will be interpreted, other will be ignored.
    ''' </summary>
    ''' <remarks>The implementer of the owning class should specify the support host strings in lower case.</remarks>
    Public ReadOnly Property SupportedUrlHosts As String()
End Class
End Namespace
