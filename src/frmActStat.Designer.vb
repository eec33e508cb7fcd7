<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActStat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrStatusTime = New System.Windows.Forms.Timer(Me.components)
        Me.butActStat = New System.Windows.Forms.Button()
        Me.txtActStatus = New System.Windows.Forms.TextBox()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butTryAgain = New System.Windows.Forms.Button()
        Me.butCloseStat = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tmrStatusTime
        '
        Me.tmrStatusTime.Interval = 10
        '
        'butActStat
        '
        Me.butActStat.Location = New System.Drawing.Point(100, 80)
        Me.butActStat.Name = "butActStat"
        Me.butActStat.Size = New System.Drawing.Size(105, 23)
        Me.butActStat.TabIndex = 1
        Me.butActStat.Text = "Close Status"
        Me.butActStat.UseVisualStyleBackColor = True
        Me.butActStat.Visible = False
        '
        'txtActStatus
        '
        Me.txtActStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtActStatus.Location = New System.Drawing.Point(15, 15)
        Me.txtActStatus.Multiline = True
        Me.txtActStatus.Name = "txtActStatus"
        Me.txtActStatus.ReadOnly = True
        Me.txtActStatus.Size = New System.Drawing.Size(285, 55)
        Me.txtActStatus.TabIndex = 2
        Me.txtActStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(35, 80)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(80, 23)
        Me.butOK.TabIndex = 3
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        Me.butOK.Visible = False
        '
        'butCancel
        '
        Me.butCancel.Location = New System.Drawing.Point(200, 80)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 23)
        Me.butCancel.TabIndex = 4
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        Me.butCancel.Visible = False
        '
        'butTryAgain
        '
        Me.butTryAgain.Location = New System.Drawing.Point(200, 80)
        Me.butTryAgain.Name = "butTryAgain"
        Me.butTryAgain.Size = New System.Drawing.Size(75, 23)
        Me.butTryAgain.TabIndex = 5
        Me.butTryAgain.Text = "Try Again"
        Me.butTryAgain.UseVisualStyleBackColor = True
        '
        'butCloseStat
        '
        Me.butCloseStat.Location = New System.Drawing.Point(35, 80)
        Me.butCloseStat.Name = "butCloseStat"
        Me.butCloseStat.Size = New System.Drawing.Size(80, 23)
        Me.butCloseStat.TabIndex = 6
        Me.butCloseStat.Text = "Close Status"
        Me.butCloseStat.UseVisualStyleBackColor = True
        Me.butCloseStat.Visible = False
        '
        'frmActStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 115)
        Me.ControlBox = False
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.txtActStatus)
        Me.Controls.Add(Me.butActStat)
        Me.Controls.Add(Me.butTryAgain)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.butCloseStat)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActStat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Status"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrStatusTime As System.Windows.Forms.Timer
    Friend WithEvents butActStat As System.Windows.Forms.Button
    Friend WithEvents txtActStatus As System.Windows.Forms.TextBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butTryAgain As System.Windows.Forms.Button
    Friend WithEvents butCloseStat As System.Windows.Forms.Button
End Class
