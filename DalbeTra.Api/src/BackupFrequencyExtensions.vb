' Decides whether a backup taken at a given time still meets a backup frequency setting.
Namespace DalbeTra.Api
Public Module BackupFrequencyExtensions

    <Runtime.CompilerServices.Extension>
    Public Function IsCurrent(freq As BackupFrequency,
                              backupDate As DateTime) As Boolean
        If freq = BackupFrequency.Never Then Return True
        If freq = BackupFrequency.EveryChange Then Return False

        ' Whole elapsed minutes divided by 60 give fractional hours, compared to the frequency's
        ' numeric value: 90 minutes gives 1.5, which is current when that value is 2.
        Return DateDiff(DateInterval.Minute, backupDate, Now()) / 60 <= freq
    End Function
End Module

End Namespace
