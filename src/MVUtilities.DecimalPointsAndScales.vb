' Lays out the decimal-point and scale controls on the MVConfig form from the meter type and from
' configuration bytes held in ActiveData. set_DP_controls chooses the tabbed or single-panel
' decimal-point layout, then shows, hides and relabels the rate, total, grand total and PV2 boxes
' from the "TotalMode" and "ProcLevelMode" bytes. set_scales places the scale panel and its child
' controls as fractions of panProg's or panScale's current size, so the results follow whatever
' size those containers have when it is called. Both work only by changing form state.
Partial Module MVUtilities

    Sub set_DP_controls()
        Dim dataframe_index As Integer = 0

        ' Dual meters use tabDP and all others use panDP, so exactly one of the two is visible and
        ' enabled.
        If MeterType_DUAL() Then
            MVConfig.tabDP.Visible = True
            MVConfig.tabDP.Enabled = True
            MVConfig.panDP.Visible = False
            MVConfig.panDP.Enabled = False
        Else
            MVConfig.panDP.Visible = True
            MVConfig.panDP.Enabled = True
            MVConfig.tabDP.Visible = False
            MVConfig.tabDP.Enabled = False
        End If
        dataframe_index = get_dataframe_index("TotalMode")
        ' Only bit 0 is tested: a byte of 5 (binary 101) gives the totalizer layout, while 4 gives
        ' the PV layout.
        If (ActiveData(dataframe_index).ByteValue(0) And &H1) <> 0 Then
            MVConfig.lblDP1.Visible = True
            MVConfig.lblDP1.Text = "Rate"
            MVConfig.cboRateDP.Visible = True
            MVConfig.cboRateDP.Enabled = True
            MVConfig.lblDP2.Visible = True
            MVConfig.lblDP2.Text = "Total"
            MVConfig.cboTotalDP.Visible = True
            MVConfig.cboTotalDP.Enabled = True
            MVConfig.lblDP3.Visible = True
            MVConfig.cboGrandTotalDP.Visible = True
            MVConfig.cboGrandTotalDP.Enabled = True
            ' In the totalizer layout the PV2 box stays hidden, and ProcLevelMode is not read on
            ' this branch.
            MVConfig.cboPV2DP.Visible = False
            MVConfig.cboPV2DP.Enabled = False
        Else
            ' In the PV layout only the first combo stays shown; ProcLevelMode then decides
            ' whether a second process value needs its own box.
            MVConfig.lblDP1.Visible = True
            MVConfig.lblDP1.Text = "PV"
            MVConfig.cboRateDP.Visible = True
            MVConfig.cboRateDP.Enabled = True
            MVConfig.lblDP2.Visible = False
            MVConfig.cboTotalDP.Visible = False
            MVConfig.cboTotalDP.Enabled = False
            MVConfig.lblDP3.Visible = False
            MVConfig.cboGrandTotalDP.Visible = False
            MVConfig.cboGrandTotalDP.Enabled = False
            MVConfig.cboPV2DP.Visible = False
            MVConfig.cboPV2DP.Enabled = False
            dataframe_index = get_dataframe_index("ProcLevelMode")
            ' Any nonzero byte counts as on, not just 1. It relabels the first box PV1 and reuses
            ' lblDP2 for cboPV2DP, while lblDP3 stays hidden.
            If ActiveData(dataframe_index).ByteValue(0) <> 0 Then
                MVConfig.lblDP1.Text = "PV1"
                MVConfig.cboPV2DP.Visible = True
                MVConfig.cboPV2DP.Enabled = True
                MVConfig.lblDP2.Visible = True
                MVConfig.lblDP2.Text = "PV2"
            End If
        End If
        ' The CHB controls are only touched for dual meters; otherwise they keep whatever state
        ' they already had.
        If MeterType_DUAL() Then
            dataframe_index = get_dataframe_index("TotalMode")
            ' Bit 1 drives channel B, so a byte of 2 or 3 gives its totalizer layout and 1 gives
            ' its PV layout. The texts of lblCHBDP2 and lblCHBDP3 are left as they are.
            If (ActiveData(dataframe_index).ByteValue(0) And &H2) <> 0 Then
                MVConfig.lblCHBDP1.Visible = True
                MVConfig.lblCHBDP1.Text = "Rate"
                MVConfig.cboCHBRateDP.Visible = True
                MVConfig.cboCHBRateDP.Enabled = True
                MVConfig.lblCHBDP2.Visible = True
                MVConfig.cboCHBTotalDP.Visible = True
                MVConfig.cboCHBTotalDP.Enabled = True
                MVConfig.lblCHBDP3.Visible = True
                MVConfig.cboCHBGrandTotalDP.Visible = True
                MVConfig.cboCHBGrandTotalDP.Enabled = True
            Else
                MVConfig.lblCHBDP1.Visible = True
                MVConfig.lblCHBDP1.Text = "PV"
                MVConfig.cboCHBRateDP.Visible = True
                MVConfig.cboCHBRateDP.Enabled = True
                MVConfig.lblCHBDP2.Visible = False
                MVConfig.cboCHBTotalDP.Visible = False
                MVConfig.cboCHBTotalDP.Enabled = False
                MVConfig.lblCHBDP3.Visible = False
                MVConfig.cboCHBGrandTotalDP.Visible = False
                MVConfig.cboCHBGrandTotalDP.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' numbScales = 1 takes the narrow layout, and any other value, including 0, takes the wide
    ''' one. Outer positions scale from panProg.Width and inner ones from panScale's size.
    ''' </summary>
    Sub set_scales(ByVal numbScales As Byte)

        MVConfig.panScale.Visible = True
        MVConfig.panScale.Enabled = True
        MVConfig.lblScale.Visible = True
        'move envelopes based on # Scales
        If numbScales = 1 Then
            'move to the left
            If MeterType_PULSE() Then
                ' PULSE meters sit further left. For example, with a panProg.Width of 755,
                ' panScale.Left is 32 and lblScale.Left is 42, against 174 and 184 for other
                ' meters.
                MVConfig.panScale.Left = CInt(0.0423841059602649 * MVConfig.panProg.Width)
                MVConfig.lblScale.Left = CInt(0.05562913907284768 * MVConfig.panProg.Width)
            Else
                MVConfig.panScale.Left = CInt(0.2304635761589404 * MVConfig.panProg.Width)
                MVConfig.lblScale.Left = CInt(0.24370860927152319 * MVConfig.panProg.Width)
            End If
            ' This must come before the lines below, because they scale off the new
            ' panScale.Width. For example, a width of 755 gives 392, which puts panDP.Left at 220.
            MVConfig.panScale.Width = CInt(0.519205298013245 * MVConfig.panProg.Width)
            MVConfig.panDP.Left = CInt(0.5612244897959183 * MVConfig.panScale.Width)
            MVConfig.lblDP.Left = CInt(0.6275510204081632 * MVConfig.panScale.Width)
            MVConfig.lblDP.Top = CInt(0.2830188679245283 * MVConfig.panScale.Height)
            ' set Excel access window
            MVConfig.panExcel.Left = CInt(0.07653061224489796 * MVConfig.panScale.Width)
            'NumbPriPoints compbo box
            MVConfig.cboNumPriPoints.Left = CInt(0.6147959183673469 * MVConfig.panScale.Width)
            MVConfig.cboNumPriPoints.Width = CInt(0.2423469387755102 * MVConfig.panScale.Width)
            MVConfig.lblPVRateNumbPoints.Left = CInt(0.6275510204081632 * MVConfig.panScale.Width)
            'hide PV2 #Points, disable CHB #Points
            MVConfig.cboNumPV2Points.Visible = False
            MVConfig.cboNumPV2Points.Enabled = False
            MVConfig.lblPV2NumbPoints.Visible = False
            MVConfig.cboNumCHBPoints.Visible = False
            MVConfig.cboNumCHBPoints.Enabled = False
            MVConfig.lblCHBNumbPoints.Visible = False
        Else
            ' For example, a panProg.Width of 755 gives a Left of 30, a Width of 685, and an
            ' lblScale.Left of 40. panDP.Left then becomes 266.
            MVConfig.panScale.Left = CInt(0.039735099337748346 * MVConfig.panProg.Width)
            MVConfig.panScale.Width = CInt(0.9072847682119205 * MVConfig.panProg.Width)
            MVConfig.lblScale.Left = CInt(0.052980132450331126 * MVConfig.panProg.Width)
            MVConfig.panDP.Left = CInt(0.3883211678832117 * MVConfig.panScale.Width)
            MVConfig.lblDP.Left = CInt(0.42773722627737226 * MVConfig.panScale.Width)
            MVConfig.lblDP.Top = CInt(0.2830188679245283 * MVConfig.panScale.Height)
            ' set Excel access window
            MVConfig.panExcel.Left = CInt(0.25547445255474455 * MVConfig.panScale.Width)
            'NumbPriPoints compbo box
            MVConfig.cboNumPriPoints.Left = CInt(0.32116788321167883 * MVConfig.panScale.Width)
            MVConfig.cboNumPriPoints.Width = CInt(0.1386861313868613 * MVConfig.panScale.Width)
            MVConfig.lblPVRateNumbPoints.Left = CInt(0.3284671532846715 * MVConfig.panScale.Width)
            ' Non-dual meters show the PV2 point count and hide CHB; dual meters do the reverse.
            If MeterType_DUAL() = False Then
                'show PV2 #Points, disable CHB #Points
                MVConfig.cboNumPV2Points.Visible = True
                MVConfig.cboNumPV2Points.Enabled = True
                MVConfig.lblPV2NumbPoints.Visible = True
                MVConfig.cboNumCHBPoints.Visible = False
                MVConfig.cboNumCHBPoints.Enabled = False
                MVConfig.lblCHBNumbPoints.Visible = False
            Else
                'hide PV2 #Points, show CHB #Points
                MVConfig.cboNumPV2Points.Visible = False
                MVConfig.cboNumPV2Points.Enabled = False
                MVConfig.lblPV2NumbPoints.Visible = False
                MVConfig.cboNumCHBPoints.Visible = True
                MVConfig.cboNumCHBPoints.Enabled = True
                MVConfig.lblCHBNumbPoints.Visible = True
                If MeterType_PULSE() Then
                    ' Dual PULSE meters narrow panScale again, so every position set above from
                    ' the wider width is recomputed here. For example, 755 gives 570 and a
                    ' tabDP.Left of 212.
                    MVConfig.panScale.Width = CInt(0.7549668874172185 * MVConfig.panProg.Width)
                    MVConfig.tabDP.Left = CInt(0.3719298245614035 * MVConfig.panScale.Width)
                    MVConfig.lblDP.Left = CInt(0.4245614035087719 * MVConfig.panScale.Width)
                    MVConfig.lblDP.Top = CInt(0.2830188679245283 * MVConfig.panScale.Height)
                    ' set Excel access window
                    MVConfig.panExcel.Left = CInt(0.20701754385964913 * MVConfig.panScale.Width)
                    'NumbPriPoints compbo box
                    MVConfig.cboNumPriPoints.Left = CInt(0.3719298245614035 * MVConfig.panScale.Width)
                    MVConfig.cboNumPriPoints.Width = CInt(0.11403508771929824 * MVConfig.panScale.Width)
                    MVConfig.lblPVRateNumbPoints.Left = CInt(0.3719298245614035 * MVConfig.panScale.Width)
                    'CHB #Points comboboxes
                    MVConfig.cboNumCHBPoints.Left = CInt(0.5035087719298246 * MVConfig.panScale.Width)
                    MVConfig.cboNumCHBPoints.Width = CInt(0.11403508771929824 * MVConfig.panScale.Width)
                    MVConfig.lblCHBNumbPoints.Left = CInt(0.5035087719298246 * MVConfig.panScale.Width)
                    'CHB PV2 Scale
                    MVConfig.dgvPV2VScale.Left = CInt(0.6526315789473685 * MVConfig.panScale.Width)
                    MVConfig.lblPV2Scale.Left = CInt(0.6842105263157895 * MVConfig.panScale.Width)

                    ' This overrides the Top set a few lines earlier. For example, a
                    ' panScale.Height of 53 gives 12 instead of 15.
                    MVConfig.lblDP.Top = CInt(0.22641509433962265 * MVConfig.panScale.Height)
                Else
                    ' Dual non-pulse meters keep the left positions of the wide layout and only
                    ' raise lblDP.
                    MVConfig.lblDP.Top = CInt(0.22641509433962265 * MVConfig.panScale.Height)
                End If
            End If
        End If
    End Sub

End Module
