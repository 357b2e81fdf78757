''' <summary>
''' A display tile that shows one selected measurement as a header, a value, a unit with an optional
''' extra unit label, and an optional minus sign. Setting Parameter_Main stores the choice and
''' passes a fixed layout for it to Set_Main, which writes every label and panel width in one call.
''' On Load, a handler is attached recursively to all child controls, so clicking anywhere on the
''' tile raises the tile's own Click event.
''' </summary>
Public Class DisplayLayout_Large

    ''' <summary>
    ''' Backing field for Parameter_Main. It starts as EMPTY, so the getter returns EMPTY until the
    ''' setter has run.
    ''' </summary>
    Private _Parameter_Main As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY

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
    ''' Maps a header kind to its localized resource string. Emtpy, or any value not listed, yields
    ''' an empty string, which blanks the header label.
    ''' </summary>
    Private Function Get_MainHeaderText(ByVal Header As Header_e) As String
        Dim Text As String

        Select Case Header
            Case Header_e.Speed
                Text = My.Resources.Header_Speed
            Case Header_e.Distance
                Text = My.Resources.Header_Distance
            Case Header_e.SlopeX
                Text = My.Resources.Header_Slope
            Case Header_e.SlopeY
                Text = My.Resources.Header_Grade
            Case Header_e.Voltage
                Text = My.Resources.Header_Voltage
            Case Header_e.LocoSteps
                Text = My.Resources.Header_LocoStep
            Case Header_e.LocoAddress
                Text = My.Resources.Header_LocoAddress
            Case Else
                Text = ""
        End Select

        Return Text

    End Function

    ''' <summary>
    ''' Overwrites every label and width on each call. Omitted optional arguments fall back to 0 and
    ''' False, so switching from SLOPEX (border 6, sign shown) to VOLTAGE resets the left border to
    ''' 0 and hides the sign. LeftSize sets the width of p_Right.
    ''' </summary>
    Private Sub Set_Main(ByVal Header As Header_e, ByVal Value As String, ByVal LeftSize As Integer, ByVal Unit As String, ByVal UnitExtra As String, Optional ByVal LeftBorder As Integer = 0, Optional ByVal isSign As Boolean = False)
        l_Header.Text = Get_MainHeaderText(Header)
        l_Value.Text = Value
        p_Right.Width = LeftSize
        l_Unit.Text = Unit
        l_Unit_Extra.Text = UnitExtra
        p_Border_Left.Width = LeftBorder

        ' When isSign is True the sign label shows "-" at 9 px wide. Otherwise it is collapsed to
        ' zero width and cleared.
        If isSign = True Then
            l_Sign.Width = 9
            l_Sign.Text = "-"
        Else
            l_Sign.Width = 0
            l_Sign.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Descends depth-first, so nested children get the handler as well as the control itself. Each
    ''' call adds another handler, so walking the same control twice would raise Click twice per
    ''' click.
    ''' </summary>
    Private Sub Add_Control_Handler(ByVal Control As Control)

        'add childrens
        For Each child As Control In Control.Controls

            Add_Control_Handler(child)

        Next

        'add parent
        AddHandler Control.Click, AddressOf Control_Click


    End Sub

    Private Sub Control_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Re-raises a child's click as this control's own Click, passing the original EventArgs
        ' through.
        OnClick(e)
    End Sub

    ''' <summary>
    ''' Only controls present when Load runs are covered. Controls added later get no click handler.
    ''' </summary>
    Private Sub DisplayLayout_Large_Load(sender As Object, e As EventArgs) Handles Me.Load

        'add callback to all childs
        For Each elements As Control In Me.Controls

            Add_Control_Handler(elements)

        Next

    End Sub

    ''' <summary>
    ''' Every set also resets the value text to a placeholder such as "0,0". For example,
    ''' SPEED_KMH_H0 gives header Speed, value "0,0", p_Right width 35, unit "km/h", extra "H0",
    ''' border 0 and no sign.
    ''' </summary>
    Property Parameter_Main As DisplayPage.ParameterType_e
        Set(ByVal Parameter As DisplayPage.ParameterType_e)

            ' Values from _End_ up are not kept; they fall back to EMPTY, which clears the whole
            ' tile.
            If Parameter < DisplayPage.ParameterType_e._End_ Then
                _Parameter_Main = Parameter
            Else
                _Parameter_Main = DisplayPage.ParameterType_e.EMPTY
            End If

            Select Case _Parameter_Main

                Case DisplayPage.ParameterType_e.EMPTY
                    Set_Main(Header_e.Emtpy, "", 0, "", "")

                Case DisplayPage.ParameterType_e.SPEED_CMS
                    Set_Main(Header_e.Speed, "0,0", 35, "cm/s", "")

                Case DisplayPage.ParameterType_e.SPEED_MS
                    Set_Main(Header_e.Speed, "0,0", 35, "m/s", "")

                Case DisplayPage.ParameterType_e.SPEED_IPS
                    Set_Main(Header_e.Speed, "0,0", 35, "in/s", "")

                Case DisplayPage.ParameterType_e.SPEED_FPS
                    Set_Main(Header_e.Speed, "0,0", 35, "ft/s", "")

                Case DisplayPage.ParameterType_e.SPEED_KMH_H0
                    Set_Main(Header_e.Speed, "0,0", 35, "km/h", "H0")

                Case DisplayPage.ParameterType_e.SPEED_MPH_H0
                    Set_Main(Header_e.Speed, "0,0", 35, "mph", "H0")

                Case DisplayPage.ParameterType_e.DISTANCE_M
                    Set_Main(Header_e.Distance, "00,00", 9, "m", "")

                Case DisplayPage.ParameterType_e.DISTANCE_FT
                    Set_Main(Header_e.Distance, "00,00", 9, "ft", "")

                Case DisplayPage.ParameterType_e.DISTANCE_H0_KM
                    Set_Main(Header_e.Distance, "00,00", 21, "km", "H0")

                Case DisplayPage.ParameterType_e.DISTANCE_H0_MIL
                    Set_Main(Header_e.Distance, "00,00", 21, "mil", "H0")

                Case DisplayPage.ParameterType_e.SLOPEX
                    Set_Main(Header_e.SlopeX, "00,0", 9, "%", "", 6, True)

                Case DisplayPage.ParameterType_e.SLOPEY
                    Set_Main(Header_e.SlopeY, "00,0", 9, "%", "", 6, True)

                Case DisplayPage.ParameterType_e.VOLTAGE
                    Set_Main(Header_e.Voltage, "00,0", 9, "V", "")

                ' LOKLVL and LOKADDR show no unit and give p_Right zero width with a left border
                ' of 6. They differ only in the sign: LOKLVL shows "-" at width 9, while LOKADDR
                ' collapses the sign label.
                Case DisplayPage.ParameterType_e.LOKLVL
                    Set_Main(Header_e.LocoSteps, "  0", 0, "", "", 6, True)

                Case DisplayPage.ParameterType_e.LOKADDR
                    Set_Main(Header_e.LocoAddress, "  0", 0, "", "", 6, False)

                Case DisplayPage.ParameterType_e.DISTANCE_CM

            End Select

        End Set

        Get
            ' Returns the stored value, which is EMPTY after an out-of-range assignment.
            Return _Parameter_Main
        End Get
    End Property

End Class
