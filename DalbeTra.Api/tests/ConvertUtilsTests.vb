Imports DalbeTra.Api
Imports Xunit

Public Class ConvertUtilsTests

    <Fact>
    Public Sub EnumFromStringReadsMemberNamesOnly()
        ' Surrounding spaces and letter case are ignored, and a comma-separated list combines flag
        ' members into one value.
        Assert.Equal(BackupFrequency.Weekly, ConvertUtils.EnumFromString(Of BackupFrequency)(" weekly "))
        Assert.Equal(TransferInputFlags.OpenFile Or TransferInputFlags.SaveFile, ConvertUtils.EnumFromString(Of TransferInputFlags)("OpenFile, SaveFile"))
        ' Numeric text is accepted only when it equals a defined member's value: "3" passes, while
        ' "42" and Nothing both throw ArgumentException.
        Assert.Equal(LicenceLevel.Developer, ConvertUtils.EnumFromString(Of LicenceLevel)("3"))
        Assert.Throws(Of ArgumentException)(Function() ConvertUtils.EnumFromString(Of BackupFrequency)("Yearly"))
        Assert.Throws(Of ArgumentException)(Function() ConvertUtils.EnumFromString(Of LicenceLevel)("42"))
        Assert.Throws(Of ArgumentException)(Function() ConvertUtils.EnumFromString(Of LicenceLevel)(Nothing))
        ' Data types saved under the names of the older version.
        Assert.Equal(DalbeTraDataType.Decimal, "Money".DalbeTraDataTypeFromString())
    End Sub

    <Fact>
    Public Sub DateAllowedValueLoadsAsSaved()
        ' As a project holds it: the value's text, with its midnight time.
        Dim doc As New Xml.XmlDocument
        ' The interpolation formats the Date with the current culture, so the load must parse it
        ' back under that same culture to compare equal.
        doc.LoadXml($"<FieldAllowedValue DataType=""Date"" DisplayName="""" Value=""{New Date(2024, 3, 1)}"" />")
        Assert.Equal(New Date(2024, 3, 1), New FieldAllowedValue(doc.DocumentElement).Value)
    End Sub

End Class
