Imports System.IO
Imports DalbeTra.Api
Imports Xunit

Public Class LicenceHolderTests

    <Fact>
    Public Sub HolderRefusesWithoutValidLicence()
        Dim h As LicenceHolder = LicenceHolder.Holder
        Assert.False(h.HasValidLicence(False))
        Assert.Equal(LicenceLevel.None, h.LicenceLevel)
        Assert.False(h.IsValidViewer(False, True))
        Assert.Throws(Of DalbeTraLicenseException)(Function() h.IsValidAdmin(True, True))

        ' An unsigned licence file is refused and leaves the holder as it was.
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, "<Licences><Licence Id=""1"" SeatNumber=""1"" Type=""109"" LicensedTo=""Me"" IssueDate=""2020-01-01"" ExpiryDate=""2999-01-01"" /></Licences>")
        Assert.Throws(Of DalbeTraLicenseException)(Sub() h.GetLicenceFromFile(path))
        Assert.False(h.HasValidLicence(False))

        ' Without an Admin licence the configuration cannot change.
        Assert.Throws(Of DalbeTraLicenseException)(Sub()
                                                        Dim f As New ColorFilter()
                                                        f.Name = "x"
                                                    End Sub)
    End Sub

End Class
