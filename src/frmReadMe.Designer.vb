<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadMe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadMe))
        Me.rtbReadMe = New System.Windows.Forms.RichTextBox()
        Me.chkNoShow = New System.Windows.Forms.CheckBox()
        Me.btnDismiss = New System.Windows.Forms.Button()
        Me.txtRestoreReadMe = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtbReadMe
        '
        Me.rtbReadMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbReadMe.Location = New System.Drawing.Point(12, 21)
        Me.rtbReadMe.Name = "rtbReadMe"
        Me.rtbReadMe.Size = New System.Drawing.Size(680, 297)
        Me.rtbReadMe.TabIndex = 0
        Me.rtbReadMe.Text = resources.GetString("rtbReadMe.Text")
        '
        'chkNoShow
        '
        Me.chkNoShow.AutoSize = True
        Me.chkNoShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoShow.Location = New System.Drawing.Point(3, 3)
        Me.chkNoShow.Name = "chkNoShow"
        Me.chkNoShow.Size = New System.Drawing.Size(115, 17)
        Me.chkNoShow.TabIndex = 1
        Me.chkNoShow.Text = "Do not show again"
        Me.chkNoShow.UseVisualStyleBackColor = True
        '
        'btnDismiss
        '
        Me.btnDismiss.Location = New System.Drawing.Point(180, 3)
        Me.btnDismiss.Name = "btnDismiss"
        Me.btnDismiss.Size = New System.Drawing.Size(75, 23)
        Me.btnDismiss.TabIndex = 2
        Me.btnDismiss.Text = "Dismiss"
        Me.btnDismiss.UseVisualStyleBackColor = True
        '
        'txtRestoreReadMe
        '
        Me.txtRestoreReadMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRestoreReadMe.Location = New System.Drawing.Point(3, 26)
        Me.txtRestoreReadMe.Multiline = True
        Me.txtRestoreReadMe.Name = "txtRestoreReadMe"
        Me.txtRestoreReadMe.Size = New System.Drawing.Size(149, 61)
        Me.txtRestoreReadMe.TabIndex = 3
        Me.txtRestoreReadMe.Text = "Can be restored by selecting" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Gear Engineering" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "H" &
    "elp" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Restore ReadMe"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkNoShow)
        Me.Panel1.Controls.Add(Me.btnDismiss)
        Me.Panel1.Controls.Add(Me.txtRestoreReadMe)
        Me.Panel1.Location = New System.Drawing.Point(238, 344)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(264, 108)
        Me.Panel1.TabIndex = 4
        '
        'frmReadMe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 471)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.rtbReadMe)
        Me.Name = "frmReadMe"
        Me.Text = "Read Me"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbReadMe As System.Windows.Forms.RichTextBox
    Friend WithEvents chkNoShow As System.Windows.Forms.CheckBox
    Friend WithEvents btnDismiss As System.Windows.Forms.Button
    Friend WithEvents txtRestoreReadMe As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
