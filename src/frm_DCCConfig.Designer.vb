<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DCCConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DCCConfig))
        Me.num_DCC_Address = New System.Windows.Forms.NumericUpDown()
        Me.num_Lok_Address = New System.Windows.Forms.NumericUpDown()
        Me.chk_Lok_Address_Auto = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmd_Set = New System.Windows.Forms.Button()
        Me.cmd_Cancel = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_Lok_Address_Auto = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.num_DCC_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_Lok_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'num_DCC_Address
        '
        resources.ApplyResources(Me.num_DCC_Address, "num_DCC_Address")
        Me.num_DCC_Address.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.num_DCC_Address.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_DCC_Address.Name = "num_DCC_Address"
        Me.num_DCC_Address.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'num_Lok_Address
        '
        resources.ApplyResources(Me.num_Lok_Address, "num_Lok_Address")
        Me.num_Lok_Address.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.num_Lok_Address.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_Lok_Address.Name = "num_Lok_Address"
        Me.num_Lok_Address.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'chk_Lok_Address_Auto
        '
        resources.ApplyResources(Me.chk_Lok_Address_Auto, "chk_Lok_Address_Auto")
        Me.chk_Lok_Address_Auto.Checked = True
        Me.chk_Lok_Address_Auto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Lok_Address_Auto.Name = "chk_Lok_Address_Auto"
        Me.chk_Lok_Address_Auto.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmd_Set
        '
        resources.ApplyResources(Me.cmd_Set, "cmd_Set")
        Me.cmd_Set.Name = "cmd_Set"
        Me.cmd_Set.UseVisualStyleBackColor = True
        '
        'cmd_Cancel
        '
        resources.ApplyResources(Me.cmd_Cancel, "cmd_Cancel")
        Me.cmd_Cancel.Name = "cmd_Cancel"
        Me.cmd_Cancel.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lbl_Lok_Address_Auto)
        Me.Panel1.Controls.Add(Me.num_DCC_Address)
        Me.Panel1.Controls.Add(Me.num_Lok_Address)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chk_Lok_Address_Auto)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Name = "Panel1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lbl_Lok_Address_Auto
        '
        resources.ApplyResources(Me.lbl_Lok_Address_Auto, "lbl_Lok_Address_Auto")
        Me.lbl_Lok_Address_Auto.Name = "lbl_Lok_Address_Auto"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.cmd_Set)
        Me.Panel2.Controls.Add(Me.cmd_Cancel)
        Me.Panel2.Name = "Panel2"
        '
        'frm_DCCConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_DCCConfig"
        CType(Me.num_DCC_Address, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Lok_Address, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents num_DCC_Address As NumericUpDown
    Friend WithEvents num_Lok_Address As NumericUpDown
    Friend WithEvents chk_Lok_Address_Auto As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmd_Set As Button
    Friend WithEvents cmd_Cancel As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lbl_Lok_Address_Auto As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
End Class
