''' <summary>
''' A user control that shows one large reading, with header, value, unit, extra unit text and
''' optional minus sign, and one smaller sub reading with a label and a value. Assigning
''' Parameter_Main or Parameter_Sub clamps the value and picks the placeholder text and layout.
''' Set_Main or Set_Sub then writes them, taking localized text from the two Get_ functions keyed by
''' Header_e. The two properties are independent, and each touches only its own labels. On Load,
''' every nested child gets a Click handler that raises this control's Click, so a click anywhere
''' counts as a click on the whole control.
''' </summary>
Public Class DisplayLayout_Medium

#Region "Private"
    ''' <summary>
    ''' Keys into the resource strings. Emtpy has no case in either lookup, so it falls to Case Else
    ''' and blanks the text.
    ''' </summary>
    Private Enum Header_e
        Emtpy
        Speed
        Distance
        SlopeX
        SlopeY
        Voltage
        LocoSteps
        LocoAddress
    End Enum

    ''' <summary>
    ''' Resolves the large header from resources. SlopeX uses Header_Slope and SlopeY uses
    ''' Header_Grade, and any unmatched value gives an empty header.
    ''' </summary>
    Private Function Get_MainHeaderText(Header As Header_e) As String
        Select Case Header
            Case Header_e.Speed
                Return My.Resources.Header_Speed
            Case Header_e.Distance
                Return My.Resources.Header_Distance
            Case Header_e.SlopeX
                Return My.Resources.Header_Slope
            Case Header_e.SlopeY
                Return My.Resources.Header_Grade
            Case Header_e.Voltage
                Return My.Resources.Header_Voltage
            Case Header_e.LocoSteps
                Return My.Resources.Header_LocoStep
            Case Header_e.LocoAddress
                Return My.Resources.Header_LocoAddress
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Mirrors Get_MainHeaderText with the same keys, but reads the shorter Label_ resources for
    ''' the sub line.
    ''' </summary>
    Private Function Get_SubLabelText(Header As Header_e) As String
        Select Case Header
            Case Header_e.Speed
                Return My.Resources.Label_Speed
            Case Header_e.Distance
                Return My.Resources.Label_Distance
            Case Header_e.SlopeX
                Return My.Resources.Label_Slope
            Case Header_e.SlopeY
                Return My.Resources.Label_Grade
            Case Header_e.Voltage
                Return My.Resources.Label_Voltage
            Case Header_e.LocoSteps
                Return My.Resources.Label_LocoStep
            Case Header_e.LocoAddress
                Return My.Resources.Label_LocoAddress
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' LeftSize sets the width of p_Right and LeftBorder sets the width of p_Border_Left. For
    ''' example, SLOPEX passes 21 and 6 with isSign True, giving a 21 px p_Right, a 6 px left border
    ''' and a visible minus sign.
    ''' </summary>
    Private Sub Set_Main(Header As Header_e, Value As String, LeftSize As Integer, Unit As String, UnitExtra As String, Optional LeftBorder As Integer = 0, Optional isSign As Boolean = False)
        l_Header.Text = Get_MainHeaderText(Header)
        l_Value.Text = Value
        p_Right.Width = LeftSize
        l_Unit.Text = Unit
        l_Unit_Extra.Text = UnitExtra
        p_Border_Left.Width = LeftBorder
        ' When isSign is True, the minus label shows "-" at width 9. When it is False, it is
        ' emptied and set to width 0.
        If isSign Then
            l_Sign.Width = 9
            l_Sign.Text = "-"
        Else
            l_Sign.Width = 0
            l_Sign.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The sub line has no separate unit label, so callers put the unit inside the value string.
    ''' </summary>
    Private Sub Set_Sub(Header As Header_e, value As String)
        l_SubLabel.Text = Get_SubLabelText(Header)
        l_SubValue.Text = value
    End Sub

    ''' <summary>
    ''' Recurses into children before adding the handler to the control itself, so every descendant
    ''' is covered. AddHandler does not check for duplicates, so running this twice on the same
    ''' controls would raise Click twice per click.
    ''' </summary>
    Private Sub Add_Control_Handler(Control As Control)
        'Register Panel Click event
        For Each ctrl As Control In Control.Controls
            Add_Control_Handler(ctrl)
        Next
        AddHandler Control.Click, AddressOf Control_Click
    End Sub

    Private Sub Control_Click(sender As Object, e As EventArgs)
        'If a child control (Panel or Label) is clicked the event gets passed to the UserControl
        Me.OnClick(e)
    End Sub

    ''' <summary>
    ''' Only controls present when Load fires are wired; any control added later gets no click
    ''' forwarding.
    ''' </summary>
    Private Sub DisplayLayout_Medium_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each ctrl As Control In Controls
            Add_Control_Handler(ctrl)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Initializing the field does not run the setter, so the labels change only when the property
    ''' is assigned.
    ''' </summary>
    Private _Parameter_Main As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_Main As DisplayPage.ParameterType_e
        Get
            Return _Parameter_Main
        End Get
        Set(value As DisplayPage.ParameterType_e)
            ' Values above LOKADDR fall back to EMPTY. Negative values pass this check and reach Case
            ' Else, which leaves the labels showing the previous parameter.
            If value > DisplayPage.ParameterType_e.LOKADDR Then
                _Parameter_Main = DisplayPage.ParameterType_e.EMPTY
            Else
                _Parameter_Main = value
            End If

            ' Each case passes a zero placeholder with a comma as decimal separator, and its
            ' digits hint at the expected format. Speed and H0 cases reserve 35 for p_Right, and
            ' the plain distance, slope and voltage cases reserve 21.
            Select Case _Parameter_Main
                Case DisplayPage.ParameterType_e.EMPTY
                    Set_Main(Header_e.Emtpy, "", 0, "", "")
                Case DisplayPage.ParameterType_e.SPEED_CMS
                    Set_Main(Header_e.Speed, "0,0", 35, "cm/s", "")
                Case DisplayPage.ParameterType_e.SPEED_MS
                    Set_Main(Header_e.Speed, "0,00", 35, "m/s", "")
                Case DisplayPage.ParameterType_e.SPEED_IPS
                    Set_Main(Header_e.Speed, "0,0", 35, "in/s", "")
                Case DisplayPage.ParameterType_e.SPEED_FPS
                    Set_Main(Header_e.Speed, "0,0", 35, "ft/s", "")
                ' The H0 cases put "H0" into l_Unit_Extra next to the unit.
                Case DisplayPage.ParameterType_e.SPEED_KMH_H0
                    Set_Main(Header_e.Speed, "0,0", 35, "km/h", "H0")
                Case DisplayPage.ParameterType_e.SPEED_MPH_H0
                    Set_Main(Header_e.Speed, "0,0", 35, "mph", "H0")
                Case DisplayPage.ParameterType_e.DISTANCE_CM
                    Set_Main(Header_e.Distance, "00", 21, "cm", "")
                Case DisplayPage.ParameterType_e.DISTANCE_M
                    Set_Main(Header_e.Distance, "00,00", 21, "m", "")
                Case DisplayPage.ParameterType_e.DISTANCE_FT
                    Set_Main(Header_e.Distance, "00,00", 21, "ft", "")
                Case DisplayPage.ParameterType_e.DISTANCE_H0_KM
                    Set_Main(Header_e.Distance, "00,00", 35, "km", "H0")
                Case DisplayPage.ParameterType_e.DISTANCE_H0_MIL
                    Set_Main(Header_e.Distance, "00,00", 35, "mil", "H0")
                Case DisplayPage.ParameterType_e.SLOPEX
                    ' Both slope cases add a 6 px left border and show the sign slot, because
                    ' slopes can be negative.
                    Set_Main(Header_e.SlopeX, "00,0", 21, "%", "", 6, True)
                Case DisplayPage.ParameterType_e.SLOPEY
                    Set_Main(Header_e.SlopeY, "00,0", 21, "%", "", 6, True)
                Case DisplayPage.ParameterType_e.VOLTAGE
                    Set_Main(Header_e.Voltage, "00,0", 21, "V", "", 0, False)
                Case DisplayPage.ParameterType_e.LOKLVL
                    ' The loco cases collapse p_Right to 0 and show no unit. Leading spaces pad
                    ' the value to three characters. LOKLVL shows the sign and LOKADDR does not.
                    Set_Main(Header_e.LocoSteps, "  0", 0, "", "", 6, True)
                Case DisplayPage.ParameterType_e.LOKADDR
                    Set_Main(Header_e.LocoAddress, "  0", 0, "", "", 6, False)
                ' The field has already stored the unmatched value here, so the getter returns it
                ' even though no label was updated.
                Case Else
                    Exit Select
            End Select
        End Set
    End Property

    Private _Parameter_Sub As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_Sub As DisplayPage.ParameterType_e
        Get
            Return _Parameter_Sub
        End Get
        Set(value As DisplayPage.ParameterType_e)
            ' Uses the same limit and fallback as Parameter_Main, so both lines accept the same
            ' range.
            If value > DisplayPage.ParameterType_e.LOKADDR Then
                _Parameter_Sub = DisplayPage.ParameterType_e.EMPTY
            Else
                _Parameter_Sub = value
            End If

            ' Unlike the main line, no widths, border or sign are set here; only the label and the
            ' combined value-and-unit text change.
            Select Case _Parameter_Sub
                Case DisplayPage.ParameterType_e.EMPTY
                    Set_Sub(Header_e.Emtpy, "")
                Case DisplayPage.ParameterType_e.SPEED_CMS
                    Set_Sub(Header_e.Speed, "0,0 cm/s")
                Case DisplayPage.ParameterType_e.SPEED_MS
                    Set_Sub(Header_e.Speed, "0,00 m/s")
                Case DisplayPage.ParameterType_e.SPEED_IPS
                    Set_Sub(Header_e.Speed, "0,0 in/s")
                Case DisplayPage.ParameterType_e.SPEED_FPS
                    Set_Sub(Header_e.Speed, "0,0 ft/s")
                Case DisplayPage.ParameterType_e.SPEED_KMH_H0
                    Set_Sub(Header_e.Speed, "0,0 km/h")
                Case DisplayPage.ParameterType_e.SPEED_MPH_H0
                    Set_Sub(Header_e.Speed, "0,0 mph")
                Case DisplayPage.ParameterType_e.DISTANCE_CM
                    ' The cm, m and ft values start with a space, while the H0 distance values do
                    ' not.
                    Set_Sub(Header_e.Distance, " 0 cm")
                Case DisplayPage.ParameterType_e.DISTANCE_M
                    Set_Sub(Header_e.Distance, " 0,00 m")
                Case DisplayPage.ParameterType_e.DISTANCE_FT
                    Set_Sub(Header_e.Distance, " 0,00 ft")
                Case DisplayPage.ParameterType_e.DISTANCE_H0_KM
                    Set_Sub(Header_e.Distance, "0,00 km")
                Case DisplayPage.ParameterType_e.DISTANCE_H0_MIL
                    Set_Sub(Header_e.Distance, "0,00 mil")
                Case DisplayPage.ParameterType_e.SLOPEX
                    Set_Sub(Header_e.SlopeX, "00,0 %")
                Case DisplayPage.ParameterType_e.SLOPEY
                    Set_Sub(Header_e.SlopeY, "00,0 %")
                Case DisplayPage.ParameterType_e.VOLTAGE
                    Set_Sub(Header_e.Voltage, "00,0 V")
                Case DisplayPage.ParameterType_e.LOKLVL
                    Set_Sub(Header_e.LocoSteps, "  0")
                Case DisplayPage.ParameterType_e.LOKADDR
                    Set_Sub(Header_e.LocoAddress, "  0")
                ' As with the main line, an unmatched value is stored but leaves the sub labels
                ' unchanged.
                Case Else
                    Exit Select
            End Select
        End Set
    End Property
End Class
