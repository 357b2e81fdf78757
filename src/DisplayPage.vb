''' <summary>
''' Hosts one of several layout controls inside Panel3 and passes up to six parameter kinds to it.
''' Setting Display_Layout_Type clears Panel3 and creates the matching layout control. It adds that
''' control to Panel3 and wires its Click so the page raises its own Click with itself as argument.
''' Each ParameterTypeN setter stores its value, substituting EMPTY at or past _End_, and forwards
''' the value to the current layout only if that layout's type takes that slot: Small takes all six,
''' Medium the first two and Large the first.
''' </summary>
Public Class DisplayPage
  Public Enum ParameterType_e
    EMPTY
    SPEED_CMS
    SPEED_MS
    SPEED_IPS
    SPEED_FPS
    SPEED_KMH_H0
    SPEED_MPH_H0
    DISTANCE_CM
    DISTANCE_M
    DISTANCE_FT
    DISTANCE_H0_KM
    DISTANCE_H0_MIL
    SLOPEX
    SLOPEY
    VOLTAGE
    LOKLVL
    LOKADDR
    _End_
  End Enum
  Public Enum DisplayLayout_e
    Empty
    Small
    Medium
    Large
    Config
    Debug
    Loco_Functions
    _End_
  End Enum
  ''' <summary>
  ''' Raised for clicks on any of the three panels and on the hosted layout control, passing this
  ''' page so a listener can tell which page was clicked.
  ''' </summary>
  Public Event Click(ByRef Page As DisplayPage)

  Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.

  End Sub
  ''' <summary>
  ''' Layout is assigned before the six parameter types because each parameter setter forwards only
  ''' to a layout control that already exists; reversing the order would leave the new layout
  ''' without its parameters. The Byte is taken as a DisplayLayout_e, so 3 gives Large.
  ''' </summary>
  Sub New(ID As Byte, Layout As Byte, Value1 As ParameterType_e, Value2 As ParameterType_e, Value3 As ParameterType_e, Value4 As ParameterType_e, Value5 As ParameterType_e, Value6 As ParameterType_e)
    Call InitializeComponent()
    Me.ID = ID
    Me.Display_Layout_Type = Layout
    Me.ParameterType1 = Value1
    Me.ParameterType2 = Value2
    Me.ParameterType3 = Value3
    Me.ParameterType4 = Value4
    Me.ParameterType5 = Value5
    Me.ParameterType6 = Value6
  End Sub
  ''' <summary>
  ''' Layout control currently hosted in Panel3. It stays Nothing after the parameterless
  ''' constructor, because the Medium default of the backing field never runs the setter, so nothing
  ''' is shown until Display_Layout_Type is assigned.
  ''' </summary>
  Private DisplayLayout As UserControl
  Private _ID As Byte
  Property ID As Byte
    Get
      Return _ID
    End Get
    Set(value As Byte)
      _ID = value
    End Set
  End Property


  Private _Display_Layout_Type As DisplayLayout_e = DisplayLayout_e.Medium
  Property Display_Layout_Type As DisplayLayout_e
    Get
      Return _Display_Layout_Type
    End Get
    Set(value As DisplayLayout_e)
      ' Any value at or past _End_ falls back to Empty, so 7 or 200 clears Panel3.
      If value < DisplayLayout_e._End_ Then
        _Display_Layout_Type = value
      Else
        _Display_Layout_Type = DisplayLayout_e.Empty
      End If
      Select Case _Display_Layout_Type
        ' Empty only clears the panel; DisplayLayout keeps referring to the removed control, so
        ' later parameter sets still reach it.
        Case DisplayLayout_e.Empty
          Panel3.Controls.Clear()
        Case DisplayLayout_e.Small
          Panel3.Controls.Clear()
          DisplayLayout = New DisplayLayout_Small
          Panel3.Controls.Add(DisplayLayout)
          AddHandler DisplayLayout.Click, AddressOf DisplayLayout_Click
        Case DisplayLayout_e.Medium
          Panel3.Controls.Clear()
          DisplayLayout = New DisplayLayout_Medium
          Panel3.Controls.Add(DisplayLayout)
          AddHandler DisplayLayout.Click, AddressOf DisplayLayout_Click
        Case DisplayLayout_e.Large
          Panel3.Controls.Clear()
          DisplayLayout = New DisplayLayout_Large
          Panel3.Controls.Add(DisplayLayout)
          AddHandler DisplayLayout.Click, AddressOf DisplayLayout_Click
        ' Loco_Functions and Config receive no parameter types from this page's setters.
        Case DisplayLayout_e.Loco_Functions
          Panel3.Controls.Clear()
          DisplayLayout = New DisplayLayout_LocoFunction
          Panel3.Controls.Add(DisplayLayout)
          AddHandler DisplayLayout.Click, AddressOf DisplayLayout_Click
        Case DisplayLayout_e.Config
          Panel3.Controls.Clear()
          DisplayLayout = New DisplayLayout_Config
          Panel3.Controls.Add(DisplayLayout)
          AddHandler DisplayLayout.Click, AddressOf DisplayLayout_Click
        ' Debug stores the value but leaves Panel3 and DisplayLayout as they were.
        Case DisplayLayout_e.Debug
      End Select
    End Set
  End Property


  ''' <summary>
  ''' Slot 1 is read by every parameter-taking layout: Parameter_1 on Small and Parameter_Main on
  ''' Medium and Large. Changing the layout later does not resend stored slots, so they must be set
  ''' again.
  ''' </summary>
  Private _ParameterType1 As ParameterType_e
  Property ParameterType1 As ParameterType_e
    Get
      Return _ParameterType1
    End Get
    Set(value As ParameterType_e)
      If value < ParameterType_e._End_ Then
        _ParameterType1 = value
      Else
        _ParameterType1 = ParameterType_e.EMPTY
      End If
      ' The null-conditional GetType makes each comparison false when no layout exists, so the
      ' value is only stored; Is matches the exact type, not subclasses.
      If DisplayLayout?.GetType Is GetType(DisplayLayout_Small) Then
        CType(DisplayLayout, DisplayLayout_Small).Parameter_1 = value
      ElseIf DisplayLayout?.GetType Is GetType(DisplayLayout_Medium) Then
        CType(DisplayLayout, DisplayLayout_Medium).Parameter_Main = value
      ElseIf DisplayLayout?.GetType Is GetType(DisplayLayout_Large) Then
        CType(DisplayLayout, DisplayLayout_Large).Parameter_Main = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Slot 2 reaches Small as Parameter_2 and Medium as Parameter_Sub; Large ignores it.
  ''' </summary>
  Private _ParameterType2 As ParameterType_e
  Property ParameterType2 As ParameterType_e
    Get
      Return _ParameterType2
    End Get
    Set(value As ParameterType_e)
      If value < ParameterType_e._End_ Then
        _ParameterType2 = value
      Else
        _ParameterType2 = ParameterType_e.EMPTY
      End If
      If DisplayLayout?.GetType Is GetType(DisplayLayout_Small) Then
        CType(DisplayLayout, DisplayLayout_Small).Parameter_2 = value
      ElseIf DisplayLayout?.GetType Is GetType(DisplayLayout_Medium) Then
        CType(DisplayLayout, DisplayLayout_Medium).Parameter_Sub = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Slots 3 to 6 are forwarded only to the Small layout.
  ''' </summary>
  Private _ParameterType3 As ParameterType_e
  Property ParameterType3 As ParameterType_e
    Get
      Return _ParameterType3
    End Get
    Set(value As ParameterType_e)
      If value < ParameterType_e._End_ Then
        _ParameterType3 = value
      Else
        _ParameterType3 = ParameterType_e.EMPTY
      End If
      If DisplayLayout?.GetType Is GetType(DisplayLayout_Small) Then
        CType(DisplayLayout, DisplayLayout_Small).Parameter_3 = value
      End If
    End Set
  End Property

  Private _ParameterType4 As ParameterType_e
  Property ParameterType4 As ParameterType_e
    Get
      Return _ParameterType4
    End Get
    Set(value As ParameterType_e)
      If value < ParameterType_e._End_ Then
        _ParameterType4 = value
      Else
        _ParameterType4 = ParameterType_e.EMPTY
      End If
      If DisplayLayout?.GetType Is GetType(DisplayLayout_Small) Then
        CType(DisplayLayout, DisplayLayout_Small).Parameter_4 = value
      End If
    End Set
  End Property

  Private _ParameterType5 As ParameterType_e
  Property ParameterType5 As ParameterType_e
    Get
      Return _ParameterType5
    End Get
    Set(value As ParameterType_e)
      If value < ParameterType_e._End_ Then
        _ParameterType5 = value
      Else
        _ParameterType5 = ParameterType_e.EMPTY
      End If
      If DisplayLayout?.GetType Is GetType(DisplayLayout_Small) Then
        CType(DisplayLayout, DisplayLayout_Small).Parameter_5 = value
      End If
    End Set
  End Property

  Private _ParameterType6 As ParameterType_e
  Property ParameterType6 As ParameterType_e
    Get
      Return _ParameterType6
    End Get
    Set(value As ParameterType_e)
      If value < ParameterType_e._End_ Then
        _ParameterType6 = value
      Else
        _ParameterType6 = ParameterType_e.EMPTY
      End If
      If DisplayLayout?.GetType Is GetType(DisplayLayout_Small) Then
        CType(DisplayLayout, DisplayLayout_Small).Parameter_6 = value
      End If
    End Set
  End Property
  ''' <summary>
  ''' Besides the three panels, this also runs for the hosted layout's Click, hooked up in the
  ''' Display_Layout_Type setter.
  ''' </summary>
  Private Sub DisplayLayout_Click(sender As Object, e As EventArgs) Handles Panel3.Click, Panel2.Click, Panel1.Click
    RaiseEvent Click(Me)
  End Sub

End Class
