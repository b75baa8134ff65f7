Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api
Public Module ConfigureFromUrlExtensions

    ''' <summary>
    ''' Returns a value indicating whether the configurable object supports interpretation of URLs whose Host
    ''' is the given <paramref name="host"/> string.
    ''' </summary>
    ''' <param name="host">The host to test.</param>
    ''' <remarks>This method will obtain the array of specified host strings from the adapter class using
    ''' <seealso cref="ConfigureFromUrlExtensions.SupportedHosts(IConfigureFromUrl)"/>.<br/>More generally, the method tests
    ''' whether the calling adapter explicitely supports the host or not.</remarks>
    ''' <returns>False if the class does not implement <see cref="ConfigureFromUrlAttribute"/> (or the attribute data is invalid),
    ''' otherwise, returns True if the host is in the specified host array, else returns False.</returns>
    <Extension>
    Public Function SupportsConfigurationFromHost(Source As IConfigureFromUrl, host As String) As Boolean

        ' Nothing means there is no attribute, or the attribute lists no hosts.
        Dim hosts As String() = SupportedHosts(Source)

        ' Null and empty both mean the host is unsupported.
        If hosts.IsNullOrEmpty Then Return False

        ' The whole host must match, ignoring case. There is no wildcard or suffix matching.
        Return hosts.Contains(host, StringComparer.InvariantCultureIgnoreCase)

    End Function

    ''' <summary>
    ''' Returns possibly the array of host strings the implementing class supports, null if the implementing
    ''' class is not decorated with the required attribute
    ''' </summary>
    <Extension>
    Public Function SupportedHosts(Source As IConfigureFromUrl) As String()

        ' Only the runtime type's own attribute counts. Inherited is False both here and on the
        ' attribute, so subclasses must declare their own hosts.
        Dim atts As ConfigureFromUrlAttribute() = Source.GetType().GetCustomAttributes(GetType(ConfigureFromUrlAttribute), False)

        If atts.IsNullOrEmpty Then Return Nothing

        ' AllowMultiple is False, so there is at most one attribute.
        Dim hosts As String() = atts(0).SupportedUrlHosts

        ' An empty array is turned into Nothing, so callers test a single case.
        If hosts Is Nothing OrElse hosts.Count = 0 Then Return Nothing

        Return hosts

    End Function

End Module
End Namespace
