Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        cboCHCDP.Location = New System.Drawing.Point(33, 14)
        cboCHCDP.Name = "cboCHCDP"
        cboCHCDP.Size = New System.Drawing.Size(70, 21)
        cboCHCDP.TabIndex = 9
        lblCHBNumbPoints.AutoSize = True
        lblCHBNumbPoints.Location = New System.Drawing.Point(370, 15)
        lblCHBNumbPoints.Name = "lblCHBNumbPoints"
        lblCHBNumbPoints.Size = New System.Drawing.Size(88, 13)
        lblCHBNumbPoints.TabIndex = 32
        lblCHBNumbPoints.Text = "Channel B Points"
        cboNumCHBPoints.FormattingEnabled = True
        cboNumCHBPoints.Location = New System.Drawing.Point(365, 35)
        cboNumCHBPoints.Name = "cboNumCHBPoints"
        cboNumCHBPoints.Size = New System.Drawing.Size(95, 21)
        cboNumCHBPoints.TabIndex = 31
        dgvPrimaryScale.AllowUserToAddRows = False
        dgvPrimaryScale.AllowUserToDeleteRows = False
        dgvPrimaryScale.AllowUserToResizeColumns = False
        dgvPrimaryScale.AllowUserToResizeRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPrimaryScale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        dgvPrimaryScale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPrimaryScale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        dgvPrimaryScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvPrimaryScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn2, DataGridViewTextBoxColumn3})
        dgvPrimaryScale.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPrimaryScale.DefaultCellStyle = DataGridViewCellStyle5
        dgvPrimaryScale.Location = New System.Drawing.Point(30, 35)
        dgvPrimaryScale.MultiSelect = False
        dgvPrimaryScale.Name = "dgvPrimaryScale"
        dgvPrimaryScale.ReadOnly = True
        dgvPrimaryScale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dgvPrimaryScale.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        dgvPrimaryScale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPrimaryScale.RowsDefaultCellStyle = DataGridViewCellStyle15
        dgvPrimaryScale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dgvPrimaryScale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dgvPrimaryScale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        dgvPrimaryScale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPrimaryScale.RowTemplate.Height = 18
        dgvPrimaryScale.RowTemplate.ReadOnly = True
        dgvPrimaryScale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPrimaryScale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        dgvPrimaryScale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        dgvPrimaryScale.ShowCellToolTips = False
        dgvPrimaryScale.ShowEditingIcon = False
        dgvPrimaryScale.Size = New System.Drawing.Size(165, 180)
        dgvPrimaryScale.TabIndex = 0
        dgvPrimaryScale.TabStop = False
        dgvPrimaryScale.Visible = False
        DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        DataGridViewTextBoxColumn2.DividerWidth = 1
        DataGridViewTextBoxColumn2.HeaderText = "Input"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 55
        DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle16
        DataGridViewTextBoxColumn3.HeaderText = "Display"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.Width = 55
        dgvPV2Scale.AllowUserToAddRows = False
        dgvPV2Scale.AllowUserToDeleteRows = False
        dgvPV2Scale.AllowUserToResizeColumns = False
        dgvPV2Scale.AllowUserToResizeRows = False
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2Scale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        dgvPV2Scale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dgvPV2Scale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvPV2Scale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn4})
        dgvPV2Scale.Cursor = System.Windows.Forms.Cursors.Default
        dgvPV2Scale.Location = New System.Drawing.Point(485, 35)
        dgvPV2Scale.MultiSelect = False
        dgvPV2Scale.Name = "dgvPV2Scale"
        dgvPV2Scale.ReadOnly = True
        dgvPV2Scale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dgvPV2Scale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2Scale.RowsDefaultCellStyle = DataGridViewCellStyle12
        dgvPV2Scale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dgvPV2Scale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        dgvPV2Scale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        dgvPV2Scale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2Scale.RowTemplate.Height = 18
        dgvPV2Scale.RowTemplate.ReadOnly = True
        dgvPV2Scale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2Scale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        dgvPV2Scale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        dgvPV2Scale.ShowCellToolTips = False
        dgvPV2Scale.ShowEditingIcon = False
        dgvPV2Scale.Size = New System.Drawing.Size(165, 180)
        dgvPV2Scale.TabIndex = 5
        dgvPV2Scale.Visible = False
        DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewTextBoxColumn1.HeaderText = "Input"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 55
        DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle17
        DataGridViewTextBoxColumn4.HeaderText = "Display"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn4.Width = 55
        dgvPV2VScale.AllowUserToAddRows = False
        dgvPV2VScale.AllowUserToDeleteRows = False
        dgvPV2VScale.AllowUserToResizeColumns = False
        dgvPV2VScale.AllowUserToResizeRows = False
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2VScale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        dgvPV2VScale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dgvPV2VScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvPV2VScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn7, DataGridViewTextBoxColumn8})
        dgvPV2VScale.Cursor = System.Windows.Forms.Cursors.Default
        dgvPV2VScale.Location = New System.Drawing.Point(485, 35)
        dgvPV2VScale.MultiSelect = False
        dgvPV2VScale.Name = "dgvPV2VScale"
        dgvPV2VScale.ReadOnly = True
        dgvPV2VScale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        dgvPV2VScale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2VScale.RowsDefaultCellStyle = DataGridViewCellStyle9
        dgvPV2VScale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dgvPV2VScale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.MenuHighlight
        dgvPV2VScale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        dgvPV2VScale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2VScale.RowTemplate.Height = 18
        dgvPV2VScale.RowTemplate.ReadOnly = True
        dgvPV2VScale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPV2VScale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        dgvPV2VScale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        dgvPV2VScale.ShowCellToolTips = False
        dgvPV2VScale.ShowEditingIcon = False
        dgvPV2VScale.Size = New System.Drawing.Size(165, 180)
        dgvPV2VScale.TabIndex = 28
        dgvPV2VScale.Visible = False
        DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTextBoxColumn7.HeaderText = "Input"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn7.Width = 55
        DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn8.HeaderText = "Display"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.ReadOnly = True
        DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn8.Width = 55
        panDP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panDP.Controls.Add(lblDP3)
        panDP.Controls.Add(lblDP2)
        panDP.Controls.Add(lblDP1)
        panDP.Controls.Add(cboGrandTotalDP)
        panDP.Controls.Add(cboTotalDP)
        panDP.Controls.Add(cboRateDP)
        panDP.Controls.Add(cboPV2DP)
        panDP.Location = New System.Drawing.Point(220, 92)
        panDP.Name = "panDP"
        panDP.Size = New System.Drawing.Size(142, 125)
        panDP.TabIndex = 29
        lblDP3.Location = New System.Drawing.Point(10, 83)
        lblDP3.Name = "lblDP3"
        lblDP3.Size = New System.Drawing.Size(45, 30)
        lblDP3.TabIndex = 13
        lblDP3.Text = "Grand Total"
        lblDP2.AutoSize = True
        lblDP2.Location = New System.Drawing.Point(9, 56)
        lblDP2.Name = "lblDP2"
        lblDP2.Size = New System.Drawing.Size(31, 13)
        lblDP2.TabIndex = 12
        lblDP2.Text = "Total"
        lblDP1.AutoSize = True
        lblDP1.Location = New System.Drawing.Point(4, 21)
        lblDP1.Name = "lblDP1"
        lblDP1.Size = New System.Drawing.Size(30, 13)
        lblDP1.TabIndex = 11
        lblDP1.Text = "Rate"
        cboGrandTotalDP.FormattingEnabled = True
        cboGrandTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        cboGrandTotalDP.Location = New System.Drawing.Point(55, 92)
        cboGrandTotalDP.Name = "cboGrandTotalDP"
        cboGrandTotalDP.Size = New System.Drawing.Size(48, 21)
        cboGrandTotalDP.TabIndex = 10
        cboTotalDP.FormattingEnabled = True
        cboTotalDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        cboTotalDP.Location = New System.Drawing.Point(55, 65)
        cboTotalDP.Name = "cboTotalDP"
        cboTotalDP.Size = New System.Drawing.Size(48, 21)
        cboTotalDP.TabIndex = 9
        cboRateDP.FormattingEnabled = True
        cboRateDP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        cboRateDP.Location = New System.Drawing.Point(55, 21)
        cboRateDP.Name = "cboRateDP"
        cboRateDP.Size = New System.Drawing.Size(48, 21)
        cboRateDP.TabIndex = 8
        cboPV2DP.Enabled = False
        cboPV2DP.FormattingEnabled = True
        cboPV2DP.Items.AddRange(New Object() {"dddddd", "ddddd.d", "dddd.dd", "ddd.ddd", "dd.dddd", "d.ddddd"})
        cboPV2DP.Location = New System.Drawing.Point(60, 47)
        cboPV2DP.Name = "cboPV2DP"
        cboPV2DP.Size = New System.Drawing.Size(70, 21)
        cboPV2DP.TabIndex = 7
        dgvPriVScale.AllowUserToAddRows = False
        dgvPriVScale.AllowUserToDeleteRows = False
        dgvPriVScale.AllowUserToResizeColumns = False
        dgvPriVScale.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPriVScale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        dgvPriVScale.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.NullValue = Nothing
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPriVScale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        dgvPriVScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvPriVScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn6})
        dgvPriVScale.Cursor = System.Windows.Forms.Cursors.Default
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.NullValue = Nothing
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.GradientActiveCaption
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPriVScale.DefaultCellStyle = DataGridViewCellStyle11
        dgvPriVScale.Location = New System.Drawing.Point(30, 35)
        dgvPriVScale.MultiSelect = False
        dgvPriVScale.Name = "dgvPriVScale"
        dgvPriVScale.ReadOnly = True
        dgvPriVScale.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dgvPriVScale.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        dgvPriVScale.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPriVScale.RowsDefaultCellStyle = DataGridViewCellStyle20
        dgvPriVScale.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dgvPriVScale.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dgvPriVScale.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        dgvPriVScale.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPriVScale.RowTemplate.Height = 18
        dgvPriVScale.RowTemplate.ReadOnly = True
        dgvPriVScale.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        dgvPriVScale.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        dgvPriVScale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        dgvPriVScale.ShowCellToolTips = False
        dgvPriVScale.ShowEditingIcon = False
        dgvPriVScale.Size = New System.Drawing.Size(165, 180)
        dgvPriVScale.TabIndex = 0
        dgvPriVScale.TabStop = False
        dgvPriVScale.Visible = False
        DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle21
        DataGridViewTextBoxColumn5.DividerWidth = 1
        DataGridViewTextBoxColumn5.HeaderText = "Input"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn5.Width = 60
        DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle22
        DataGridViewTextBoxColumn6.HeaderText = "Display"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.Width = 60
        lblPV2NumbPoints.AutoSize = True
        lblPV2NumbPoints.Location = New System.Drawing.Point(380, 15)
        lblPV2NumbPoints.Name = "lblPV2NumbPoints"
        lblPV2NumbPoints.Size = New System.Drawing.Size(59, 13)
        lblPV2NumbPoints.TabIndex = 26
        lblPV2NumbPoints.Text = "PV2 Points"
        lblPV2Scale.AutoSize = True
        lblPV2Scale.Location = New System.Drawing.Point(515, 15)
        lblPV2Scale.Name = "lblPV2Scale"
        lblPV2Scale.Size = New System.Drawing.Size(57, 13)
        lblPV2Scale.TabIndex = 8
        lblPV2Scale.Text = "PV2 Scale"
        lblPriScale.AutoSize = True
        lblPriScale.Location = New System.Drawing.Point(55, 15)
        lblPriScale.Name = "lblPriScale"
        lblPriScale.Size = New System.Drawing.Size(85, 13)
        lblPriScale.TabIndex = 7
        lblPriScale.Text = "PV / Rate Scale"
        lblPriScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        cboNumPV2Points.FormattingEnabled = True
        cboNumPV2Points.Location = New System.Drawing.Point(365, 35)
        cboNumPV2Points.Name = "cboNumPV2Points"
        cboNumPV2Points.Size = New System.Drawing.Size(95, 21)
        cboNumPV2Points.TabIndex = 6
        lblPVRateNumbPoints.AutoSize = True
        lblPVRateNumbPoints.Location = New System.Drawing.Point(225, 15)
        lblPVRateNumbPoints.Name = "lblPVRateNumbPoints"
        lblPVRateNumbPoints.Size = New System.Drawing.Size(81, 13)
        lblPVRateNumbPoints.TabIndex = 2
        lblPVRateNumbPoints.Text = "PV/Rate Points"
        cboNumPriPoints.FormattingEnabled = True
        cboNumPriPoints.Items.AddRange(New Object() {"None"})
        cboNumPriPoints.Location = New System.Drawing.Point(220, 35)
        cboNumPriPoints.Name = "cboNumPriPoints"
        cboNumPriPoints.Size = New System.Drawing.Size(95, 21)
        cboNumPriPoints.TabIndex = 0
        panExcel.Controls.Add(butExcelImport)
        panExcel.Controls.Add(butExcelExport)
        panExcel.Location = New System.Drawing.Point(30, 225)
        panExcel.Name = "panExcel"
        panExcel.Size = New System.Drawing.Size(332, 30)
        panExcel.TabIndex = 0
        butExcelImport.Location = New System.Drawing.Point(207, 4)
        butExcelImport.Name = "butExcelImport"
        butExcelImport.Size = New System.Drawing.Size(114, 21)
        butExcelImport.TabIndex = 1
        butExcelImport.TabStop = False
        butExcelImport.Text = "Import from Excel"
        butExcelImport.UseVisualStyleBackColor = True
        butExcelExport.Location = New System.Drawing.Point(10, 4)
        butExcelExport.Name = "butExcelExport"
        butExcelExport.Size = New System.Drawing.Size(114, 20)
        butExcelExport.TabIndex = 0
        butExcelExport.TabStop = False
        butExcelExport.Text = "Export to Excel"
        butExcelExport.UseVisualStyleBackColor = True
        lblRelayTab.BackColor = System.Drawing.SystemColors.Control
        lblRelayTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblRelayTab.Controls.Add(tabRelays)
        lblRelayTab.Location = New System.Drawing.Point(4, 22)
        lblRelayTab.Name = "lblRelayTab"
        lblRelayTab.Padding = New System.Windows.Forms.Padding(3)
        lblRelayTab.Size = New System.Drawing.Size(787, 464)
        lblRelayTab.TabIndex = 2
        lblRelayTab.Text = "Relays"
        tabRelays.Controls.Add(Relays_1_4)
        tabRelays.Controls.Add(Relays_5_8)
        tabRelays.Location = New System.Drawing.Point(20, 10)
        tabRelays.Name = "tabRelays"
        tabRelays.SelectedIndex = 0
        tabRelays.Size = New System.Drawing.Size(750, 445)
        tabRelays.TabIndex = 12
        Relays_1_4.BackColor = System.Drawing.SystemColors.Control
        Relays_1_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Relays_1_4.Location = New System.Drawing.Point(4, 22)
        Relays_1_4.Name = "Relays_1_4"
        Relays_1_4.Padding = New System.Windows.Forms.Padding(3)
        Relays_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Relays_1_4.Size = New System.Drawing.Size(742, 419)
        Relays_1_4.TabIndex = 0
        Relays_1_4.Text = "Relay 1 - 4 Setup"
        Relays_5_8.BackColor = System.Drawing.SystemColors.Control
        Relays_5_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Relays_5_8.Location = New System.Drawing.Point(4, 22)
        Relays_5_8.Name = "Relays_5_8"
        Relays_5_8.Padding = New System.Windows.Forms.Padding(3)
        Relays_5_8.Size = New System.Drawing.Size(742, 419)
        Relays_5_8.TabIndex = 1
        Relays_5_8.Text = "Relay 5 - 8 Setup"
        AdvFeatures.BackColor = System.Drawing.SystemColors.Control
        AdvFeatures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        AdvFeatures.Controls.Add(lblAdvancedTab)
        AdvFeatures.Controls.Add(panAdvProg)
        AdvFeatures.Location = New System.Drawing.Point(4, 22)
        AdvFeatures.Name = "AdvFeatures"
        AdvFeatures.Padding = New System.Windows.Forms.Padding(3)
        AdvFeatures.Size = New System.Drawing.Size(787, 464)
        AdvFeatures.TabIndex = 3
        AdvFeatures.Text = "Advanced Features"
        lblAdvancedTab.AutoSize = True
        lblAdvancedTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblAdvancedTab.Location = New System.Drawing.Point(30, 5)
        lblAdvancedTab.Name = "lblAdvancedTab"
        lblAdvancedTab.Size = New System.Drawing.Size(189, 16)
        lblAdvancedTab.TabIndex = 11
        lblAdvancedTab.Text = "PDxxx Advanced Features"
        panAdvProg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panAdvProg.Controls.Add(tabGenSettings)
        panAdvProg.Controls.Add(butSetFactDefs)
        panAdvProg.Controls.Add(Label69)
        panAdvProg.Controls.Add(Label174)
        panAdvProg.Controls.Add(lblSelect)
        panAdvProg.Controls.Add(panSelectMenu)
        panAdvProg.Controls.Add(panGenSettings)
        panAdvProg.Controls.Add(panUserMenu)
        panAdvProg.Location = New System.Drawing.Point(10, 15)
        panAdvProg.Name = "panAdvProg"
        panAdvProg.Size = New System.Drawing.Size(765, 435)
        panAdvProg.TabIndex = 10
        tabGenSettings.Controls.Add(tabCHAGenSet)
        tabGenSettings.Controls.Add(tabCHBGenSet)
        tabGenSettings.Location = New System.Drawing.Point(636, 6)
        tabGenSettings.Name = "tabGenSettings"
        tabGenSettings.SelectedIndex = 0
        tabGenSettings.Size = New System.Drawing.Size(110, 345)
        tabGenSettings.TabIndex = 36
        tabCHAGenSet.BackColor = System.Drawing.SystemColors.Control
        tabCHAGenSet.Location = New System.Drawing.Point(4, 22)
        tabCHAGenSet.Name = "tabCHAGenSet"
        tabCHAGenSet.Padding = New System.Windows.Forms.Padding(3)
        tabCHAGenSet.Size = New System.Drawing.Size(102, 319)
        tabCHAGenSet.TabIndex = 0
        tabCHAGenSet.Text = "Ch A"
        tabCHBGenSet.BackColor = System.Drawing.SystemColors.Control
        tabCHBGenSet.Controls.Add(radCHBHighSpeed)
        tabCHBGenSet.Controls.Add(txtCHBFilterValue)
        tabCHBGenSet.Controls.Add(lblCHBFilterValue)
        tabCHBGenSet.Controls.Add(lblCHBCutoff)
        tabCHBGenSet.Controls.Add(txtCHBBypass)
        tabCHBGenSet.Controls.Add(txtCHBCutoff)
        tabCHBGenSet.Controls.Add(lblCHBBypass)
        tabCHBGenSet.Location = New System.Drawing.Point(4, 22)
        tabCHBGenSet.Name = "tabCHBGenSet"
        tabCHBGenSet.Padding = New System.Windows.Forms.Padding(3)
        tabCHBGenSet.Size = New System.Drawing.Size(102, 319)
        tabCHBGenSet.TabIndex = 1
        tabCHBGenSet.Text = "Ch B"
        radCHBHighSpeed.AutoCheck = False
        radCHBHighSpeed.AutoSize = True
        radCHBHighSpeed.Enabled = False
        radCHBHighSpeed.Location = New System.Drawing.Point(10, 130)
        radCHBHighSpeed.Name = "radCHBHighSpeed"
        radCHBHighSpeed.Size = New System.Drawing.Size(81, 17)
        radCHBHighSpeed.TabIndex = 45
        radCHBHighSpeed.TabStop = True
        radCHBHighSpeed.Text = "High Speed"
        radCHBHighSpeed.UseVisualStyleBackColor = True
        radCHBHighSpeed.Visible = False
        txtCHBFilterValue.Enabled = False
        txtCHBFilterValue.Location = New System.Drawing.Point(16, 181)
        txtCHBFilterValue.Name = "txtCHBFilterValue"
        txtCHBFilterValue.Size = New System.Drawing.Size(75, 20)
        txtCHBFilterValue.TabIndex = 35
        txtCHBFilterValue.Visible = False
        lblCHBFilterValue.AutoSize = True
        lblCHBFilterValue.Enabled = False
        lblCHBFilterValue.Location = New System.Drawing.Point(14, 165)
        lblCHBFilterValue.Name = "lblCHBFilterValue"
        lblCHBFilterValue.Size = New System.Drawing.Size(59, 13)
        lblCHBFilterValue.TabIndex = 36
        lblCHBFilterValue.Text = "Filter Value"
        lblCHBFilterValue.Visible = False
        lblCHBCutoff.AutoSize = True
        lblCHBCutoff.Enabled = False
        lblCHBCutoff.Location = New System.Drawing.Point(16, 244)
        lblCHBCutoff.Name = "lblCHBCutoff"
        lblCHBCutoff.Size = New System.Drawing.Size(65, 13)
        lblCHBCutoff.TabIndex = 40
        lblCHBCutoff.Text = "Cutoff Value"
        lblCHBCutoff.Visible = False
        txtCHBBypass.Enabled = False
        txtCHBBypass.Location = New System.Drawing.Point(16, 219)
        txtCHBBypass.Name = "txtCHBBypass"
        txtCHBBypass.Size = New System.Drawing.Size(75, 20)
        txtCHBBypass.TabIndex = 37
        txtCHBBypass.Visible = False
        txtCHBCutoff.Enabled = False
        txtCHBCutoff.Location = New System.Drawing.Point(12, 259)
        txtCHBCutoff.Name = "txtCHBCutoff"
        txtCHBCutoff.Size = New System.Drawing.Size(75, 20)
        txtCHBCutoff.TabIndex = 39
        txtCHBCutoff.Visible = False
        lblCHBBypass.AutoSize = True
        lblCHBBypass.Enabled = False
        lblCHBBypass.Location = New System.Drawing.Point(16, 203)
        lblCHBBypass.Name = "lblCHBBypass"
        lblCHBBypass.Size = New System.Drawing.Size(71, 13)
        lblCHBBypass.TabIndex = 38
        lblCHBBypass.Text = "Bypass Value"
        lblCHBBypass.Visible = False
        butSetFactDefs.Location = New System.Drawing.Point(10, 385)
        butSetFactDefs.Name = "butSetFactDefs"
        butSetFactDefs.Size = New System.Drawing.Size(110, 35)
        butSetFactDefs.TabIndex = 0
        butSetFactDefs.Text = "Reset Meter Factory Defaults"
        butSetFactDefs.UseVisualStyleBackColor = True
        Label69.AutoSize = True
        Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label69.Location = New System.Drawing.Point(350, 15)
        Label69.Name = "Label69"
        Label69.Size = New System.Drawing.Size(68, 13)
        Label69.TabIndex = 35
        Label69.Text = "User Menu"
        Label174.AutoSize = True
        Label174.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label174.Location = New System.Drawing.Point(15, 15)
        Label174.Name = "Label174"
        Label174.Size = New System.Drawing.Size(51, 13)
        Label174.TabIndex = 19
        Label174.Text = "General"
        lblSelect.AutoSize = True
        lblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblSelect.Location = New System.Drawing.Point(145, 15)
        lblSelect.Name = "lblSelect"
        lblSelect.Size = New System.Drawing.Size(78, 13)
        lblSelect.TabIndex = 23
        lblSelect.Text = "Select Menu"
        panSelectMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        panSelectMenu.Controls.Add(tabFunction)
        panSelectMenu.Controls.Add(tabMultiAout)
        panSelectMenu.Controls.Add(lblAoutControl)
        panSelectMenu.Controls.Add(Label62)
        panSelectMenu.Controls.Add(panAoutControl)
        panSelectMenu.Controls.Add(lblFunction)
        panSelectMenu.Controls.Add(panFunction)
        panSelectMenu.Location = New System.Drawing.Point(130, 25)
        panSelectMenu.Name = "panSelectMenu"
        panSelectMenu.Size = New System.Drawing.Size(190, 395)
        panSelectMenu.TabIndex = 22
        tabFunction.Controls.Add(tabCHAFunction)
        tabFunction.Controls.Add(tabCHBFunction)
        tabFunction.Controls.Add(tabMath)
        tabFunction.Location = New System.Drawing.Point(10, 144)
        tabFunction.Name = "tabFunction"
        tabFunction.SelectedIndex = 0
        tabFunction.Size = New System.Drawing.Size(165, 134)
        tabFunction.TabIndex = 36
        tabFunction.Tag = ""
        tabCHAFunction.BackColor = System.Drawing.SystemColors.Control
        tabCHAFunction.Controls.Add(lblCHAExponent)
        tabCHAFunction.Controls.Add(Label24)
        tabCHAFunction.Controls.Add(lblCHALength)
        tabCHAFunction.Controls.Add(lblCHADiameter)
        tabCHAFunction.Location = New System.Drawing.Point(4, 22)
        tabCHAFunction.Name = "tabCHAFunction"
        tabCHAFunction.Padding = New System.Windows.Forms.Padding(3)
        tabCHAFunction.Size = New System.Drawing.Size(157, 108)
        tabCHAFunction.TabIndex = 0
        tabCHAFunction.Text = "Ch A"
        lblCHAExponent.AutoSize = True
        lblCHAExponent.Location = New System.Drawing.Point(18, 55)
        lblCHAExponent.Name = "lblCHAExponent"
        lblCHAExponent.Size = New System.Drawing.Size(52, 13)
        lblCHAExponent.TabIndex = 39
        lblCHAExponent.Text = "Exponent"
        lblCHAExponent.Visible = False
        Label24.AutoSize = True
        Label24.Location = New System.Drawing.Point(15, 5)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(124, 13)
        Label24.TabIndex = 36
        Label24.Text = "Signal Input Conditioning"
        lblCHALength.AutoSize = True
        lblCHALength.Location = New System.Drawing.Point(8, 85)
        lblCHALength.Name = "lblCHALength"
        lblCHALength.Size = New System.Drawing.Size(40, 13)
        lblCHALength.TabIndex = 35
        lblCHALength.Text = "Length"
        lblCHALength.Visible = False
        lblCHADiameter.AutoSize = True
        lblCHADiameter.Location = New System.Drawing.Point(8, 55)
        lblCHADiameter.Name = "lblCHADiameter"
        lblCHADiameter.Size = New System.Drawing.Size(49, 13)
        lblCHADiameter.TabIndex = 33
        lblCHADiameter.Text = "Diameter"
        lblCHADiameter.Visible = False
        tabCHBFunction.BackColor = System.Drawing.SystemColors.Control
        tabCHBFunction.Controls.Add(chkCHBInchCm)
        tabCHBFunction.Controls.Add(lblCHBExponent)
        tabCHBFunction.Controls.Add(txtCHBExponent)
        tabCHBFunction.Controls.Add(cboCHBFunction)
        tabCHBFunction.Controls.Add(Label38)
        tabCHBFunction.Controls.Add(lblCHBLength)
        tabCHBFunction.Controls.Add(txtCHBLength)
        tabCHBFunction.Controls.Add(lblCHBDiameter)
        tabCHBFunction.Controls.Add(txtCHBDiameter)
        tabCHBFunction.Location = New System.Drawing.Point(4, 22)
        tabCHBFunction.Name = "tabCHBFunction"
        tabCHBFunction.Padding = New System.Windows.Forms.Padding(3)
        tabCHBFunction.Size = New System.Drawing.Size(157, 108)
        tabCHBFunction.TabIndex = 1
        tabCHBFunction.Text = "Ch B"
        chkCHBInchCm.AutoCheck = False
        chkCHBInchCm.AutoSize = True
        chkCHBInchCm.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        chkCHBInchCm.Location = New System.Drawing.Point(118, 55)
        chkCHBInchCm.Name = "chkCHBInchCm"
        chkCHBInchCm.Size = New System.Drawing.Size(32, 31)
        chkCHBInchCm.TabIndex = 40
        chkCHBInchCm.Text = "Inch"
        chkCHBInchCm.TextAlign = System.Drawing.ContentAlignment.TopCenter
        chkCHBInchCm.UseVisualStyleBackColor = True
        lblCHBExponent.AutoSize = True
        lblCHBExponent.Enabled = False
        lblCHBExponent.Location = New System.Drawing.Point(18, 55)
        lblCHBExponent.Name = "lblCHBExponent"
        lblCHBExponent.Size = New System.Drawing.Size(52, 13)
        lblCHBExponent.TabIndex = 39
        lblCHBExponent.Text = "Exponent"
        lblCHBExponent.Visible = False
        txtCHBExponent.Enabled = False
        txtCHBExponent.Location = New System.Drawing.Point(73, 50)
        txtCHBExponent.Name = "txtCHBExponent"
        txtCHBExponent.Size = New System.Drawing.Size(65, 20)
        txtCHBExponent.TabIndex = 38
        txtCHBExponent.Visible = False
        cboCHBFunction.FormattingEnabled = True
        cboCHBFunction.Items.AddRange(New Object() {"Linear", "Square Root", "Prog Exponent", "RHT"})
        cboCHBFunction.Location = New System.Drawing.Point(18, 20)
        cboCHBFunction.Name = "cboCHBFunction"
        cboCHBFunction.Size = New System.Drawing.Size(120, 21)
        cboCHBFunction.TabIndex = 37
        cboCHBFunction.Tag = "2"
        Label38.AutoSize = True
        Label38.Location = New System.Drawing.Point(15, 5)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(124, 13)
        Label38.TabIndex = 36
        Label38.Text = "Signal Input Conditioning"
        lblCHBLength.AutoSize = True
        lblCHBLength.Enabled = False
        lblCHBLength.Location = New System.Drawing.Point(8, 85)
        lblCHBLength.Name = "lblCHBLength"
        lblCHBLength.Size = New System.Drawing.Size(40, 13)
        lblCHBLength.TabIndex = 35
        lblCHBLength.Text = "Length"
        lblCHBLength.Visible = False
        txtCHBLength.Enabled = False
        txtCHBLength.Location = New System.Drawing.Point(58, 80)
        txtCHBLength.Name = "txtCHBLength"
        txtCHBLength.Size = New System.Drawing.Size(50, 20)
        txtCHBLength.TabIndex = 34
        txtCHBLength.Visible = False
        lblCHBDiameter.AutoSize = True
        lblCHBDiameter.Enabled = False
        lblCHBDiameter.Location = New System.Drawing.Point(8, 55)
        lblCHBDiameter.Name = "lblCHBDiameter"
        lblCHBDiameter.Size = New System.Drawing.Size(49, 13)
        lblCHBDiameter.TabIndex = 33
        lblCHBDiameter.Text = "Diameter"
        lblCHBDiameter.Visible = False
        txtCHBDiameter.Enabled = False
        txtCHBDiameter.Location = New System.Drawing.Point(58, 50)
        txtCHBDiameter.Name = "txtCHBDiameter"
        txtCHBDiameter.Size = New System.Drawing.Size(50, 20)
        txtCHBDiameter.TabIndex = 32
        txtCHBDiameter.Visible = False
        tabMath.BackColor = System.Drawing.SystemColors.Control
        tabMath.Controls.Add(txtFactor)
        tabMath.Controls.Add(txtAdder)
        tabMath.Controls.Add(Label36)
        tabMath.Controls.Add(Label35)
        tabMath.Controls.Add(cboMath)
        tabMath.Controls.Add(Label23)
        tabMath.Location = New System.Drawing.Point(4, 22)
        tabMath.Name = "tabMath"
        tabMath.Size = New System.Drawing.Size(157, 108)
        tabMath.TabIndex = 2
        tabMath.Text = "Ch C"
        txtFactor.Location = New System.Drawing.Point(65, 75)
        txtFactor.Name = "txtFactor"
        txtFactor.Size = New System.Drawing.Size(70, 20)
        txtFactor.TabIndex = 5
        txtAdder.Location = New System.Drawing.Point(65, 50)
        txtAdder.Name = "txtAdder"
        txtAdder.Size = New System.Drawing.Size(70, 20)
        txtAdder.TabIndex = 4
        Label36.AutoSize = True
        Label36.Location = New System.Drawing.Point(15, 55)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(35, 13)
        Label36.TabIndex = 3
        Label36.Text = "Adder"
        Label35.AutoSize = True
        Label35.Location = New System.Drawing.Point(15, 80)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(37, 13)
        Label35.TabIndex = 2
        Label35.Text = "Factor"
        cboMath.FormattingEnabled = True
        cboMath.Items.AddRange(New Object() {"Sum", "Difference", "Absolute Difference", "Average", "Multiplication", "Division", "Maximum of A or B", "Minimum of A or B", "Draw", "Weighted Average", "Ratio", "Concentration"})
        cboMath.Location = New System.Drawing.Point(15, 20)
        cboMath.Name = "cboMath"
    End Sub

End Class
