Public Class PanelsTests

    <Fact>
    Public Sub build_panels_creates_the_arrays_once()
        UiThread.Run(Sub()
                         MVUtilities.RelayCount = 0
                         MVUtilities.DigIOCount = 0
                         MVUtilities.build_panels()
                         Dim first As ComboBox = MVUtilities.cboRelAssign(7)
                         MVUtilities.RelayCount = 6
                         MVUtilities.DigIOCount = 3
                         MVUtilities.build_panels()
                         Assert.Same(first, MVUtilities.cboRelAssign(7))
                         Assert.Equal(7, MVUtilities.cboRelAssign(7).Tag)
                         Assert.Same(My.MyProject.Forms.MVConfig.Relays_5_8, MVUtilities.panRelay(7).Parent)
                         Dim f = My.MyProject.Forms.MVConfig
                         f.Show()
                         f.tabConfigure.SelectedIndex = 2
                         f.tabRelays.SelectedIndex = 1
                         Application.DoEvents()
                         Console.WriteLine(String.Join(",", Enumerable.Range(0, 8).Select(Function(i) MVUtilities.panRelay(i).Visible.ToString())))
                     End Sub)
    End Sub

End Class
