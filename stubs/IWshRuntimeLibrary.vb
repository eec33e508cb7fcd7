' Stand-in for the Windows Script Host COM library IWshRuntimeLibrary (not available on this
' machine): only the members the program calls. Save writes a small text shortcut file.
Imports System.IO

Namespace IWshRuntimeLibrary

    Public Interface WshShell
        Function CreateShortcut(PathLink As String) As Object
    End Interface

    Public Class WshShellClass
        Implements WshShell

        Public Function CreateShortcut(PathLink As String) As Object Implements WshShell.CreateShortcut
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShortcut
        Public ReadOnly Property FullName As String
        Public Property TargetPath As String = ""
        Public Property IconLocation As String = ""

        Friend Sub New(pathLink As String)
            FullName = pathLink.Replace("\"c, Path.DirectorySeparatorChar)
        End Sub

        Public Sub Save()
            Dim folder As String = Path.GetDirectoryName(FullName)
            If folder <> "" Then Directory.CreateDirectory(folder)
            File.WriteAllText(FullName, "[Shortcut]" & vbLf & "Target=" & TargetPath & vbLf & "Icon=" & IconLocation & vbLf)
        End Sub
    End Class

End Namespace
