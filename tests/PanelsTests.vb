Public Class PanelsTests

    ''' <summary>
    ''' Called early (no meter yet) and again for a meter with 3 relays and 5 I/O points, build_panels
    ''' keeps the controls it made first and shows only the meter's relays and points.
    ''' </summary>
    <Fact>
    Public Sub build_panels_creates_the_arrays_once_and_shows_only_the_meters_points()
        UiThread.Run(Sub()
                         MVUtilities.AppInit()
                         MVUtilities.RelayCount = 0
                         MVUtilities.DigIOCount = 0
                         MVUtilities.build_panels()
                         Dim first As ComboBox = MVUtilities.cboRelAssign(7)
                         MVUtilities.RelayCount = 3
                         MVUtilities.DigIOCount = 5
                         MVUtilities.build_panels()
                         Dim f = My.MyProject.Forms.MVConfig
                         f.Show()
                         Try
                             Assert.Same(first, MVUtilities.cboRelAssign(7))
                             f.tabConfigure.SelectedTab = MVUtilities.RelaysTab
                             Assert.Equal({True, True, True, False}, MVUtilities.panRelay.Take(4).Select(Function(p) p.Visible).ToArray())
                             f.tabConfigure.SelectedTab = MVUtilities.AdvTab
                             Assert.Equal({True, True, True, True, True, False, False, False}, MVUtilities.cboDigOut.Take(8).Select(Function(c) c.Visible).ToArray())
                             f.tabConfigure.SelectedIndex = 0
                             Assert.Equal({True, True, True, False, False, False, False, False}, MVUtilities.radRelayOnOff.Take(8).Select(Function(c) c.Visible).ToArray())
                         Finally
                             ' Hidden, not closed: closing MVConfig saves MVStartup.bin and ends the program.
                             f.Visible = False
                         End Try
                     End Sub)
    End Sub

End Class
