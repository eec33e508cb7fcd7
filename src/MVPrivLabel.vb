''' <summary>
''' Creates a desktop shortcut to the running executable, named from MVUtilities.MVPAppName and
''' using the icon file in the PrivateLabel folder beside the program.
''' </summary>
Module MVPrivLabel
    Public Sub write_desktop_icon()

        Dim DesktopPath As String
        Dim objShell As New IWshRuntimeLibrary.WshShellClass
        Dim newShortCut As IWshRuntimeLibrary.WshShortcut

        DesktopPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' CreateShortcut only builds the shortcut in memory; nothing reaches the desktop until
        ' Save is called.
        newShortCut = objShell.CreateShortcut(DesktopPath & "\" & MVUtilities.MVPAppName & ".lnk")
        newShortCut.TargetPath = Application.ExecutablePath
        write_com_log_string("IconPath", Application.StartupPath & "\PrivateLabel\" & MVUtilities.IconFileName)
        newShortCut.IconLocation = Application.StartupPath & "\PrivateLabel\" & MVUtilities.IconFileName
        newShortCut.Save()

    End Sub
End Module
