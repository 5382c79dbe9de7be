<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
    Inherits DevComponents.DotNetBar.Office2007Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.xProductName = New System.Windows.Forms.Label
        Me.xVersion = New System.Windows.Forms.Label
        Me.xDescription = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'xProductName
        '
        Me.xProductName.Location = New System.Drawing.Point(12, 12)
        Me.xProductName.Name = "xProductName"
        Me.xProductName.Size = New System.Drawing.Size(300, 20)
        '
        'xVersion
        '
        Me.xVersion.Location = New System.Drawing.Point(12, 36)
        Me.xVersion.Name = "xVersion"
        Me.xVersion.Size = New System.Drawing.Size(300, 20)
        '
        'xDescription
        '
        Me.xDescription.Location = New System.Drawing.Point(12, 60)
        Me.xDescription.Name = "xDescription"
        Me.xDescription.Size = New System.Drawing.Size(300, 40)
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(237, 105)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        '
        'FrmAbout
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(324, 142)
        Me.Controls.Add(Me.xProductName)
        Me.Controls.Add(Me.xVersion)
        Me.Controls.Add(Me.xDescription)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xProductName As System.Windows.Forms.Label
    Friend WithEvents xVersion As System.Windows.Forms.Label
    Friend WithEvents xDescription As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
