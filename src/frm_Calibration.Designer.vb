<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Calibration
  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Calibration))
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.gb_DCC = New System.Windows.Forms.GroupBox()
    Me.num_WheelRim_Factor = New System.Windows.Forms.NumericUpDown()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.cmd_Cancel = New System.Windows.Forms.Button()
    Me.cmd_Set = New System.Windows.Forms.Button()
    Me.gb_DCC.SuspendLayout()
    CType(Me.num_WheelRim_Factor, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Timer1
    '
    Me.Timer1.Interval = 500
    '
    'gb_DCC
    '
    resources.ApplyResources(Me.gb_DCC, "gb_DCC")
    Me.gb_DCC.BackColor = System.Drawing.SystemColors.Control
    Me.gb_DCC.Controls.Add(Me.num_WheelRim_Factor)
    Me.gb_DCC.Controls.Add(Me.Label1)
    Me.gb_DCC.Name = "gb_DCC"
    Me.gb_DCC.TabStop = False
    '
    'num_WheelRim_Factor
    '
    resources.ApplyResources(Me.num_WheelRim_Factor, "num_WheelRim_Factor")
    Me.num_WheelRim_Factor.Maximum = New Decimal(New Integer() {127, 0, 0, 0})
    Me.num_WheelRim_Factor.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
    Me.num_WheelRim_Factor.Name = "num_WheelRim_Factor"
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'cmd_Cancel
    '
    resources.ApplyResources(Me.cmd_Cancel, "cmd_Cancel")
    Me.cmd_Cancel.Name = "cmd_Cancel"
    Me.cmd_Cancel.UseVisualStyleBackColor = True
    '
    'cmd_Set
    '
    resources.ApplyResources(Me.cmd_Set, "cmd_Set")
    Me.cmd_Set.Name = "cmd_Set"
    Me.cmd_Set.UseVisualStyleBackColor = True
    '
    'frm_Calibration
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.cmd_Cancel)
    Me.Controls.Add(Me.cmd_Set)
    Me.Controls.Add(Me.gb_DCC)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frm_Calibration"
    Me.gb_DCC.ResumeLayout(False)
    Me.gb_DCC.PerformLayout()
    CType(Me.num_WheelRim_Factor, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents Timer1 As Timer
  Friend WithEvents gb_DCC As GroupBox
  Friend WithEvents num_WheelRim_Factor As NumericUpDown
  Friend WithEvents Label1 As Label
  Friend WithEvents cmd_Cancel As Button
  Friend WithEvents cmd_Set As Button
End Class
