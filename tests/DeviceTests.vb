Imports CynoVan

''' <summary>
''' The car's dialogs read the car stand-in when they open and write it on Set; each window is
''' slow to appear, so that only the dialog's retry can read the car.
''' </summary>
Public Class DeviceTests
    Private ReadOnly Folder As String = StandIn.Isolate()

    ''' <summary>
    ''' The WiFi text boxes hold each 32-character field with Chr(0) in place of the car's "ÿ"
    ''' padding, so the padding is trimmed before names are compared.
    ''' </summary>
    Private Shared Function Unpadded(Box As TextBox) As String
        Return Box.Text.TrimEnd(ChrW(0))
    End Function

    <Fact>
    Public Sub WiFiIsReadAndWritten()
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect()
            Dim WiFi As New frm_WiFiConfig(MainGlobal.USB_Port)
            Gui.ShowLate(WiFi)
            Assert.True(Gui.Until(Function() Unpadded(WiFi.txt_AP_SSID) = "MeasureCar-H0"))
            Assert.Equal("12345678", Unpadded(WiFi.txt_AP_Password))
            Assert.True(WiFi.chk_AutoChannel.Checked)
            Assert.False(WiFi.chk_StationEnable.Checked)
            WiFi.txt_AP_SSID.Text = "Layout"
            WiFi.chk_AutoChannel.Checked = False
            WiFi.num_AP_Channel.Value = 11
            WiFi.chk_StationEnable.Checked = True
            WiFi.txt_Station_SSID.Text = "Home"
            WiFi.txt_Station_Password.Text = "secret99"
            WiFi.cmd_Set.PerformClick()
            ' The expected flags are worked out as station on (&H40) plus channel 11 (&HB) with
            ' auto off (no &H80), giving &H4B, which the car logs as "flags 4B".
            Assert.True(Gui.Until(Function() Car.Log.Contains("flags 4B")))

            WiFi = New frm_WiFiConfig(MainGlobal.USB_Port)
            Gui.ShowLate(WiFi)
            ' A fresh dialog has to read the written settings back from the car, and channel 11
            ' comes back out of the low nibble of the flags.
            Assert.True(Gui.Until(Function() Unpadded(WiFi.txt_Station_SSID) = "Home"))
            Assert.Equal({"Layout", "12345678", "secret99"}, {Unpadded(WiFi.txt_AP_SSID), Unpadded(WiFi.txt_AP_Password), Unpadded(WiFi.txt_Station_Password)})
            Assert.Equal(11, WiFi.num_AP_Channel.Value)
            Assert.False(WiFi.chk_AutoChannel.Checked)
            Assert.True(WiFi.chk_StationEnable.Checked)
            WiFi.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DccAddressesAreReadAndWritten()
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect()
            Dim Dcc As New frm_DCCConfig(MainGlobal.USB_Port)
            Gui.ShowLate(Dcc)
            ' The factory DCC address is 3 and the factory auto value is 1, so the auto box starts
            ' checked.
            Assert.True(Gui.Until(Function() Dcc.num_DCC_Address.Value = 3))
            Assert.True(Dcc.chk_Lok_Address_Auto.Checked)
            Dcc.num_DCC_Address.Value = 50
            Dcc.chk_Lok_Address_Auto.Checked = False
            Dcc.num_Lok_Address.Value = 1234
            Dcc.cmd_Set.PerformClick()

            ' No wait is needed after Set, because the car carries out commands in the order their
            ' bytes arrive, so the <WA..> is done before this dialog's read.
            Dcc = New frm_DCCConfig(MainGlobal.USB_Port)
            Gui.ShowLate(Dcc)
            Assert.True(Gui.Until(Function() Dcc.num_DCC_Address.Value = 50))
            Assert.Equal(1234, Dcc.num_Lok_Address.Value)
            Assert.False(Dcc.chk_Lok_Address_Auto.Checked)
            Dcc.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DccAddressOutsideTheFieldsRangeLeavesTheRestLoaded()
        Using Dcc As New frm_DCCConfig(Nothing)
            ' The packet is worked out as "A", then DCC "0000" (0), loco "04D2" (1234) and auto
            ' "00". A DCC address of 0 is outside the field's range, so that field keeps 3 while
            ' the other values still load.
            Dcc._Port_ReceivePacket("A000004D200")
            Assert.Equal({3D, 1234D}, {Dcc.num_DCC_Address.Value, Dcc.num_Lok_Address.Value})
            Assert.False(Dcc.chk_Lok_Address_Auto.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub WheelFactorIsWrittenAndReadNegativeToo()
        Using Car = StandIn.Car("TT"), Main = StandIn.Connect()
            Dim Calibration As New frm_Calibration(MainGlobal.USB_Port)
            Gui.ShowLate(Calibration)
            ' A factor of -10 is sent as one two's-complement byte: 256 - 10 = 246, which is "F6".
            ' The car turns 246 back into 246 - 256 = -10 in its log.
            Calibration.num_WheelRim_Factor.Value = -10
            Calibration.cmd_Set.PerformClick()
            Assert.True(Gui.Until(Function() Car.Log.Contains("<WCF6> -> wheel factor -10")))

            Calibration = New frm_Calibration(MainGlobal.USB_Port)
            Gui.ShowLate(Calibration)
            Assert.True(Gui.Until(Function() Calibration.num_WheelRim_Factor.Value = -10))
            Calibration.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DisplayPagesAreReadWrittenAndPaged()
        Using Car = StandIn.Car("H0"), Main = StandIn.Connect()
            Dim Display As New frm_DisplayConfig(MainGlobal.USB_Port)
            Gui.ShowLate(Display)
            ' Factory page 0 is {2, 5, 8, ...}: the Medium layout, value 1 at index 5 and value 2
            ' at index 8. The ">" is expected because page 1 also holds a layout.
            Assert.True(Gui.Until(Function() Display.cb_Value1.SelectedIndex = 5 AndAlso Display.cmd_NextPage.Text = ">"))
            Assert.Equal(8, Display.cb_Value2.SelectedIndex)
            Assert.IsType(Of DisplayLayout_Medium)(Display.CurrentPage.Panel3.Controls(0))
            Assert.Equal(DisplayPage.ParameterType_e.SPEED_KMH_H0, CType(Display.CurrentPage.Panel3.Controls(0), DisplayLayout_Medium).Parameter_Main)
            Assert.False(Display.cmd_PreviousPage.Enabled)

            Display.cb_LayoutType.SelectedIndex = DisplayPage.DisplayLayout_e.Large
            ' The written page is worked out as page 00, layout 03 (Large), then 05 and 08 again,
            ' so changing the layout keeps the page's values.
            Assert.True(Gui.Until(Function() Car.Log.Contains("<WD0003050800000000> -> page 0 stored")))
            Assert.IsType(Of DisplayLayout_Large)(Display.CurrentPage.Panel3.Controls(0))

            Display.cmd_NextPage.PerformClick()
            ' On page 1 the test expects "+" because the car holds the following page 2 as all
            ' zeros.
            Assert.True(Gui.Until(Function() Display.CurrentPage.ID = 1 AndAlso Display.cmd_NextPage.Text = "+"))
            Assert.Equal(DisplayPage.DisplayLayout_e.Small, Display.CurrentPage.Display_Layout_Type)
            Assert.Equal("<", Display.cmd_PreviousPage.Text)

            Display.cmd_NextPage.PerformClick()
            Assert.True(Gui.Until(Function() Display.CurrentPage.ID = 2))
            Display.cb_LayoutType.SelectedIndex = DisplayPage.DisplayLayout_e.Large
            Display.cb_Value1.SelectedIndex = DisplayPage.ParameterType_e.VOLTAGE
            ' Value 1 at VOLTAGE is sent as 0E (14) after layout 03, and the other values stay
            ' zero.
            Assert.True(Gui.Until(Function() Car.Log.Contains("<WD02030E0000000000> -> page 2 stored")))

            Display.cmd_PreviousPage.PerformClick()
            Assert.True(Gui.Until(Function() Display.CurrentPage.ID = 1 AndAlso Display.cmd_NextPage.Text = ">"))
            Display.cmd_PreviousPage.PerformClick()
            ' Back on page 0 the layout must read as Large, the value stored earlier, and not the
            ' factory Medium.
            Assert.True(Gui.Until(Function() Display.CurrentPage.ID = 0 AndAlso Display.cb_LayoutType.SelectedIndex = DisplayPage.DisplayLayout_e.Large))
            Display.Close()
        End Using
    End Sub
End Class
