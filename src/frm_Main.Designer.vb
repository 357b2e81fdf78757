<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.l_State = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmd_Connect = New System.Windows.Forms.Button()
        Me.cmd_Update = New System.Windows.Forms.Button()
        Me.cmd_WiFiConfig = New System.Windows.Forms.Button()
        Me.cmd_DCCConfig = New System.Windows.Forms.Button()
        Me.cmd_DisplayConfig = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_measurecar_caption = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmd_ToolUpdate = New System.Windows.Forms.Button()
        Me.cmd_Calibration = New System.Windows.Forms.Button()
        Me.msg_version_ok = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.l_State})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'l_State
        '
        Me.l_State.Name = "l_State"
        resources.ApplyResources(Me.l_State, "l_State")
        '
        'cmd_Connect
        '
        resources.ApplyResources(Me.cmd_Connect, "cmd_Connect")
        Me.cmd_Connect.Name = "cmd_Connect"
        Me.cmd_Connect.UseVisualStyleBackColor = True
        '
        'cmd_Update
        '
        resources.ApplyResources(Me.cmd_Update, "cmd_Update")
        Me.cmd_Update.Name = "cmd_Update"
        Me.cmd_Update.UseVisualStyleBackColor = True
        '
        'cmd_WiFiConfig
        '
        resources.ApplyResources(Me.cmd_WiFiConfig, "cmd_WiFiConfig")
        Me.cmd_WiFiConfig.Name = "cmd_WiFiConfig"
        Me.cmd_WiFiConfig.UseVisualStyleBackColor = True
        '
        'cmd_DCCConfig
        '
        resources.ApplyResources(Me.cmd_DCCConfig, "cmd_DCCConfig")
        Me.cmd_DCCConfig.Name = "cmd_DCCConfig"
        Me.cmd_DCCConfig.UseVisualStyleBackColor = True
        '
        'cmd_DisplayConfig
        '
        resources.ApplyResources(Me.cmd_DisplayConfig, "cmd_DisplayConfig")
        Me.cmd_DisplayConfig.Name = "cmd_DisplayConfig"
        Me.cmd_DisplayConfig.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_measurecar_caption)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.cmd_ToolUpdate)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lbl_measurecar_caption
        '
        resources.ApplyResources(Me.lbl_measurecar_caption, "lbl_measurecar_caption")
        Me.lbl_measurecar_caption.Name = "lbl_measurecar_caption"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.SOLDERA_transparent
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'cmd_ToolUpdate
        '
        resources.ApplyResources(Me.cmd_ToolUpdate, "cmd_ToolUpdate")
        Me.cmd_ToolUpdate.Name = "cmd_ToolUpdate"
        Me.cmd_ToolUpdate.UseVisualStyleBackColor = True
        '
        'cmd_Calibration
        '
        resources.ApplyResources(Me.cmd_Calibration, "cmd_Calibration")
        Me.cmd_Calibration.Name = "cmd_Calibration"
        Me.cmd_Calibration.UseVisualStyleBackColor = True
        '
        'msg_version_ok
        '
        resources.ApplyResources(Me.msg_version_ok, "msg_version_ok")
        Me.msg_version_ok.Name = "msg_version_ok"
        '
        'frm_Main
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.msg_version_ok)
        Me.Controls.Add(Me.cmd_Calibration)
        Me.Controls.Add(Me.cmd_DisplayConfig)
        Me.Controls.Add(Me.cmd_DCCConfig)
        Me.Controls.Add(Me.cmd_WiFiConfig)
        Me.Controls.Add(Me.cmd_Update)
        Me.Controls.Add(Me.cmd_Connect)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frm_Main"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents l_State As ToolStripStatusLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents cmd_Connect As Button
    Friend WithEvents cmd_Update As Button
    Friend WithEvents cmd_WiFiConfig As Button
    Friend WithEvents cmd_DCCConfig As Button
    Friend WithEvents cmd_DisplayConfig As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmd_Calibration As Button
    Friend WithEvents PictureBox1 As PictureBox
    Public WithEvents cmd_ToolUpdate As Button
    Friend WithEvents msg_version_ok As Label
    Friend WithEvents lbl_measurecar_caption As Label
End Class
