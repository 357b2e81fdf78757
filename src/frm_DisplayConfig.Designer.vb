<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_DisplayConfig
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New SingleAssemblyComponentResourceManager(GetType(frm_DisplayConfig))
        Me.gb_Display = New System.Windows.Forms.GroupBox()
        Me.p_Display = New System.Windows.Forms.Panel()
        Me.cmd_PreviousPage = New System.Windows.Forms.Button()
        Me.cmd_NextPage = New System.Windows.Forms.Button()
        Me.CurrentPage = New CynoVan.DisplayPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_LayoutType = New System.Windows.Forms.ComboBox()
        Me.gb_ValueConfig = New System.Windows.Forms.GroupBox()
        Me.cb_Value6 = New System.Windows.Forms.ComboBox()
        Me.cb_Value5 = New System.Windows.Forms.ComboBox()
        Me.l_Value6 = New System.Windows.Forms.Label()
        Me.cb_Value4 = New System.Windows.Forms.ComboBox()
        Me.l_Value5 = New System.Windows.Forms.Label()
        Me.cb_Value2 = New System.Windows.Forms.ComboBox()
        Me.l_Value4 = New System.Windows.Forms.Label()
        Me.l_Value2 = New System.Windows.Forms.Label()
        Me.cb_Value3 = New System.Windows.Forms.ComboBox()
        Me.l_Value3 = New System.Windows.Forms.Label()
        Me.cb_Value1 = New System.Windows.Forms.ComboBox()
        Me.l_Value1 = New System.Windows.Forms.Label()
        Me.cmd_OK = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gb_Display.SuspendLayout()
        Me.p_Display.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gb_ValueConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'gb_Display
        '
        Me.gb_Display.Controls.Add(Me.p_Display)
        Me.gb_Display.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.gb_Display, "gb_Display")
        Me.gb_Display.Name = "gb_Display"
        Me.gb_Display.TabStop = False
        '
        'p_Display
        '
        resources.ApplyResources(Me.p_Display, "p_Display")
        Me.p_Display.Controls.Add(Me.cmd_PreviousPage)
        Me.p_Display.Controls.Add(Me.cmd_NextPage)
        Me.p_Display.Controls.Add(Me.CurrentPage)
        Me.p_Display.Name = "p_Display"
        '
        'cmd_PreviousPage
        '
        resources.ApplyResources(Me.cmd_PreviousPage, "cmd_PreviousPage")
        Me.cmd_PreviousPage.Name = "cmd_PreviousPage"
        Me.cmd_PreviousPage.UseVisualStyleBackColor = True
        '
        'cmd_NextPage
        '
        resources.ApplyResources(Me.cmd_NextPage, "cmd_NextPage")
        Me.cmd_NextPage.Name = "cmd_NextPage"
        Me.cmd_NextPage.UseVisualStyleBackColor = True
        '
        'CurrentPage
        '
        Me.CurrentPage.Display_Layout_Type = CynoVan.DisplayPage.DisplayLayout_e.Medium
        Me.CurrentPage.ID = CType(0, Byte)
        resources.ApplyResources(Me.CurrentPage, "CurrentPage")
        Me.CurrentPage.Name = "CurrentPage"
        Me.CurrentPage.ParameterType1 = CynoVan.DisplayPage.ParameterType_e.EMPTY
        Me.CurrentPage.ParameterType2 = CynoVan.DisplayPage.ParameterType_e.EMPTY
        Me.CurrentPage.ParameterType3 = CynoVan.DisplayPage.ParameterType_e.EMPTY
        Me.CurrentPage.ParameterType4 = CynoVan.DisplayPage.ParameterType_e.EMPTY
        Me.CurrentPage.ParameterType5 = CynoVan.DisplayPage.ParameterType_e.EMPTY
        Me.CurrentPage.ParameterType6 = CynoVan.DisplayPage.ParameterType_e.EMPTY
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cb_LayoutType)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cb_LayoutType
        '
        Me.cb_LayoutType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_LayoutType, "cb_LayoutType")
        Me.cb_LayoutType.FormattingEnabled = True
        Me.cb_LayoutType.Items.AddRange(New Object() {resources.GetString("cb_LayoutType.Items"), resources.GetString("cb_LayoutType.Items1"), resources.GetString("cb_LayoutType.Items2"), resources.GetString("cb_LayoutType.Items3"), resources.GetString("cb_LayoutType.Items4"), resources.GetString("cb_LayoutType.Items5"), resources.GetString("cb_LayoutType.Items6")})
        Me.cb_LayoutType.Name = "cb_LayoutType"
        '
        'gb_ValueConfig
        '
        resources.ApplyResources(Me.gb_ValueConfig, "gb_ValueConfig")
        Me.gb_ValueConfig.Controls.Add(Me.cb_Value6)
        Me.gb_ValueConfig.Controls.Add(Me.cb_Value5)
        Me.gb_ValueConfig.Controls.Add(Me.l_Value6)
        Me.gb_ValueConfig.Controls.Add(Me.cb_Value4)
        Me.gb_ValueConfig.Controls.Add(Me.l_Value5)
        Me.gb_ValueConfig.Controls.Add(Me.cb_Value2)
        Me.gb_ValueConfig.Controls.Add(Me.l_Value4)
        Me.gb_ValueConfig.Controls.Add(Me.l_Value2)
        Me.gb_ValueConfig.Controls.Add(Me.cb_Value3)
        Me.gb_ValueConfig.Controls.Add(Me.l_Value3)
        Me.gb_ValueConfig.Controls.Add(Me.cb_Value1)
        Me.gb_ValueConfig.Controls.Add(Me.l_Value1)
        Me.gb_ValueConfig.Name = "gb_ValueConfig"
        Me.gb_ValueConfig.TabStop = False
        '
        'cb_Value6
        '
        Me.cb_Value6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_Value6, "cb_Value6")
        Me.cb_Value6.FormattingEnabled = True
        Me.cb_Value6.Items.AddRange(New Object() {resources.GetString("cb_Value6.Items"), resources.GetString("cb_Value6.Items1"), resources.GetString("cb_Value6.Items2"), resources.GetString("cb_Value6.Items3"), resources.GetString("cb_Value6.Items4"), resources.GetString("cb_Value6.Items5"), resources.GetString("cb_Value6.Items6"), resources.GetString("cb_Value6.Items7"), resources.GetString("cb_Value6.Items8"), resources.GetString("cb_Value6.Items9"), resources.GetString("cb_Value6.Items10"), resources.GetString("cb_Value6.Items11"), resources.GetString("cb_Value6.Items12"), resources.GetString("cb_Value6.Items13"), resources.GetString("cb_Value6.Items14"), resources.GetString("cb_Value6.Items15"), resources.GetString("cb_Value6.Items16")})
        Me.cb_Value6.Name = "cb_Value6"
        '
        'cb_Value5
        '
        Me.cb_Value5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_Value5, "cb_Value5")
        Me.cb_Value5.FormattingEnabled = True
        Me.cb_Value5.Items.AddRange(New Object() {resources.GetString("cb_Value5.Items"), resources.GetString("cb_Value5.Items1"), resources.GetString("cb_Value5.Items2"), resources.GetString("cb_Value5.Items3"), resources.GetString("cb_Value5.Items4"), resources.GetString("cb_Value5.Items5"), resources.GetString("cb_Value5.Items6"), resources.GetString("cb_Value5.Items7"), resources.GetString("cb_Value5.Items8"), resources.GetString("cb_Value5.Items9"), resources.GetString("cb_Value5.Items10"), resources.GetString("cb_Value5.Items11"), resources.GetString("cb_Value5.Items12"), resources.GetString("cb_Value5.Items13"), resources.GetString("cb_Value5.Items14"), resources.GetString("cb_Value5.Items15"), resources.GetString("cb_Value5.Items16")})
        Me.cb_Value5.Name = "cb_Value5"
        '
        'l_Value6
        '
        resources.ApplyResources(Me.l_Value6, "l_Value6")
        Me.l_Value6.Name = "l_Value6"
        '
        'cb_Value4
        '
        Me.cb_Value4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_Value4, "cb_Value4")
        Me.cb_Value4.FormattingEnabled = True
        Me.cb_Value4.Items.AddRange(New Object() {resources.GetString("cb_Value4.Items"), resources.GetString("cb_Value4.Items1"), resources.GetString("cb_Value4.Items2"), resources.GetString("cb_Value4.Items3"), resources.GetString("cb_Value4.Items4"), resources.GetString("cb_Value4.Items5"), resources.GetString("cb_Value4.Items6"), resources.GetString("cb_Value4.Items7"), resources.GetString("cb_Value4.Items8"), resources.GetString("cb_Value4.Items9"), resources.GetString("cb_Value4.Items10"), resources.GetString("cb_Value4.Items11"), resources.GetString("cb_Value4.Items12"), resources.GetString("cb_Value4.Items13"), resources.GetString("cb_Value4.Items14"), resources.GetString("cb_Value4.Items15"), resources.GetString("cb_Value4.Items16")})
        Me.cb_Value4.Name = "cb_Value4"
        '
        'l_Value5
        '
        resources.ApplyResources(Me.l_Value5, "l_Value5")
        Me.l_Value5.Name = "l_Value5"
        '
        'cb_Value2
        '
        Me.cb_Value2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_Value2, "cb_Value2")
        Me.cb_Value2.FormattingEnabled = True
        Me.cb_Value2.Items.AddRange(New Object() {resources.GetString("cb_Value2.Items"), resources.GetString("cb_Value2.Items1"), resources.GetString("cb_Value2.Items2"), resources.GetString("cb_Value2.Items3"), resources.GetString("cb_Value2.Items4"), resources.GetString("cb_Value2.Items5"), resources.GetString("cb_Value2.Items6"), resources.GetString("cb_Value2.Items7"), resources.GetString("cb_Value2.Items8"), resources.GetString("cb_Value2.Items9"), resources.GetString("cb_Value2.Items10"), resources.GetString("cb_Value2.Items11"), resources.GetString("cb_Value2.Items12"), resources.GetString("cb_Value2.Items13"), resources.GetString("cb_Value2.Items14"), resources.GetString("cb_Value2.Items15"), resources.GetString("cb_Value2.Items16")})
        Me.cb_Value2.Name = "cb_Value2"
        '
        'l_Value4
        '
        resources.ApplyResources(Me.l_Value4, "l_Value4")
        Me.l_Value4.Name = "l_Value4"
        '
        'l_Value2
        '
        resources.ApplyResources(Me.l_Value2, "l_Value2")
        Me.l_Value2.Name = "l_Value2"
        '
        'cb_Value3
        '
        Me.cb_Value3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_Value3, "cb_Value3")
        Me.cb_Value3.FormattingEnabled = True
        Me.cb_Value3.Items.AddRange(New Object() {resources.GetString("cb_Value3.Items"), resources.GetString("cb_Value3.Items1"), resources.GetString("cb_Value3.Items2"), resources.GetString("cb_Value3.Items3"), resources.GetString("cb_Value3.Items4"), resources.GetString("cb_Value3.Items5"), resources.GetString("cb_Value3.Items6"), resources.GetString("cb_Value3.Items7"), resources.GetString("cb_Value3.Items8"), resources.GetString("cb_Value3.Items9"), resources.GetString("cb_Value3.Items10"), resources.GetString("cb_Value3.Items11"), resources.GetString("cb_Value3.Items12"), resources.GetString("cb_Value3.Items13"), resources.GetString("cb_Value3.Items14"), resources.GetString("cb_Value3.Items15"), resources.GetString("cb_Value3.Items16")})
        Me.cb_Value3.Name = "cb_Value3"
        '
        'l_Value3
        '
        resources.ApplyResources(Me.l_Value3, "l_Value3")
        Me.l_Value3.Name = "l_Value3"
        '
        'cb_Value1
        '
        Me.cb_Value1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cb_Value1, "cb_Value1")
        Me.cb_Value1.FormattingEnabled = True
        Me.cb_Value1.Items.AddRange(New Object() {resources.GetString("cb_Value1.Items"), resources.GetString("cb_Value1.Items1"), resources.GetString("cb_Value1.Items2"), resources.GetString("cb_Value1.Items3"), resources.GetString("cb_Value1.Items4"), resources.GetString("cb_Value1.Items5"), resources.GetString("cb_Value1.Items6"), resources.GetString("cb_Value1.Items7"), resources.GetString("cb_Value1.Items8"), resources.GetString("cb_Value1.Items9"), resources.GetString("cb_Value1.Items10"), resources.GetString("cb_Value1.Items11"), resources.GetString("cb_Value1.Items12"), resources.GetString("cb_Value1.Items13"), resources.GetString("cb_Value1.Items14"), resources.GetString("cb_Value1.Items15"), resources.GetString("cb_Value1.Items16")})
        Me.cb_Value1.Name = "cb_Value1"
        '
        'l_Value1
        '
        resources.ApplyResources(Me.l_Value1, "l_Value1")
        Me.l_Value1.Name = "l_Value1"
        '
        'cmd_OK
        '
        resources.ApplyResources(Me.cmd_OK, "cmd_OK")
        Me.cmd_OK.Name = "cmd_OK"
        Me.cmd_OK.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frm_DisplayConfig
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmd_OK)
        Me.Controls.Add(Me.gb_ValueConfig)
        Me.Controls.Add(Me.gb_Display)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm_DisplayConfig"
        Me.gb_Display.ResumeLayout(False)
        Me.p_Display.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gb_ValueConfig.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gb_Display As GroupBox
    Friend WithEvents p_Display As Panel
    Friend WithEvents gb_ValueConfig As GroupBox
    Friend WithEvents cb_Value5 As ComboBox
    Friend WithEvents cb_Value4 As ComboBox
    Friend WithEvents l_Value5 As Label
    Friend WithEvents cb_Value2 As ComboBox
    Friend WithEvents l_Value4 As Label
    Friend WithEvents l_Value2 As Label
    Friend WithEvents cb_Value3 As ComboBox
    Friend WithEvents l_Value3 As Label
    Friend WithEvents cb_Value1 As ComboBox
    Friend WithEvents l_Value1 As Label
    Friend WithEvents cmd_OK As Button
    Friend WithEvents cb_Value6 As ComboBox
    Friend WithEvents l_Value6 As Label
    Friend WithEvents cmd_PreviousPage As Button
    Friend WithEvents cmd_NextPage As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cb_LayoutType As ComboBox
    Friend WithEvents CurrentPage As DisplayPage
    Friend WithEvents Label1 As Label
    Friend WithEvents Timer1 As Timer
End Class
