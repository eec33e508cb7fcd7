<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MVPassword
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panPW123 = New System.Windows.Forms.Panel()
        Me.butUnlock = New System.Windows.Forms.Button()
        Me.txtPassword_3 = New System.Windows.Forms.TextBox()
        Me.txtPassword_2 = New System.Windows.Forms.TextBox()
        Me.txtPassword_1 = New System.Windows.Forms.TextBox()
        Me.lblPW3 = New System.Windows.Forms.Label()
        Me.lblPW2 = New System.Windows.Forms.Label()
        Me.lblPW1 = New System.Windows.Forms.Label()
        Me.txtPWStatus = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.butQuit = New System.Windows.Forms.Button()
        Me.ttpPassWord = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPWTotal = New System.Windows.Forms.Label()
        Me.lblPWGTotal = New System.Windows.Forms.Label()
        Me.txtPassword_Tot = New System.Windows.Forms.TextBox()
        Me.txtPassword_GTot = New System.Windows.Forms.TextBox()
        Me.panPW123.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(45, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(307, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Password to Send Meter Data"
        '
        'panPW123
        '
        Me.panPW123.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPW123.Controls.Add(Me.txtPassword_GTot)
        Me.panPW123.Controls.Add(Me.txtPassword_Tot)
        Me.panPW123.Controls.Add(Me.lblPWGTotal)
        Me.panPW123.Controls.Add(Me.lblPWTotal)
        Me.panPW123.Controls.Add(Me.butUnlock)
        Me.panPW123.Controls.Add(Me.txtPassword_3)
        Me.panPW123.Controls.Add(Me.txtPassword_2)
        Me.panPW123.Controls.Add(Me.txtPassword_1)
        Me.panPW123.Controls.Add(Me.lblPW3)
        Me.panPW123.Controls.Add(Me.lblPW2)
        Me.panPW123.Controls.Add(Me.lblPW1)
        Me.panPW123.Location = New System.Drawing.Point(30, 55)
        Me.panPW123.Name = "panPW123"
        Me.panPW123.Size = New System.Drawing.Size(340, 110)
        Me.panPW123.TabIndex = 1
        '
        'butUnlock
        '
        Me.butUnlock.Location = New System.Drawing.Point(245, 30)
        Me.butUnlock.Name = "butUnlock"
        Me.butUnlock.Size = New System.Drawing.Size(65, 40)
        Me.butUnlock.TabIndex = 10
        Me.butUnlock.Text = "Temporary Unlock"
        Me.butUnlock.UseVisualStyleBackColor = True
        '
        'txtPassword_3
        '
        Me.txtPassword_3.Location = New System.Drawing.Point(125, 70)
        Me.txtPassword_3.Name = "txtPassword_3"
        Me.txtPassword_3.Size = New System.Drawing.Size(90, 20)
        Me.txtPassword_3.TabIndex = 6
        '
        'txtPassword_2
        '
        Me.txtPassword_2.Location = New System.Drawing.Point(125, 40)
        Me.txtPassword_2.Name = "txtPassword_2"
        Me.txtPassword_2.Size = New System.Drawing.Size(90, 20)
        Me.txtPassword_2.TabIndex = 5
        '
        'txtPassword_1
        '
        Me.txtPassword_1.Location = New System.Drawing.Point(125, 10)
        Me.txtPassword_1.Name = "txtPassword_1"
        Me.txtPassword_1.Size = New System.Drawing.Size(90, 20)
        Me.txtPassword_1.TabIndex = 4
        '
        'lblPW3
        '
        Me.lblPW3.AutoSize = True
        Me.lblPW3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPW3.Location = New System.Drawing.Point(20, 75)
        Me.lblPW3.Name = "lblPW3"
        Me.lblPW3.Size = New System.Drawing.Size(78, 16)
        Me.lblPW3.TabIndex = 3
        Me.lblPW3.Text = "Password 3"
        '
        'lblPW2
        '
        Me.lblPW2.AutoSize = True
        Me.lblPW2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPW2.Location = New System.Drawing.Point(20, 45)
        Me.lblPW2.Name = "lblPW2"
        Me.lblPW2.Size = New System.Drawing.Size(78, 16)
        Me.lblPW2.TabIndex = 2
        Me.lblPW2.Text = "Password 2"
        '
        'lblPW1
        '
        Me.lblPW1.AutoSize = True
        Me.lblPW1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPW1.Location = New System.Drawing.Point(20, 15)
        Me.lblPW1.Name = "lblPW1"
        Me.lblPW1.Size = New System.Drawing.Size(78, 16)
        Me.lblPW1.TabIndex = 1
        Me.lblPW1.Text = "Password 1"
        '
        'txtPWStatus
        '
        Me.txtPWStatus.Location = New System.Drawing.Point(80, 180)
        Me.txtPWStatus.Name = "txtPWStatus"
        Me.txtPWStatus.Size = New System.Drawing.Size(225, 20)
        Me.txtPWStatus.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(30, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Status"
        '
        'butQuit
        '
        Me.butQuit.Location = New System.Drawing.Point(320, 180)
        Me.butQuit.Name = "butQuit"
        Me.butQuit.Size = New System.Drawing.Size(49, 23)
        Me.butQuit.TabIndex = 7
        Me.butQuit.Text = "Quit"
        Me.butQuit.UseVisualStyleBackColor = True
        '
        'ttpPassWord
        '
        Me.ttpPassWord.IsBalloon = True
        '
        'lblPWTotal
        '
        Me.lblPWTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPWTotal.Location = New System.Drawing.Point(20, 35)
        Me.lblPWTotal.Name = "lblPWTotal"
        Me.lblPWTotal.Size = New System.Drawing.Size(75, 35)
        Me.lblPWTotal.TabIndex = 11
        Me.lblPWTotal.Text = "Total Password"
        Me.lblPWTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPWTotal.Visible = False
        '
        'lblPWGTotal
        '
        Me.lblPWGTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPWGTotal.Location = New System.Drawing.Point(20, 35)
        Me.lblPWGTotal.Name = "lblPWGTotal"
        Me.lblPWGTotal.Size = New System.Drawing.Size(80, 35)
        Me.lblPWGTotal.TabIndex = 12
        Me.lblPWGTotal.Text = "Grand Total Password"
        Me.lblPWGTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPWGTotal.Visible = False
        '
        'txtPassword_Tot
        '
        Me.txtPassword_Tot.Location = New System.Drawing.Point(125, 40)
        Me.txtPassword_Tot.Name = "txtPassword_Tot"
        Me.txtPassword_Tot.Size = New System.Drawing.Size(90, 20)
        Me.txtPassword_Tot.TabIndex = 13
        Me.txtPassword_Tot.Visible = False
        '
        'txtPassword_GTot
        '
        Me.txtPassword_GTot.Location = New System.Drawing.Point(125, 40)
        Me.txtPassword_GTot.Name = "txtPassword_GTot"
        Me.txtPassword_GTot.Size = New System.Drawing.Size(90, 20)
        Me.txtPassword_GTot.TabIndex = 14
        Me.txtPassword_GTot.Visible = False
        '
        'MVPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.butQuit)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtPWStatus)
        Me.Controls.Add(Me.panPW123)
        Me.Controls.Add(Me.Label1)
        Me.Name = "MVPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password Override"
        Me.panPW123.ResumeLayout(False)
        Me.panPW123.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panPW123 As System.Windows.Forms.Panel
    Friend WithEvents lblPW1 As System.Windows.Forms.Label
    Friend WithEvents txtPassword_3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword_1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPW3 As System.Windows.Forms.Label
    Friend WithEvents lblPW2 As System.Windows.Forms.Label
    Friend WithEvents txtPWStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents butQuit As System.Windows.Forms.Button
    Friend WithEvents butUnlock As System.Windows.Forms.Button
    Friend WithEvents ttpPassWord As System.Windows.Forms.ToolTip
    Friend WithEvents lblPWGTotal As System.Windows.Forms.Label
    Friend WithEvents lblPWTotal As System.Windows.Forms.Label
    Friend WithEvents txtPassword_GTot As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword_Tot As System.Windows.Forms.TextBox
End Class
