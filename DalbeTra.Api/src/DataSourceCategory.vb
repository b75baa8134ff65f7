' Most members are distinct powers of two from 1 to 1024; Files and ProjectManagement reuse the
' File and Planning values.
Namespace DalbeTra.Api

    Public Enum DataSourceCategory
        Database = 1
        Cloud = 2
        AssetManagement = 4
        DocumentControl = 8
        Planning = 16
        File = 32
        Other = 64
        Evil = 666
        Web = 128
        Local = 256
        Books = 512
        ADO = 1024
        Files = File
        ProjectManagement = Planning
    End Enum

End Namespace
