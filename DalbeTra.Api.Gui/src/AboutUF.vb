Namespace DalbeTra.Api.Gui
''' <summary>
''' Shows the product, its version, the host viewer and the licence in use.
''' </summary>
Public Class AboutUF

    Public Sub New(ByVal Viewer As DalbeTraViewer)
        InitializeComponent()
        ProductLbl.Text = AppInfo.ProductName
        VersionLbl.Text = "Version " & AppInfo.Version.ToString()
        HostLbl.Text = "Host: " & If(Viewer?.Name, "none")
        With LicenceHolder.Holder
            LicenceLbl.Text = String.Format("Licence: {0}, {1}", .LicenceLevel, .LicensedUser)
            If .HasLicence Then LicenceLbl.Text &= String.Format(" (expires on {0:d})", .ExpiryDate)
        End With
    End Sub

End Class
End Namespace
