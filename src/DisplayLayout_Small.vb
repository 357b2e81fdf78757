' Shows up to six parameters on a small display, each as a pair of labels: a title and a value.
' Each Parameter_N setter checks the requested parameter type against _End_, stores it in its own
' backing field and calls Set_Paramter. Set_Paramter gets the title text from Get_LabelText
' through the private Header_e categories and writes a zero placeholder with the unit. The six
' slots share nothing but these two helpers, and in this code a slot's labels are written only
' when its setter runs.
Option Strict On
Public Class DisplayLayout_Small

    ''' <summary>
    ''' Groups parameter types into title categories, so several types share one title: all six
    ''' speed units map to Speed and all five distance units map to Distance. Emtpy has no case in
    ''' Get_LabelText.
    ''' </summary>
    Private Enum Header_e
        Emtpy = 0
        Speed = 1
        Distance = 2
        SlopeX = 3
        SlopeY = 4
        Voltage = 5
        LocoSteps = 6
        LocoAddress = 7
    End Enum

    ''' <summary>
    ''' Looks up the title text in the project resources. Emtpy, or any header without a case, falls
    ''' through to an empty string. SlopeX reads Label_Slope while SlopeY reads Label_Grade.
    ''' </summary>
    Private Function Get_LabelText(ByVal Header As Header_e) As String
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
        End Select
        Return ""
    End Function
    ''' <summary>
    ''' Writes the title and a zero placeholder to one label pair. The placeholder has a comma as
    ''' decimal separator and the unit's number of decimals; for example, SPEED_MS gives "0,00 m/s"
    ''' and SPEED_CMS gives "0,0 cm/s". A type with no case leaves both labels as they were. Only
    ''' the Text of each label changes, so passing Label ByRef has no effect on the caller's
    ''' reference.
    ''' </summary>
    Private Sub Set_Paramter(ByVal Type As DisplayPage.ParameterType_e, ByRef Label As Label, ByVal Value As Label)
        Select Case Type
            Case DisplayPage.ParameterType_e.EMPTY
                Label.Text = ""
                Value.Text = ""
            Case DisplayPage.ParameterType_e.SPEED_CMS
                Label.Text = Get_LabelText(Header_e.Speed)
                Value.Text = "0,0 cm/s"
            Case DisplayPage.ParameterType_e.SPEED_MS
                Label.Text = Get_LabelText(Header_e.Speed)
                Value.Text = "0,00 m/s"
            Case DisplayPage.ParameterType_e.SPEED_IPS
                Label.Text = Get_LabelText(Header_e.Speed)
                Value.Text = "0,0 in/s"
            Case DisplayPage.ParameterType_e.SPEED_FPS
                Label.Text = Get_LabelText(Header_e.Speed)
                Value.Text = "0,0 ft/s"
            Case DisplayPage.ParameterType_e.SPEED_KMH_H0
                Label.Text = Get_LabelText(Header_e.Speed)
                Value.Text = "0,0 km/h"
            Case DisplayPage.ParameterType_e.SPEED_MPH_H0
                Label.Text = Get_LabelText(Header_e.Speed)
                Value.Text = "0,0 mph"
            Case DisplayPage.ParameterType_e.DISTANCE_CM
                Label.Text = Get_LabelText(Header_e.Distance)
                Value.Text = "0 cm"
            Case DisplayPage.ParameterType_e.DISTANCE_M
                Label.Text = Get_LabelText(Header_e.Distance)
                Value.Text = "0,00 m"
            Case DisplayPage.ParameterType_e.DISTANCE_FT
                Label.Text = Get_LabelText(Header_e.Distance)
                Value.Text = "0,00 ft"
            Case DisplayPage.ParameterType_e.DISTANCE_H0_KM
                Label.Text = Get_LabelText(Header_e.Distance)
                Value.Text = "0,00 km"
            Case DisplayPage.ParameterType_e.DISTANCE_H0_MIL
                Label.Text = Get_LabelText(Header_e.Distance)
                Value.Text = "0,00 mil"
            Case DisplayPage.ParameterType_e.SLOPEX
                Label.Text = Get_LabelText(Header_e.SlopeX)
                ' The slope and voltage placeholders show two integer digits, while the speed and
                ' distance placeholders show one.
                Value.Text = "00,0 %"
            Case DisplayPage.ParameterType_e.SLOPEY
                Label.Text = Get_LabelText(Header_e.SlopeY)
                Value.Text = "00,0 %"
            Case DisplayPage.ParameterType_e.VOLTAGE
                Label.Text = Get_LabelText(Header_e.Voltage)
                Value.Text = "00,0 V"
            ' Loco step and loco address show a bare integer with no unit.
            Case DisplayPage.ParameterType_e.LOKLVL
                Label.Text = Get_LabelText(Header_e.LocoSteps)
                Value.Text = "0"
            Case DisplayPage.ParameterType_e.LOKADDR
                Label.Text = Get_LabelText(Header_e.LocoAddress)
                Value.Text = "0"
        End Select
    End Sub

    ''' <summary>
    ''' Backing field for slot 1. It starts as EMPTY and is changed only by the Parameter_1 setter.
    ''' </summary>
    Dim _Parameter_1 As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_1 As DisplayPage.ParameterType_e
        Get
            Return _Parameter_1
        End Get
        Set(value As DisplayPage.ParameterType_e)
            ' Values from _End_ up are stored as EMPTY, so the getter then returns EMPTY rather
            ' than the value passed in.
            If value < DisplayPage.ParameterType_e._End_ Then
                _Parameter_1 = value
            Else
                _Parameter_1 = DisplayPage.ParameterType_e.EMPTY
            End If
            ' Passes the stored value rather than the incoming one, so an input of _End_ or above
            ' blanks l_Label1 and l_Value1 through the EMPTY case. Each assignment, even of the
            ' same type, also resets the value label to its zero placeholder.
            Set_Paramter(_Parameter_1, l_Label1, l_Value1)
        End Set
    End Property

    Dim _Parameter_2 As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    ''' <summary>
    ''' Repeats slot 1's check and refresh on l_Label2 and l_Value2. All six slots differ only in
    ''' their backing field and label pair, so a change to the check must be made in each of them.
    ''' </summary>
    Public Property Parameter_2 As DisplayPage.ParameterType_e
        Get
            Return _Parameter_2
        End Get
        Set(value As DisplayPage.ParameterType_e)
            If value < DisplayPage.ParameterType_e._End_ Then
                _Parameter_2 = value
            Else
                _Parameter_2 = DisplayPage.ParameterType_e.EMPTY
            End If
            ' Refreshes the second label pair from the value that was stored.
            Set_Paramter(_Parameter_2, l_Label2, l_Value2)
        End Set
    End Property

    Dim _Parameter_3 As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_3 As DisplayPage.ParameterType_e
        Get
            Return _Parameter_3
        End Get
        Set(value As DisplayPage.ParameterType_e)
            If value < DisplayPage.ParameterType_e._End_ Then
                _Parameter_3 = value
            Else
                _Parameter_3 = DisplayPage.ParameterType_e.EMPTY
            End If
            ' Refreshes the third label pair from the value that was stored.
            Set_Paramter(_Parameter_3, l_Label3, l_Value3)
        End Set
    End Property

    Dim _Parameter_4 As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_4 As DisplayPage.ParameterType_e
        Get
            Return _Parameter_4
        End Get
        Set(value As DisplayPage.ParameterType_e)
            If value < DisplayPage.ParameterType_e._End_ Then
                _Parameter_4 = value
            Else
                _Parameter_4 = DisplayPage.ParameterType_e.EMPTY
            End If
            ' Refreshes the fourth label pair from the value that was stored.
            Set_Paramter(_Parameter_4, l_Label4, l_Value4)
        End Set
    End Property

    Dim _Parameter_5 As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_5 As DisplayPage.ParameterType_e
        Get
            Return _Parameter_5
        End Get
        Set(value As DisplayPage.ParameterType_e)
            If value < DisplayPage.ParameterType_e._End_ Then
                _Parameter_5 = value
            Else
                _Parameter_5 = DisplayPage.ParameterType_e.EMPTY
            End If
            ' Refreshes the fifth label pair from the value that was stored.
            Set_Paramter(_Parameter_5, l_Label5, l_Value5)
        End Set
    End Property

    Dim _Parameter_6 As DisplayPage.ParameterType_e = DisplayPage.ParameterType_e.EMPTY
    Public Property Parameter_6 As DisplayPage.ParameterType_e
        Get
            Return _Parameter_6
        End Get
        Set(value As DisplayPage.ParameterType_e)
            If value < DisplayPage.ParameterType_e._End_ Then
                _Parameter_6 = value
            Else
                _Parameter_6 = DisplayPage.ParameterType_e.EMPTY
            End If
            ' Refreshes the sixth and last label pair. Setting the type to EMPTY is how a slot is
            ' cleared.
            Set_Paramter(_Parameter_6, l_Label6, l_Value6)
        End Set
    End Property

End Class
