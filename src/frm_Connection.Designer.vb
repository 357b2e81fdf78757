<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Connection
    Inherits System.Windows.Forms.Form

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
        Me.l_Port = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'l_Port
        '
        Me.l_Port.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_Port.Name = "l_Port"
        Me.l_Port.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_Connection
        '
        Me.ClientSize = New System.Drawing.Size(260, 60)
        Me.Controls.Add(Me.l_Port)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_Connection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents l_Port As Label
End Class
