<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_WiFiConfig
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New SingleAssemblyComponentResourceManager(GetType(frm_WiFiConfig))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Station_Password = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Station_SSID = New System.Windows.Forms.TextBox()
        Me.chk_StationEnable = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_AP_Password = New System.Windows.Forms.TextBox()
        Me.num_AP_Channel = New System.Windows.Forms.NumericUpDown()
        Me.chk_AutoChannel = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_AP_SSID = New System.Windows.Forms.TextBox()
        Me.cmd_Set = New System.Windows.Forms.Button()
        Me.cmd_Cancel = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_StationEnable = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbl_AutoChannel = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        CType(Me.num_AP_Channel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txt_Station_Password
        '
        resources.ApplyResources(Me.txt_Station_Password, "txt_Station_Password")
        Me.txt_Station_Password.Name = "txt_Station_Password"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txt_Station_SSID
        '
        resources.ApplyResources(Me.txt_Station_SSID, "txt_Station_SSID")
        Me.txt_Station_SSID.Name = "txt_Station_SSID"
        '
        'chk_StationEnable
        '
        resources.ApplyResources(Me.chk_StationEnable, "chk_StationEnable")
        Me.chk_StationEnable.Name = "chk_StationEnable"
        Me.chk_StationEnable.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txt_AP_Password
        '
        resources.ApplyResources(Me.txt_AP_Password, "txt_AP_Password")
        Me.txt_AP_Password.Name = "txt_AP_Password"
        '
        'num_AP_Channel
        '
        resources.ApplyResources(Me.num_AP_Channel, "num_AP_Channel")
        Me.num_AP_Channel.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.num_AP_Channel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_AP_Channel.Name = "num_AP_Channel"
        Me.num_AP_Channel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chk_AutoChannel
        '
        Me.chk_AutoChannel.Checked = True
        Me.chk_AutoChannel.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chk_AutoChannel, "chk_AutoChannel")
        Me.chk_AutoChannel.Name = "chk_AutoChannel"
        Me.chk_AutoChannel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txt_AP_SSID
        '
        resources.ApplyResources(Me.txt_AP_SSID, "txt_AP_SSID")
        Me.txt_AP_SSID.Name = "txt_AP_SSID"
        '
        'cmd_Set
        '
        resources.ApplyResources(Me.cmd_Set, "cmd_Set")
        Me.cmd_Set.ForeColor = System.Drawing.SystemColors.ControlText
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
        'lbl_StationEnable
        '
        resources.ApplyResources(Me.lbl_StationEnable, "lbl_StationEnable")
        Me.lbl_StationEnable.Name = "lbl_StationEnable"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_StationEnable)
        Me.Panel1.Controls.Add(Me.chk_StationEnable)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txt_AP_Password)
        Me.Panel2.Controls.Add(Me.chk_AutoChannel)
        Me.Panel2.Controls.Add(Me.lbl_AutoChannel)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.num_AP_Channel)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txt_AP_SSID)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lbl_AutoChannel
        '
        Me.lbl_AutoChannel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lbl_AutoChannel, "lbl_AutoChannel")
        Me.lbl_AutoChannel.Name = "lbl_AutoChannel"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.txt_Station_Password)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txt_Station_SSID)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmd_Cancel)
        Me.Panel4.Controls.Add(Me.cmd_Set)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'frm_WiFiConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_WiFiConfig"
        CType(Me.num_AP_Channel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label5 As Label
    Friend WithEvents txt_Station_Password As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_Station_SSID As TextBox
    Friend WithEvents num_AP_Channel As NumericUpDown
    Friend WithEvents chk_AutoChannel As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_AP_Password As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_AP_SSID As TextBox
    Friend WithEvents cmd_Set As Button
    Friend WithEvents cmd_Cancel As Button
    Friend WithEvents chk_StationEnable As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents lbl_StationEnable As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents lbl_AutoChannel As Label
End Class
