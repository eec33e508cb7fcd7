''' <summary>
''' Chooses the three items the Monitor screen shows, with a tag, units and colour for each, and the
''' monitor's data log. init_cbo fills the item boxes for the meter type; the choice is a position
''' in those boxes and is kept in MVStartupState (saved in MVStartup.bin).
''' </summary>
Public Class MVCustomMon

    ''' <summary>
    ''' Puts the saved choices into the boxes. With ToMonitor True they are also applied to the
    ''' monitor, as is done just before it is shown.
    ''' </summary>
    Public Sub init_cust_mon(ByVal ToMonitor As Boolean)
        Dim boxes() As ComboBox = {cboMonItem_1, cboMonItem_2, cboMonItem_3}
        Dim tags() As TextBox = {txtMonTag_1, txtMonTag_2, txtMonTag_3}
        Dim units() As TextBox = {txtMonUnits_1, txtMonUnits_2, txtMonUnits_3}
        Dim colors() As Button = {butMonColor_1, butMonColor_2, butMonColor_3}
        Dim i As Integer

        For i = 0 To 2
            set_cbo_index(boxes(i), MVStartupState.Items(i))
            tags(i).Text = MVStartupState.Tags(i)
            units(i).Text = MVStartupState.Units(i)
            colors(i).BackColor = MonitorColors(i)
        Next
        chkLogOn.Checked = MVStartupState.LogOn
        nudLogInterval.Value = MVStartupState.LogInterval
        set_cbo_index(cboLogUnits, MVStartupState.LogUnits)
        lblLogFile.Text = MVStartupState.LastLogFile
        If ToMonitor Then
            MVMonitor.set_mon_items()
        End If
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        Dim boxes() As ComboBox = {cboMonItem_1, cboMonItem_2, cboMonItem_3}
        Dim tags() As TextBox = {txtMonTag_1, txtMonTag_2, txtMonTag_3}
        Dim units() As TextBox = {txtMonUnits_1, txtMonUnits_2, txtMonUnits_3}
        Dim colors() As Button = {butMonColor_1, butMonColor_2, butMonColor_3}
        Dim i As Integer

        For i = 0 To 2
            MVStartupState.Items(i) = boxes(i).SelectedIndex
            MVStartupState.Tags(i) = tags(i).Text
            MVStartupState.Units(i) = units(i).Text
            MVStartupState.ItemColor(i) = colors(i).BackColor.ToArgb()
            MonitorColors(i) = colors(i).BackColor
        Next
        MVStartupState.LogOn = chkLogOn.Checked
        MVStartupState.LogInterval = nudLogInterval.Value
        MVStartupState.LogUnits = cboLogUnits.SelectedIndex
        MVStartupState.LastLogFile = lblLogFile.Text
        init_cust_mon(True)
        Me.Visible = False
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' A new item takes its own name as its tag; the tag can then be edited. set_cbo_index sets
    ''' NoControlFix, so init_cbo and init_cust_mon leave the tags alone.
    ''' </summary>
    Private Sub cboMonItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonItem_1.SelectedIndexChanged, cboMonItem_2.SelectedIndexChanged, cboMonItem_3.SelectedIndexChanged
        If NoControlFix Then Exit Sub
        If sender Is cboMonItem_1 Then txtMonTag_1.Text = cboMonItem_1.Text
        If sender Is cboMonItem_2 Then txtMonTag_2.Text = cboMonItem_2.Text
        If sender Is cboMonItem_3 Then txtMonTag_3.Text = cboMonItem_3.Text
    End Sub

    Private Sub butMonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMonColor_1.Click, butMonColor_2.Click, butMonColor_3.Click
        cdlMonColor.Color = CType(sender, Button).BackColor
        If cdlMonColor.ShowDialog() = DialogResult.OK Then
            CType(sender, Button).BackColor = cdlMonColor.Color
        End If
    End Sub

    Private Sub butLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLogFile.Click
        If sfdLogFile.ShowDialog() = DialogResult.OK Then
            lblLogFile.Text = sfdLogFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Closing only hides it: the item boxes keep the lists init_cbo put in them.
    ''' </summary>
    Private Sub MVCustomMon_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
        End If
    End Sub
End Class
