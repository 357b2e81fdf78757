<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplayLayout_LocoFunction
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
        Me.l_Header = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'l_Header
        '
        Me.l_Header.BackColor = System.Drawing.Color.Black
        Me.l_Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.l_Header.Font = New System.Drawing.Font("Consolas", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_Header.ForeColor = System.Drawing.Color.Gold
        Me.l_Header.Location = New System.Drawing.Point(0, 0)
        Me.l_Header.Name = "l_Header"
        Me.l_Header.Size = New System.Drawing.Size(192, 32)
        Me.l_Header.TabIndex = 24
        Me.l_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DisplayLayout_LocoFunction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.l_Header)
        Me.Name = "DisplayLayout_LocoFunction"
        Me.Size = New System.Drawing.Size(192, 96)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents l_Header As Label
End Class
