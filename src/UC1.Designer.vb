<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC1
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.frmEmailAddress = New System.Windows.Forms.GroupBox()
        Me.txtEmailToSubject = New System.Windows.Forms.TextBox()
        Me.C1SuperLabel2 = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.C1SuperLabel1 = New C1.Win.C1SuperTooltip.C1SuperLabel()
        Me.cmdTo = New C1.Win.C1Input.C1Button()
        Me.txtEmailTo = New System.Windows.Forms.TextBox()
        Me.frmOptions = New System.Windows.Forms.GroupBox()
        Me.chkDeleteAfterSend = New System.Windows.Forms.CheckBox()
        Me.txtLimitCount = New System.Windows.Forms.TextBox()
        Me.chkSendAllReminders = New System.Windows.Forms.CheckBox()
        Me.chkLimitWanted = New System.Windows.Forms.CheckBox()
        Me.chkHighImportance = New System.Windows.Forms.CheckBox()
        Me.lblCharacters = New System.Windows.Forms.Label()
        Me.frmEmailAddress.SuspendLayout()
        Me.frmOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmEmailAddress
        '
        Me.frmEmailAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.frmEmailAddress.Controls.Add(Me.txtEmailToSubject)
        Me.frmEmailAddress.Controls.Add(Me.C1SuperLabel2)
        Me.frmEmailAddress.Controls.Add(Me.C1SuperLabel1)
        Me.frmEmailAddress.Controls.Add(Me.cmdTo)
        Me.frmEmailAddress.Controls.Add(Me.txtEmailTo)
        Me.frmEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmEmailAddress.Location = New System.Drawing.Point(10, 17)
        Me.frmEmailAddress.Name = "frmEmailAddress"
        Me.frmEmailAddress.Padding = New System.Windows.Forms.Padding(0)
        Me.frmEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmEmailAddress.Size = New System.Drawing.Size(461, 126)
        Me.frmEmailAddress.TabIndex = 4
        Me.frmEmailAddress.TabStop = False
        Me.frmEmailAddress.Text = "Email Options"
        '
        'txtEmailToSubject
        '
        Me.txtEmailToSubject.AcceptsReturn = True
        Me.txtEmailToSubject.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailToSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailToSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailToSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailToSubject.Location = New System.Drawing.Point(6, 96)
        Me.txtEmailToSubject.MaxLength = 0
        Me.txtEmailToSubject.Multiline = True
        Me.txtEmailToSubject.Name = "txtEmailToSubject"
        Me.txtEmailToSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailToSubject.Size = New System.Drawing.Size(323, 22)
        Me.txtEmailToSubject.TabIndex = 6
        '
        'C1SuperLabel2
        '
        Me.C1SuperLabel2.Location = New System.Drawing.Point(6, 73)
        Me.C1SuperLabel2.Name = "C1SuperLabel2"
        Me.C1SuperLabel2.Size = New System.Drawing.Size(415, 19)
        Me.C1SuperLabel2.TabIndex = 5
        Me.C1SuperLabel2.Text = "Email Subject (prepended to the original subject):"
        Me.C1SuperLabel2.UseMnemonic = True
        '
        'C1SuperLabel1
        '
        Me.C1SuperLabel1.Location = New System.Drawing.Point(6, 22)
        Me.C1SuperLabel1.Name = "C1SuperLabel1"
        Me.C1SuperLabel1.Size = New System.Drawing.Size(415, 18)
        Me.C1SuperLabel1.TabIndex = 4
        Me.C1SuperLabel1.Text = "Email Address where reminders are to be sent"
        Me.C1SuperLabel1.UseMnemonic = True
        '
        'cmdTo
        '
        Me.cmdTo.Location = New System.Drawing.Point(337, 41)
        Me.cmdTo.Name = "cmdTo"
        Me.cmdTo.Size = New System.Drawing.Size(115, 26)
        Me.cmdTo.TabIndex = 3
        Me.cmdTo.Text = "Choose Folder..."
        Me.cmdTo.UseVisualStyleBackColor = True
        Me.cmdTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'txtEmailTo
        '
        Me.txtEmailTo.AcceptsReturn = True
        Me.txtEmailTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailTo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailTo.Location = New System.Drawing.Point(6, 43)
        Me.txtEmailTo.MaxLength = 0
        Me.txtEmailTo.Multiline = True
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailTo.Size = New System.Drawing.Size(323, 22)
        Me.txtEmailTo.TabIndex = 2
        '
        'frmOptions
        '
        Me.frmOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.frmOptions.Controls.Add(Me.chkDeleteAfterSend)
        Me.frmOptions.Controls.Add(Me.txtLimitCount)
        Me.frmOptions.Controls.Add(Me.chkSendAllReminders)
        Me.frmOptions.Controls.Add(Me.chkLimitWanted)
        Me.frmOptions.Controls.Add(Me.chkHighImportance)
        Me.frmOptions.Controls.Add(Me.lblCharacters)
        Me.frmOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmOptions.Location = New System.Drawing.Point(10, 154)
        Me.frmOptions.Name = "frmOptions"
        Me.frmOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.frmOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmOptions.Size = New System.Drawing.Size(461, 112)
        Me.frmOptions.TabIndex = 5
        Me.frmOptions.TabStop = False
        Me.frmOptions.Text = "General Options"
        '
        'chkDeleteAfterSend
        '
        Me.chkDeleteAfterSend.AutoSize = True
        Me.chkDeleteAfterSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkDeleteAfterSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDeleteAfterSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteAfterSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeleteAfterSend.Location = New System.Drawing.Point(8, 87)
        Me.chkDeleteAfterSend.Name = "chkDeleteAfterSend"
        Me.chkDeleteAfterSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDeleteAfterSend.Size = New System.Drawing.Size(166, 17)
        Me.chkDeleteAfterSend.TabIndex = 10
        Me.chkDeleteAfterSend.Text = "Delete the email after sending"
        Me.chkDeleteAfterSend.UseVisualStyleBackColor = False
        '
        'txtLimitCount
        '
        Me.txtLimitCount.AcceptsReturn = True
        Me.txtLimitCount.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimitCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimitCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLimitCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimitCount.Location = New System.Drawing.Point(221, 63)
        Me.txtLimitCount.MaxLength = 0
        Me.txtLimitCount.Name = "txtLimitCount"
        Me.txtLimitCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimitCount.Size = New System.Drawing.Size(38, 20)
        Me.txtLimitCount.TabIndex = 3
        Me.txtLimitCount.Text = "99999"
        '
        'chkSendAllReminders
        '
        Me.chkSendAllReminders.AutoSize = True
        Me.chkSendAllReminders.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkSendAllReminders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSendAllReminders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSendAllReminders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSendAllReminders.Location = New System.Drawing.Point(8, 20)
        Me.chkSendAllReminders.Name = "chkSendAllReminders"
        Me.chkSendAllReminders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSendAllReminders.Size = New System.Drawing.Size(280, 17)
        Me.chkSendAllReminders.TabIndex = 0
        Me.chkSendAllReminders.Text = "Send email reminders for all flagged item popup alarms"
        Me.chkSendAllReminders.UseVisualStyleBackColor = False
        '
        'chkLimitWanted
        '
        Me.chkLimitWanted.AutoSize = True
        Me.chkLimitWanted.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkLimitWanted.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimitWanted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitWanted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLimitWanted.Location = New System.Drawing.Point(8, 64)
        Me.chkLimitWanted.Name = "chkLimitWanted"
        Me.chkLimitWanted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimitWanted.Size = New System.Drawing.Size(203, 17)
        Me.chkLimitWanted.TabIndex = 2
        Me.chkLimitWanted.Text = "Limit the number of characters sent to"
        Me.chkLimitWanted.UseVisualStyleBackColor = False
        '
        'chkHighImportance
        '
        Me.chkHighImportance.AutoSize = True
        Me.chkHighImportance.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkHighImportance.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHighImportance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHighImportance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHighImportance.Location = New System.Drawing.Point(8, 42)
        Me.chkHighImportance.Name = "chkHighImportance"
        Me.chkHighImportance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHighImportance.Size = New System.Drawing.Size(231, 17)
        Me.chkHighImportance.TabIndex = 1
        Me.chkHighImportance.Text = "Send all email reminders as high importance"
        Me.chkHighImportance.UseVisualStyleBackColor = False
        '
        'lblCharacters
        '
        Me.lblCharacters.AutoSize = True
        Me.lblCharacters.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblCharacters.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCharacters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCharacters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCharacters.Location = New System.Drawing.Point(263, 66)
        Me.lblCharacters.Name = "lblCharacters"
        Me.lblCharacters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCharacters.Size = New System.Drawing.Size(57, 13)
        Me.lblCharacters.TabIndex = 9
        Me.lblCharacters.Text = "characters"
        '
        'UC1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Controls.Add(Me.frmEmailAddress)
        Me.Controls.Add(Me.frmOptions)
        Me.Name = "UC1"
        Me.Size = New System.Drawing.Size(480, 400)
        Me.frmEmailAddress.ResumeLayout(False)
        Me.frmEmailAddress.PerformLayout()
        Me.frmOptions.ResumeLayout(False)
        Me.frmOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frmEmailAddress As System.Windows.Forms.GroupBox
    Friend WithEvents frmOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txtLimitCount As System.Windows.Forms.TextBox
    Friend WithEvents chkSendAllReminders As System.Windows.Forms.CheckBox
    Friend WithEvents chkLimitWanted As System.Windows.Forms.CheckBox
    Friend WithEvents chkHighImportance As System.Windows.Forms.CheckBox
    Friend WithEvents lblCharacters As System.Windows.Forms.Label
    Friend WithEvents cmdTo As C1.Win.C1Input.C1Button
    Friend WithEvents txtEmailTo As System.Windows.Forms.TextBox
    Friend WithEvents chkDeleteAfterSend As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmailToSubject As System.Windows.Forms.TextBox
    Friend WithEvents C1SuperLabel2 As C1.Win.C1SuperTooltip.C1SuperLabel
    Friend WithEvents C1SuperLabel1 As C1.Win.C1SuperTooltip.C1SuperLabel

End Class
