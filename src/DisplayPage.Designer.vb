<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplayPage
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
    Me.Panel3 = New System.Windows.Forms.Panel()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.SuspendLayout()
    '
    'Panel3
    '
    Me.Panel3.BackColor = System.Drawing.Color.Black
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel3.Location = New System.Drawing.Point(5, 0)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(192, 96)
    Me.Panel3.TabIndex = 8
    '
    'Panel2
    '
    Me.Panel2.BackColor = System.Drawing.Color.Transparent
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
    Me.Panel2.Location = New System.Drawing.Point(197, 0)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(5, 96)
    Me.Panel2.TabIndex = 7
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.Transparent
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(5, 96)
    Me.Panel1.TabIndex = 6
    '
    'DisplayPage
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.Panel3)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.Panel1)
    Me.MaximumSize = New System.Drawing.Size(202, 96)
    Me.MinimumSize = New System.Drawing.Size(202, 96)
    Me.Name = "DisplayPage"
    Me.Size = New System.Drawing.Size(202, 96)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Panel3 As Panel
  Friend WithEvents Panel2 As Panel
  Friend WithEvents Panel1 As Panel
End Class
