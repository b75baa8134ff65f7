Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' Base of the configuration forms: building one needs a valid author licence, so a form
''' opened without it throws the licence exception to its caller.
''' </summary>
Public Class DalbeTraLicensedForm
    Inherits ICancelEditForm

    Public Sub New()
        ' The designer builds the form without a licence.
        If LicenseManager.UsageMode = LicenseUsageMode.Runtime Then LicenceHolder.Holder.IsValidAuthor(True, True)
    End Sub

End Class
End Namespace
