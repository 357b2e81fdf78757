<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DisplayLayout_Medium
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l_Unit_Extra = New System.Windows.Forms.Label()
        Me.p_Right = New System.Windows.Forms.Panel()
        Me.l_Unit = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.l_Value = New System.Windows.Forms.Label()
        Me.p_Left = New System.Windows.Forms.Panel()
        Me.l_Sign = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.p_Border_Left = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.l_SubValue = New System.Windows.Forms.Label()
        Me.l_SubLabel = New System.Windows.Forms.Label()
        Me.l_Header = New System.Windows.Forms.Label()
        Me.p_Right.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.p_Left.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'l_Unit_Extra
        '
        Me.l_Unit_Extra.Dock = System.Windows.Forms.DockStyle.Top
        Me.l_Unit_Extra.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_Unit_Extra.Location = New System.Drawing.Point(0, 0)
        Me.l_Unit_Extra.Name = "l_Unit_Extra"
        Me.l_Unit_Extra.Size = New System.Drawing.Size(35, 16)
        Me.l_Unit_Extra.TabIndex = 2
        Me.l_Unit_Extra.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'p_Right
        '
        Me.p_Right.Controls.Add(Me.l_Unit)
        Me.p_Right.Controls.Add(Me.l_Unit_Extra)
        Me.p_Right.Dock = System.Windows.Forms.DockStyle.Right
        Me.p_Right.Location = New System.Drawing.Point(157, 0)
        Me.p_Right.Name = "p_Right"
        Me.p_Right.Size = New System.Drawing.Size(35, 48)
        Me.p_Right.TabIndex = 1
        '
        'l_Unit
        '
        Me.l_Unit.Dock = System.Windows.Forms.DockStyle.Top
        Me.l_Unit.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_Unit.Location = New System.Drawing.Point(0, 16)
        Me.l_Unit.Name = "l_Unit"
        Me.l_Unit.Size = New System.Drawing.Size(35, 16)
        Me.l_Unit.TabIndex = 3
        Me.l_Unit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.l_Value)
        Me.Panel1.Controls.Add(Me.p_Left)
        Me.Panel1.Controls.Add(Me.p_Right)
        Me.Panel1.Controls.Add(Me.p_Border_Left)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.Color.Gold
        Me.Panel1.Location = New System.Drawing.Point(0, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 48)
        Me.Panel1.TabIndex = 10
        '
        'l_Value
        '
        Me.l_Value.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_Value.Font = New System.Drawing.Font("Consolas", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_Value.Location = New System.Drawing.Point(6, 0)
        Me.l_Value.Name = "l_Value"
        Me.l_Value.Size = New System.Drawing.Size(151, 48)
        Me.l_Value.TabIndex = 3
        Me.l_Value.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'p_Left
        '
        Me.p_Left.Controls.Add(Me.l_Sign)
        Me.p_Left.Controls.Add(Me.Panel3)
        Me.p_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.p_Left.Location = New System.Drawing.Point(6, 0)
        Me.p_Left.Name = "p_Left"
        Me.p_Left.Size = New System.Drawing.Size(0, 48)
        Me.p_Left.TabIndex = 2
        '
        'l_Sign
        '
        Me.l_Sign.Dock = System.Windows.Forms.DockStyle.Top
        Me.l_Sign.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_Sign.Location = New System.Drawing.Point(0, 16)
        Me.l_Sign.Name = "l_Sign"
        Me.l_Sign.Size = New System.Drawing.Size(0, 16)
        Me.l_Sign.TabIndex = 1
        Me.l_Sign.Text = "-"
        Me.l_Sign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(0, 16)
        Me.Panel3.TabIndex = 0
        '
        'p_Border_Left
        '
        Me.p_Border_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.p_Border_Left.Location = New System.Drawing.Point(0, 0)
        Me.p_Border_Left.Name = "p_Border_Left"
        Me.p_Border_Left.Size = New System.Drawing.Size(6, 48)
        Me.p_Border_Left.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Controls.Add(Me.l_SubValue)
        Me.Panel2.Controls.Add(Me.l_SubLabel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(0, 80)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(192, 16)
        Me.Panel2.TabIndex = 11
        '
        'l_SubValue
        '
        Me.l_SubValue.Dock = System.Windows.Forms.DockStyle.Right
        Me.l_SubValue.Font = New System.Drawing.Font("Consolas", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_SubValue.ForeColor = System.Drawing.Color.Gold
        Me.l_SubValue.Location = New System.Drawing.Point(102, 0)
        Me.l_SubValue.Name = "l_SubValue"
        Me.l_SubValue.Size = New System.Drawing.Size(90, 16)
        Me.l_SubValue.TabIndex = 1
        '
        'l_SubLabel
        '
        Me.l_SubLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.l_SubLabel.Font = New System.Drawing.Font("Consolas", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_SubLabel.ForeColor = System.Drawing.Color.Gold
        Me.l_SubLabel.Location = New System.Drawing.Point(0, 0)
        Me.l_SubLabel.Name = "l_SubLabel"
        Me.l_SubLabel.Size = New System.Drawing.Size(90, 16)
        Me.l_SubLabel.TabIndex = 0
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
        Me.l_Header.TabIndex = 9
        Me.l_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DisplayLayout_Medium
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.l_Header)
        Me.MaximumSize = New System.Drawing.Size(192, 96)
        Me.MinimumSize = New System.Drawing.Size(192, 96)
        Me.Name = "DisplayLayout_Medium"
        Me.Size = New System.Drawing.Size(192, 96)
        Me.p_Right.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.p_Left.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents l_Unit_Extra As Label
    Friend WithEvents p_Right As Panel
    Friend WithEvents l_Unit As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents l_Value As Label
    Friend WithEvents p_Left As Panel
    Friend WithEvents l_Sign As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents p_Border_Left As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents l_SubValue As Label
    Friend WithEvents l_SubLabel As Label
    Friend WithEvents l_Header As Label
End Class
