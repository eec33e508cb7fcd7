''' <summary>
''' AppInit reads the meter types and the application name from PrivateLabel/MVPDefinitions.ini. The
''' test parses the same file itself and compares the start screen's list and the titles with it,
''' then opens About from the menu and checks the name and version it shows.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub AppInit_fills_the_meter_types_and_titles_from_the_ini_and_About_shows_them()
        UiThread.Run(Sub()
                         MVUtilities.AppInit()
                         Dim ini As String() = File.ReadAllLines(Path.Combine(Application.StartupPath, "PrivateLabel", "MVPDefinitions.ini"))
                         ' Keeps the text after the first "=" of each Meter line, in file order;
                         ' for example, "Meter2=X" gives "X".
                         Dim labels = ini.Where(Function(l) l.StartsWith("Meter") AndAlso l.Contains("=")).Select(Function(l) l.Substring(l.IndexOf("=") + 1)).ToList()
                         ' Substring(8) drops the 8 characters of "AppName:".
                         Dim appName As String = ini.First(Function(l) l.StartsWith("AppName:")).Substring(8)
                         Assert.Equal(labels, My.MyProject.Forms.MVStartup.cboMeterType.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToList())
                         Assert.Equal(appName, My.MyProject.Forms.MVStartup.Text)
                         Assert.Equal(appName & " Serial Setup", My.MyProject.Forms.SerialSupport.Text)
                         ' About, from the start screen's menu, shows the name and the version
                         My.MyProject.Forms.MVStartup.AboutToolStripMenuItem.PerformClick()
                         Assert.True(My.MyProject.Forms.About.Visible)
                         Assert.Equal(appName, My.MyProject.Forms.About.Text)
                         ' Passes only if one control's text equals MVP_VERSION exactly.
                         Assert.Contains(MVUtilities.MVP_VERSION, My.MyProject.Forms.About.Controls.Cast(Of Control).Select(Function(c) c.Text))
                         My.MyProject.Forms.About.Close()
                         Assert.False(My.MyProject.Forms.About.Visible)
                     End Sub)
    End Sub

End Class
