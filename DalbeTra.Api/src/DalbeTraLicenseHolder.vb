Namespace DalbeTra.Api
''' <summary>
''' Load and store licence for DalbeTra application
''' </summary>
Public NotInheritable Class DalbeTraLicenseHolder

#Region " Singleton readonly "
    Private Shared _Token As DalbeTraLicenseToken
    Private Shared _hasTryLoaded As Boolean = False
    Public Shared ReadOnly Property Token() As DalbeTraLicenseToken
        Get
            If _Token Is Nothing AndAlso Not _hasTryLoaded Then
                Try
                    _Token = New DalbeTraLicenseToken(My.Settings.LIC_FILENAME)
                Finally
                    _hasTryLoaded = True
                End Try
            End If
            Return _Token
        End Get
    End Property

    Public Shared Sub LoadLicenseFromFile(ByVal filename As String)
        _Token = New DalbeTraLicenseToken(filename)
        My.Settings.LIC_FILENAME = filename
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Check if dalbetra license is valid and throw exception if the option is set
    ''' </summary>
    ''' <returns>True if a valid license has been found</returns>
    ''' <remarks>Throw DalbeTraLicenceException when TreatInvalidAsException is true and no valid license is found</remarks>
    Public Shared Function IsValidLicense(Optional ByVal TreatInvalidAsException As Boolean = False) As Boolean
        Dim valid As Boolean = (Not Token Is Nothing AndAlso Token.Valid)

        If Not valid AndAlso TreatInvalidAsException Then
            Throw New DalbeTraLicenseException("No valid license.")
        End If
        Return valid
    End Function
#End Region

End Class
End Namespace
