Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO, System.Security.Permissions, System.Security.Policy, System.Security
Imports Microsoft.Win32
Namespace DalbeTra.Api
Public Class FileUtils

    ''' <summary>
    ''' ANSI entry point. It fills remoteName with the network name connected to a local device name
    ''' such as "Z:", and returns a status code.
    ''' </summary>
    Declare Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnectionA" (
    ByVal localName As String,
    ByVal remoteName As StringBuilder,
    ByRef length As Integer) As Integer

    'Parameter passed to ExternalProgram when hyperlink file is clicked
    Public Const FILES_SEPARATOR As Char = ","c
    'Wrapper Character for file names containing blank or reserved char
    Public Const FILES_QUALIFIER As Char = """"c

    ''' <summary>
    ''' Return True if the file is an external configuration dalbetra file
    ''' False if it's a DalbeTra document file
    ''' </summary>
    ''' <param name="filepath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsDalbeTraConfigFile(filepath As String) As Boolean
        ' Lower-casing makes ".BSXP" match too; a path with no extension gives "" and returns
        ' False.
        Dim ext As String = Path.GetExtension(filepath).ToLower

        Return {".bsxp", ".bsxc"}.Contains(ext)
    End Function

    ''' <summary>
    ''' Returns the Time Stamp when this file was build if Microsoft linker was used
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <returns></returns>
    Public Shared Function RetrieveLinkerTimestamp(filePath As String) As DateTime


        ' PE format: the 4 bytes at offset 60 give the PE header offset, and the timestamp is 8
        ' bytes past that header.
        Const PeHeaderOffset As Integer = 60
        Const LinkerTimestampOffset As Integer = 8
        ' Only the first 2048 bytes are read, so the PE header must start within them.
        Dim b(2047) As Byte
        Dim s As Stream = Nothing
        Try
            s = New FileStream(filePath, FileMode.Open, FileAccess.Read)
            s.Read(b, 0, 2048)
        Finally
            If (s IsNot Nothing) Then s.Close()
        End Try
        ' Example: if the value at offset 60 is 128, the timestamp is read from bytes 136 to 139.
        Dim i As Integer = BitConverter.ToInt32(b, PeHeaderOffset)
        Dim SecondsSince1970 As Integer = BitConverter.ToInt32(b, i + LinkerTimestampOffset)
        Dim dt As New System.DateTime(1970, 1, 1, 0, 0, 0)
        dt = dt.AddSeconds(SecondsSince1970)
        ' The stored seconds are UTC; this adds the full local offset, hours and minutes, at that
        ' instant.
        dt = dt.Add(TimeZone.CurrentTimeZone.GetUtcOffset(dt))
        Return dt
    End Function

    ''' <summary>
    ''' Convert a list of absolute file paths to relative path to targetDirectory
    ''' </summary>
    ''' <param name="FilePaths"></param>
    ''' <param name="TargetDirectory"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeRelativePath(FilePaths As IEnumerable(Of String), TargetDirectory As String) As IEnumerable(Of String)
        ' Deferred query: each path is converted, and any Uri error raised, only when the result
        ' is enumerated.
        Return From fn As String In FilePaths Select MakeRelativePath(fn, TargetDirectory)
    End Function

    ''' <summary>
    ''' Convert an absolute path to a file path relative to targetDirectory.
    ''' This method return filePath in all case except if filePath and targetDirectory 
    ''' are on different URI (file,http(s)...)
    ''' </summary>
    ''' <param name="FilePath">absolute path</param>
    ''' <param name="TargetDirectory">target directory as absolute path</param>
    ''' <returns>the file path relative as seen in exprorer</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeRelativePath(FilePath As String, TargetDirectory As String) As String

        ' New Uri throws on a relative path, so FilePath must be absolute.
        Dim fileURI = New Uri(FilePath)
        ' The trailing backslash makes the last segment a folder. Example: "C:\Docs" and
        ' "C:\Docs\a.pdf" give "a.pdf"; without it they give "Docs/a.pdf".
        Dim folderURI = New Uri(TargetDirectory & "\")

        If folderURI.Scheme <> fileURI.Scheme Then Return FilePath

        Dim relativeUri As Uri = folderURI.MakeRelativeUri(fileURI)

        ' MakeRelativeUri escapes characters such as spaces ("%20"); unescaping restores the names
        ' as they appear on disk.
        Dim relativePath As String = Uri.UnescapeDataString(relativeUri.ToString)

        If folderURI.Scheme.ToUpperInvariant = "FILE" Then

            ' Uri paths use "/"; only file paths are switched to "\", so http paths keep "/".
            relativePath = relativePath.Replace(Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar)
        End If

        Return relativePath

    End Function

    ''' <summary>
    ''' Return the Universal Naming Convention path of a mapped drive path
    ''' </summary>
    ''' <param name="LocalPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUNCPath(LocalPath As String) As String
        ' Example: "Z:\Proj\a.xml" with Z mapped to "\\server\share" gives
        ' "\\server\share\Proj\a.xml".
        Dim localName As String = Left(LocalPath, 2)
        Dim remoteName As StringBuilder = New StringBuilder(500)

        ' The status code is ignored; an empty buffer makes the method return LocalPath unchanged.
        Call WNetGetConnection(localName, remoteName, 500)

        Dim res As String = remoteName.ToString()

        If String.IsNullOrEmpty(res) Then Return LocalPath

        ' Mid is 1-based, so 3 skips the two-character drive name.
        Return res & Mid(LocalPath, 3)
    End Function

    Public Shared Function GetProfilePath(LocalPath As String) As String
        Dim profilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
        If LocalPath = profilePath OrElse LocalPath.StartsWith(profilePath & Path.DirectorySeparatorChar) Then
            Return LocalPath.Replace(profilePath, "%UserProfile%")
        Else
            Return LocalPath
        End If
    End Function

    ''' <summary>
    ''' Best for tracking file in a network
    ''' </summary>
    ''' <param name="LocalPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAccessiblePath(LocalPath As String) As String
        ' Order matters: a path under the profile then starts with "%U", which GetUNCPath finds no
        ' connection for, so only paths outside the profile become UNC.
        Return FileUtils.GetUNCPath(FileUtils.GetProfilePath(LocalPath))
    End Function

    ''' <summary>
    ''' Try to find Adobe PDF Reader in the register
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPdfReaderPath() As String

        Dim pdfReaderRegKey As RegistryKey = RegistryKeyByPath("Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe")
        If pdfReaderRegKey Is Nothing Then Return Nothing
        ' GetValue("") reads the key's default value, or Nothing if it has none.
        Using pdfReaderRegKey
            Return pdfReaderRegKey.GetValue("")
        End Using
    End Function

    ''' <summary>
    ''' Trying to find a registry entry under the local machine key
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function RegistryKeyByPath(path As String) As RegistryKey
        ' Walks HKLM one segment at a time, matching names case-insensitively, and returns Nothing
        ' at the first missing segment instead of throwing.
        Dim pathNames As String() = Split(path, "\")
        Dim reg As RegistryKey = Registry.LocalMachine
        For Each pathName As String In pathNames
            If reg.GetSubKeyNames.Contains(pathName, StringComparer.InvariantCultureIgnoreCase) Then
                Dim parentKey As RegistryKey = reg
                reg = reg.OpenSubKey(pathName)
                If parentKey IsNot Registry.LocalMachine Then parentKey.Close()
            Else
                If reg IsNot Registry.LocalMachine Then reg.Close()
                Return Nothing
            End If
        Next
        Return reg
    End Function

    ''' <summary>
    ''' Explorer runs like a Windows Process so we need to call it to show a file
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <remarks></remarks>
    Public Shared Sub ShowFileInExplorer(FileName As String)
        ' "/select," opens the parent folder with the file highlighted; the quotes keep names with
        ' spaces or commas whole.
        Process.Start("explorer.exe", String.Format("/select, ""{0}""", FileName))
    End Sub

    ''' <summary>
    ''' Return a File Path where this file can be saved without being lost by An existing file
    ''' </summary>
    ''' <param name="TargetFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeSafeFileName(TargetFilePath As String) As String

        Dim dirname As String = Path.GetDirectoryName(TargetFilePath)

        ' A root path or a bare file name has no folder part and is returned unchanged.
        If String.IsNullOrEmpty(dirname) Then Return TargetFilePath

        ' A folder that does not exist yet cannot hold a clashing file, so the original path is
        ' kept.
        If Not Directory.Exists(dirname) Then
            Directory.CreateDirectory(dirname)
            Return TargetFilePath
        End If

        Dim ext As String = Path.GetExtension(TargetFilePath)
        Dim basename As String = Path.GetFileNameWithoutExtension(TargetFilePath)
        Dim result As String = TargetFilePath
        ' The index is bumped before use, so the first alternative is "-2". Example:
        ' "C:\Out\plan.pdf" taken gives "C:\Out\plan-2.pdf", then "plan-3.pdf".
        Dim index As Integer = 1

        While File.Exists(result)
            index += 1
            result = Path.Combine(dirname, basename & "-" & index.ToString & ext)
        End While

        Return result

    End Function

    ''' <summary>
    ''' Return the relativePath for Images
    ''' </summary>
    ''' <param name="RelativeTo"></param>
    ''' <param name="FilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRelativePath(RelativeTo As String, FilePath As String) As String
        Dim fileURI As New Uri(FilePath)
        ' The trailing separator makes the last segment a folder for MakeRelativeUri.
        If Not RelativeTo.EndsWith(Path.DirectorySeparatorChar.ToString) Then
            RelativeTo += Path.DirectorySeparatorChar
        End If

        Dim dirURI As New Uri(RelativeTo)

        ' Unlike MakeRelativePath, this does no scheme check and always turns "/" into the
        ' separator.
        Return Uri.UnescapeDataString(dirURI.MakeRelativeUri(fileURI).ToString.Replace("/", Path.DirectorySeparatorChar))
    End Function

    ''' <summary>
    ''' Assert file pointed by an attribute in Xml file exists
    ''' </summary>
    ''' <param name="root"></param>
    ''' <param name="filepath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsValidPath(root As String, filepath As String, ByRef result As String) As Boolean

        ' On False, result is left as passed in.
        If String.IsNullOrEmpty(root) Then Return False

        Dim targetPath = GetAbsolutePath(root, filepath)
        Dim ext As String = Path.GetExtension(targetPath)

        Dim testPath As String = targetPath
        ' PDF links may carry a fragment. "plan.pdf#page=3" is tested as "plan.pdf", but result
        ' keeps the fragment.
        If (ext IsNot Nothing AndAlso ext.Contains("#") AndAlso ext.StartsWith(".pdf")) Then
            testPath = Path.Combine(Path.GetDirectoryName(targetPath), Path.GetFileNameWithoutExtension(targetPath) & ".pdf")
        End If
        If PathExists(testPath) Then
            result = targetPath
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Get an absolute path given a relative path and an absolute directory
    ''' </summary>
    ''' <param name="basePath"></param>
    ''' <param name="relativepath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAbsolutePath(ByVal basePath As String, ByVal relativepath As String) As String

        If String.IsNullOrEmpty(relativepath) Then
            Return Nothing
        End If

        ' With no base the path is returned as given, without GetFullPath.
        If String.IsNullOrEmpty(basePath) Then
            Return relativepath
        End If
        Dim resultPath As String
        If Not Path.IsPathRooted(relativepath) OrElse Path.GetPathRoot(relativepath) = Path.DirectorySeparatorChar.ToString Then

            ' A leading separator means drive-root relative. Example: base "D:\Proj\Sub" and
            ' "\img\a.png" give "D:\img\a.png". The trim is needed because Path.Combine drops
            ' basePath when the second part is rooted.
            If relativepath.StartsWith(Path.DirectorySeparatorChar.ToString) Then
                resultPath = Path.Combine(Path.GetPathRoot(basePath), relativepath.TrimStart(Path.DirectorySeparatorChar))
            Else
                resultPath = Path.Combine(basePath, relativepath)
            End If
        Else
            resultPath = relativepath
        End If

        ' Resolves "." and "..". Example: "D:\Proj" + "..\img\a.png" gives "D:\img\a.png".
        Return Path.GetFullPath(resultPath)

    End Function

    ''' <summary>
    ''' Return true if path points to an existing file or an existing directory
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks>This function doesn't understand relative path,
    ''' use GetAbsolutePath for this
    ''' </remarks>
    Public Shared Function PathExists(path As String) As Boolean
        If String.IsNullOrEmpty(path) Then Return False
        If File.Exists(path) Then Return True
        Return Directory.Exists(path)
    End Function


End Class
End Namespace
