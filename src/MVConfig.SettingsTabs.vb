' Moves and resizes the settings controls into either a tab page or a plain panel. Each method has
' the same shape: it places the container as a fraction of its parent's current size, and it
' computes scale factors from the container's size divided by a fixed reference size. It then
' multiplies fixed reference coordinates by those factors and reparents the controls with
' Controls.Add. The useTabbed flag picks the target container in every method, so one call per
' group is needed, and calling again with the other flag moves the same control instances across.
Option Strict Off
Option Explicit On

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stacks the seven filter controls at one spot inside either tabCHAGenSet or panGenSettings,
    ''' then hides and disables them along with the rounding, adjust and RTD total controls. temp_x
    ''' and temp_y are set inside the branch and reused for the sizing after it, so the sizes follow
    ''' whichever container was chosen.
    ''' </summary>
    Public Sub add_filter_tab(ByVal useTabbed As Boolean)
        Dim temp_y As Single
        Dim temp_x As Single

        ' The reference size is 102 x 319 for the tab page but 765 x 435 of panAdvProg for the
        ' panel. For example, a tabCHAGenSet 204 wide and 638 tall gives temp_x = 2 and temp_y =
        ' 2, so the controls land at (22, 290).
        If useTabbed = True Then

            ' Option Strict Off lets these Double products narrow to Integer for Point. VB rounds
            ' them to the nearest value, with halves going to the even one. If panAdvProg is 1530
            ' x 870, the location is (20, 60).
            tabGenSettings.Location = New Point((10 / 765) * panAdvProg.Width, (30 / 435) * panAdvProg.Height)
            tabGenSettings.Width = 112

            temp_y = tabCHAGenSet.Height / 319
            temp_x = tabCHAGenSet.Width / 102

            txtFilterValue.Location = New Point(11 * temp_x, 145 * temp_y)
            txtBypass.Location = New Point(11 * temp_x, 145 * temp_y)
            txtCutoff.Location = New Point(11 * temp_x, 145 * temp_y)
            radHighSpeed.Location = New Point(11 * temp_x, 145 * temp_y)
            lblFilterValue.Location = New Point(11 * temp_x, 145 * temp_y)
            lblBypass.Location = New Point(11 * temp_x, 145 * temp_y)
            lblCutoff.Location = New Point(11 * temp_x, 145 * temp_y)

            ' Controls.Add takes each control out of its current parent, so after this call the
            ' controls belong only to tabCHAGenSet.
            tabCHAGenSet.Controls.Add(txtFilterValue)
            tabCHAGenSet.Controls.Add(txtBypass)
            tabCHAGenSet.Controls.Add(txtCutoff)
            tabCHAGenSet.Controls.Add(radHighSpeed)
            tabCHAGenSet.Controls.Add(lblFilterValue)
            tabCHAGenSet.Controls.Add(lblBypass)
            tabCHAGenSet.Controls.Add(lblCutoff)

            tabGenSettings.Visible = True
            tabGenSettings.Enabled = True

        Else

            ' In this branch the factors come from panAdvProg, the outer panel, rather than from
            ' panGenSettings itself.
            panGenSettings.Location = New Point((10 / 765) * panAdvProg.Width, (25 / 435) * panAdvProg.Height)
            temp_y = panAdvProg.Height / 435
            temp_x = panAdvProg.Width / 765

            txtFilterValue.Location = New Point(15 * temp_x, 145 * temp_y)
            txtBypass.Location = New Point(15 * temp_x, 145 * temp_y)
            txtCutoff.Location = New Point(15 * temp_x, 145 * temp_y)
            radHighSpeed.Location = New Point(15 * temp_x, 145 * temp_y)
            lblFilterValue.Location = New Point(15 * temp_x, 145 * temp_y)
            lblBypass.Location = New Point(15 * temp_x, 145 * temp_y)
            lblCutoff.Location = New Point(15 * temp_x, 145 * temp_y)

            panGenSettings.Controls.Add(txtFilterValue)
            panGenSettings.Controls.Add(txtBypass)
            panGenSettings.Controls.Add(txtCutoff)
            panGenSettings.Controls.Add(radHighSpeed)
            panGenSettings.Controls.Add(lblFilterValue)
            panGenSettings.Controls.Add(lblBypass)
            panGenSettings.Controls.Add(lblCutoff)

        End If

        ' Every control this method positions ends up hidden and disabled here, and nothing in
        ' this method turns any of them back on.
        lblRounding.Visible = False
        lblRounding.Enabled = False
        cboRounding.Visible = False
        cboRounding.Enabled = False
        lblAdjust.Visible = False
        lblAdjust.Enabled = False
        txtAdjust.Visible = False
        txtAdjust.Enabled = False
        lblRTDTotal.Visible = False
        lblRTDTotal.Enabled = False
        txtRTDTotal.Visible = False
        txtRTDTotal.Enabled = False
        txtFilterValue.Visible = False
        txtFilterValue.Enabled = False
        lblFilterValue.Visible = False
        lblFilterValue.Enabled = False
        txtBypass.Visible = False
        txtBypass.Enabled = False
        lblBypass.Visible = False
        lblBypass.Enabled = False
        txtCutoff.Visible = False
        txtCutoff.Enabled = False
        lblCutoff.Visible = False
        lblCutoff.Enabled = False
        radHighSpeed.Visible = False
        radHighSpeed.Enabled = False


        ' If the chosen container has zero height or width, temp_y or temp_x is 0, and these
        ' controls collapse to zero size.
        txtFilterValue.Height = 20 * temp_y
        txtFilterValue.Width = 75 * temp_x
        txtBypass.Height = 20 * temp_y
        txtBypass.Width = 75 * temp_x
        txtCutoff.Height = 20 * temp_y
        txtCutoff.Width = 75 * temp_x
        radHighSpeed.Height = 17 * temp_y
        radHighSpeed.Width = 81 * temp_x
        lblFilterValue.Height = 13 * temp_y
        lblFilterValue.Width = 60 * temp_x
        lblBypass.Height = 13 * temp_y
        lblBypass.Width = 60 * temp_x
        lblCutoff.Height = 13 * temp_y
        lblCutoff.Width = 60 * temp_x

    End Sub


    ''' <summary>
    ''' Places the two mode radio buttons and the K-factor text box inside tabCHAKFact or
    ''' panKFactor. Both branches use the same reference coordinates, so the layout within the
    ''' container matches. Only the reference container size differs: 102 x 186 for the tab and 110
    ''' x 198 for the panel.
    ''' </summary>
    Public Sub add_KFact_tab(ByVal useTabbed As Boolean)

        If useTabbed = True Then
            ' With panProg 755 wide, the tab's left edge is 622, and it grows in proportion when
            ' panProg is wider.
            tabKFactor.Location = New Point((622 / 755) * panProg.Width, (30 / 435) * panProg.Height)
            ' The factors are declared separately in each branch and scoped to it, so nothing
            ' after End If can use them.
            Dim temp_y As Single = tabCHAKFact.Height / 186
            Dim temp_x As Single = tabCHAKFact.Width / 102

            radSelScaleMode.Location = New Point(20 * temp_x, 29 * temp_y)
            radSelScaleMode.Height = 17 * temp_y
            radSelScaleMode.Width = 65 * temp_x
            radSelKFactMode.Location = New Point(20 * temp_x, 68 * temp_y)
            radSelKFactMode.Height = 17 * temp_y
            radSelKFactMode.Width = 65 * temp_x
            txtKFactor.Location = New Point(17 * temp_x, 114 * temp_y)
            txtKFactor.Height = 20 * temp_y
            txtKFactor.Width = 67 * temp_x

            tabCHAKFact.Controls.Add(txtKFactor)
            tabCHAKFact.Controls.Add(radSelScaleMode)
            tabCHAKFact.Controls.Add(radSelKFactMode)

            ' lblKFactor is not moved into the container. Only its Left is set, measured against
            ' panProg, and it sits 4 units right of the tab edge at design width.
            lblKFactor.Left = (626 / 755) * panProg.Width
        Else
            ' The panel sits at 605 of 755, left of where the tab goes. The label follows at 610,
            ' so it stays 5 units inside the panel's left edge.
            panKFactor.Location = New Point((605 / 755) * panProg.Width, (20 / 435) * panProg.Height)
            Dim temp_y As Single = panKFactor.Height / 198
            Dim temp_x As Single = panKFactor.Width / 110

            radSelScaleMode.Location = New Point(20 * temp_x, 29 * temp_y)
            radSelScaleMode.Height = 17 * temp_y
            radSelScaleMode.Width = 65 * temp_x
            radSelKFactMode.Location = New Point(20 * temp_x, 68 * temp_y)
            radSelKFactMode.Height = 17 * temp_y
            radSelKFactMode.Width = 65 * temp_x
            txtKFactor.Location = New Point(17 * temp_x, 114 * temp_y)
            txtKFactor.Height = 20 * temp_y
            txtKFactor.Width = 67 * temp_x

            panKFactor.Controls.Add(txtKFactor)
            panKFactor.Controls.Add(radSelScaleMode)
            panKFactor.Controls.Add(radSelKFactMode)
            lblKFactor.Left = (610 / 755) * panProg.Width
        End If


    End Sub

    ''' <summary>
    ''' Moves the channel 1 display and output scaling boxes into tabCH1Scale or panAoutScale and
    ''' enables channels according to Meter_Options. All twelve boxes are disabled first, so a
    ''' channel whose option is not True stays disabled.
    ''' </summary>
    Public Sub add_AoutScale_tab(ByVal useTabbed As Boolean)
        txtAoutDisp_1.Enabled = False
        txtAoutDisp_2.Enabled = False
        txtAoutOutput_1.Enabled = False
        txtAoutOutput_2.Enabled = False
        txtCH2AoutDisp_1.Enabled = False        'Set to disabled initially
        txtCH2AoutDisp_2.Enabled = False
        txtCH2AoutOutput_1.Enabled = False
        txtCH2AoutOutput_2.Enabled = False
        txtCH3AoutDisp_1.Enabled = False
        txtCH3AoutDisp_2.Enabled = False
        txtCH3AoutOutput_1.Enabled = False
        txtCH3AoutOutput_2.Enabled = False

        Dim temp_y As Single
        Dim temp_x As Single

        ' Tab reference size is 276 x 94. For example, a tabCH1Scale 552 wide gives temp_x = 2, so
        ' the output boxes start at x = 266.
        If useTabbed = True Then

            tabCH1Scale.Location = New Point((195 / 745) * panSetup.Width, (165 / 435) * panSetup.Height)   'Set Normal Location
            temp_y = tabCH1Scale.Height / 94
            temp_x = tabCH1Scale.Width / 276

            txtAoutDisp_1.Location = New Point(27 * temp_x, 22 * temp_y)
            txtAoutDisp_2.Location = New Point(27 * temp_x, 67 * temp_y)
            txtAoutOutput_1.Location = New Point(133 * temp_x, 22 * temp_y)
            txtAoutOutput_2.Location = New Point(133 * temp_x, 67 * temp_y)

            ' Only the channel 1 boxes are reparented and resized. The CH2 and CH3 boxes are only
            ' enabled or left disabled, wherever they already sit.
            tabCH1Scale.Controls.Add(txtAoutDisp_1)
            tabCH1Scale.Controls.Add(txtAoutDisp_2)
            tabCH1Scale.Controls.Add(txtAoutOutput_1)
            tabCH1Scale.Controls.Add(txtAoutOutput_2)

            ' Meter_Options entries 1, 8 and 16 each gate one channel's four boxes.
            If Meter_Options(1) = True Then
                txtAoutDisp_1.Enabled = True
                txtAoutDisp_2.Enabled = True
                txtAoutOutput_1.Enabled = True
                txtAoutOutput_2.Enabled = True
            End If
            If Meter_Options(8) = True Then
                txtCH2AoutDisp_1.Enabled = True
                txtCH2AoutDisp_2.Enabled = True
                txtCH2AoutOutput_1.Enabled = True
                txtCH2AoutOutput_2.Enabled = True
            End If
            If Meter_Options(16) = True Then
                txtCH3AoutDisp_1.Enabled = True
                txtCH3AoutDisp_2.Enabled = True
                txtCH3AoutOutput_1.Enabled = True
                txtCH3AoutOutput_2.Enabled = True
            End If
        Else    'Not TabControl

            panAoutScale.Location = New Point((195 / 745) * panSetup.Width, (165 / 435) * panSetup.Height)   'Set Normal Location
            temp_y = panAoutScale.Height / 115
            temp_x = panAoutScale.Width / 280

            txtAoutDisp_1.Location = New Point(25 * temp_x, 30 * temp_y)
            txtAoutDisp_2.Location = New Point(25 * temp_x, 75 * temp_y)
            txtAoutOutput_1.Location = New Point(130 * temp_x, 30 * temp_y)
            txtAoutOutput_2.Location = New Point(130 * temp_x, 75 * temp_y)

            panAoutScale.Controls.Add(txtAoutDisp_1)
            panAoutScale.Controls.Add(txtAoutDisp_2)
            panAoutScale.Controls.Add(txtAoutOutput_1)
            panAoutScale.Controls.Add(txtAoutOutput_2)

            If Meter_Options(1) = True Then
                txtAoutDisp_1.Enabled = True
                txtAoutDisp_2.Enabled = True
                txtAoutOutput_1.Enabled = True
                txtAoutOutput_2.Enabled = True
            End If

        End If

        ' Sizing runs after both branches with the factors of the chosen container. At reference
        ' size each box is 80 x 20.
        txtAoutDisp_1.Height = 20 * temp_y
        txtAoutDisp_1.Width = 80 * temp_x
        txtAoutDisp_2.Height = 20 * temp_y
        txtAoutDisp_2.Width = 80 * temp_x
        txtAoutOutput_1.Height = 20 * temp_y
        txtAoutOutput_1.Width = 80 * temp_x
        txtAoutOutput_2.Height = 20 * temp_y
        txtAoutOutput_2.Width = 80 * temp_x
    End Sub

    ''' <summary>
    ''' Lays out the count-up and count-down radios and the start text box for two groups: the
    ''' total, and the G-prefixed group. Each group is placed in its own inner panel and scaled to
    ''' that panel rather than to the outer tab or panel.
    ''' </summary>
    Public Sub add_batch_count_tab(ByVal useTabbed As Boolean)

        If useTabbed = True Then
            ' Both layouts use the same position, 10 of 420 and 197 of 395 of panUserMenu, so
            ' switching modes does not shift the group.
            tabBatchUpDn.Location = New Point((10 / 420) * panUserMenu.Width, (197 / 395) * panUserMenu.Height)
            ' The factors come from panCHATotalUpDn, not from tabBatchUpDn, with a reference size
            ' of 100 x 63.
            Dim temp_y As Single = panCHATotalUpDn.Height / 63
            Dim temp_x As Single = panCHATotalUpDn.Width / 100

            radTotalCountUp.Location = New Point(5 * temp_x, 15 * temp_y)
            radTotalCountUp.Height = 17 * temp_y
            radTotalCountUp.Width = 39 * temp_x
            radTotalCountDown.Location = New Point(45 * temp_x, 15 * temp_y)
            radTotalCountDown.Height = 17 * temp_y
            radTotalCountDown.Width = 53 * temp_x
            ' In this branch, the total start box sits at reference y 36. The other three start
            ' boxes in this method use 34.
            txtTCountDownStart.Location = New Point(39 * temp_x, 36 * temp_y)
            txtTCountDownStart.Height = 20 * temp_y
            txtTCountDownStart.Width = 50 * temp_x

            panCHATotalUpDn.Controls.Add(radTotalCountUp)
            panCHATotalUpDn.Controls.Add(radTotalCountDown)
            panCHATotalUpDn.Controls.Add(txtTCountDownStart)


            ' The factors are recomputed for the second inner panel, so a different size there
            ' does not distort this group.
            temp_y = panCHAGTotalUpDn.Height / 63
            temp_x = panCHAGTotalUpDn.Width / 100

            radGTotalCountUp.Location = New Point(5 * temp_x, 15 * temp_y)
            radGTotalCountUp.Height = 17 * temp_y
            radGTotalCountUp.Width = 39 * temp_x
            radGTotalCountDown.Location = New Point(45 * temp_x, 15 * temp_y)
            radGTotalCountDown.Height = 17 * temp_y
            radGTotalCountDown.Width = 53 * temp_x
            txtGTCountDownStart.Location = New Point(39 * temp_x, 34 * temp_y)
            txtGTCountDownStart.Height = 20 * temp_y
            txtGTCountDownStart.Width = 50 * temp_x

            panCHAGTotalUpDn.Controls.Add(radGTotalCountUp)
            panCHAGTotalUpDn.Controls.Add(radGTotalCountDown)
            panCHAGTotalUpDn.Controls.Add(txtGTCountDownStart)

        Else
            panBatchUpDn.Location = New Point((10 / 420) * panUserMenu.Width, (197 / 395) * panUserMenu.Height)
            ' The panel layout uses a reference height of 65 instead of 63. If panTotalUpDn is 200
            ' x 130, both factors are 2, so radTotalCountDown lands at (90, 30) and is 106 wide.
            Dim temp_y As Single = panTotalUpDn.Height / 65
            Dim temp_x As Single = panTotalUpDn.Width / 100

            radTotalCountUp.Location = New Point(5 * temp_x, 15 * temp_y)
            radTotalCountUp.Height = 17 * temp_y
            radTotalCountUp.Width = 39 * temp_x
            radTotalCountDown.Location = New Point(45 * temp_x, 15 * temp_y)
            radTotalCountDown.Height = 17 * temp_y
            radTotalCountDown.Width = 53 * temp_x
            txtTCountDownStart.Location = New Point(39 * temp_x, 34 * temp_y)
            txtTCountDownStart.Height = 20 * temp_y
            txtTCountDownStart.Width = 50 * temp_x

            panTotalUpDn.Controls.Add(radTotalCountUp)
            panTotalUpDn.Controls.Add(radTotalCountDown)
            panTotalUpDn.Controls.Add(txtTCountDownStart)


            ' The same recomputation is done for panGTotalUpDn before its three controls are
            ' placed.
            temp_y = panGTotalUpDn.Height / 65
            temp_x = panGTotalUpDn.Width / 100

            radGTotalCountUp.Location = New Point(5 * temp_x, 15 * temp_y)
            radGTotalCountUp.Height = 17 * temp_y
            radGTotalCountUp.Width = 39 * temp_x
            radGTotalCountDown.Location = New Point(45 * temp_x, 15 * temp_y)
            radGTotalCountDown.Height = 17 * temp_y
            radGTotalCountDown.Width = 53 * temp_x
            txtGTCountDownStart.Location = New Point(39 * temp_x, 34 * temp_y)
            txtGTCountDownStart.Height = 20 * temp_y
            txtGTCountDownStart.Width = 50 * temp_x

            panGTotalUpDn.Controls.Add(radGTotalCountUp)
            panGTotalUpDn.Controls.Add(radGTotalCountDown)
            panGTotalUpDn.Controls.Add(txtGTCountDownStart)

        End If
    End Sub



End Class
