Imports CynoVan
Imports Layout = CynoVan.DisplayPage.DisplayLayout_e

''' <summary>
''' The display dialog: its value fields follow the layout that its preview shows.
''' </summary>
Public Class DisplayTests
    Private ReadOnly Folder As String = StandIn.Isolate()

    <Fact>
    Public Sub ValueFieldsFollowThePreviewsLayout()
        Using Display As New frm_DisplayConfig(Nothing)
            ' Show runs the form's Load before any layout is picked, so the previews below are
            ' built the way a user would see them.
            Display.Show()
            ' Kept in field order 1 to 6, so position i in each Enabled array below stands for
            ' cb_Value(i+1).
            Dim Fields = {Display.cb_Value1, Display.cb_Value2, Display.cb_Value3, Display.cb_Value4, Display.cb_Value5, Display.cb_Value6}
            Dim Value As String = CynoVan.My.Resources.Value

            ' The enum value is used as a list index, so this relies on cb_LayoutType holding its
            ' items in DisplayLayout_e order.
            Display.cb_LayoutType.SelectedIndex = Layout.Small
            ' Each layout switch puts a new preview in as the first control of CurrentPage.Panel3,
            ' and its type shows which layout was built.
            Assert.IsType(Of DisplayLayout_Small)(Display.CurrentPage.Panel3.Controls(0))
            Assert.Equal({Value & " 1", Value & " 6"}, {Display.l_Value1.Text, Display.l_Value6.Text})
            ' In Small, all six value fields stay usable.
            Assert.All(Fields, Sub(f) Assert.True(f.Enabled))

            Display.cb_LayoutType.SelectedIndex = Layout.Medium
            Assert.IsType(Of DisplayLayout_Medium)(Display.CurrentPage.Panel3.Controls(0))
            ' In Medium, field 1 is labelled ValueMain, field 2 ValueSub and field 3 reads "-",
            ' and only the first two fields are enabled.
            Assert.Equal({CynoVan.My.Resources.ValueMain, CynoVan.My.Resources.ValueSub, "-"}, {Display.l_Value1.Text, Display.l_Value2.Text, Display.l_Value3.Text})
            Assert.Equal({True, True, False, False, False, False}, Fields.Select(Function(f) f.Enabled))

            Display.cb_LayoutType.SelectedIndex = Layout.Large
            Assert.IsType(Of DisplayLayout_Large)(Display.CurrentPage.Panel3.Controls(0))
            Assert.Equal({True, False, False, False, False, False}, Fields.Select(Function(f) f.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub OnlySignedValuesGetAMinusSign()
        Using Display As New frm_DisplayConfig(Nothing)
            Display.Show()
            For Each Size As Layout In {Layout.Medium, Layout.Large}
                Display.cb_LayoutType.SelectedIndex = Size
                ' The label is looked up again on each pass because switching layouts replaces the
                ' preview; Find searches every child, and Single fails on zero or several matches.
                Dim Sign As Control = Display.CurrentPage.Panel3.Controls(0).Controls.Find("l_Sign", True).Single()
                ' The index comes from ParameterType_e, so the combo must list its items in that
                ' enum's order: SLOPEX must give "-" and SPEED_CMS an empty sign.
                Display.cb_Value1.SelectedIndex = DisplayPage.ParameterType_e.SLOPEX
                Assert.Equal("-", Sign.Text)
                Display.cb_Value1.SelectedIndex = DisplayPage.ParameterType_e.SPEED_CMS
                Assert.Equal("", Sign.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PageWithoutALayoutKeepsItsValues()
        ' With Layout.Empty, the first type passed must read back as VOLTAGE, and the sixth,
        ' passed as _End_, reads back as EMPTY.
        Dim Page As New DisplayPage(4, Layout.Empty, DisplayPage.ParameterType_e.VOLTAGE, 0, 0, 0, 0, DisplayPage.ParameterType_e._End_)
        Assert.Equal(DisplayPage.ParameterType_e.VOLTAGE, Page.ParameterType1)
        Assert.Equal(DisplayPage.ParameterType_e.EMPTY, Page.ParameterType6)
    End Sub

    <Fact>
    Public Sub LocoFunctionPreviewShowsItsHeaderAndPassesClicksOn()
        Using Display As New frm_DisplayConfig(Nothing)
            Display.Show()
            Dim Clicked As DisplayPage = Nothing
            ' Clicked records whichever page raises CurrentPage.Click, so the last assert can
            ' check that the page itself was passed.
            AddHandler Display.CurrentPage.Click, Sub(ByRef Page As DisplayPage) Clicked = Page
            Display.cb_LayoutType.SelectedIndex = Layout.Loco_Functions
            Dim Preview As DisplayLayout_LocoFunction = Display.CurrentPage.Panel3.Controls(0)
            ' The header is filled in after a short delay, so this waits up to 2 seconds; the
            ' result is not checked because the next assert reports a missing header.
            Gui.Until(Function() Preview.l_Header.Text <> "", 2)
            Assert.Equal(CynoVan.My.Resources.Header_LocoFunction, Preview.l_Header.Text)
            Assert.All({Display.cb_Value1, Display.cb_Value6}, Sub(f) Assert.False(f.Enabled))

            ' OnClick is protected on Control, so it is reached through reflection; this raises
            ' the header's Click without a mouse, and the preview must forward it to
            ' CurrentPage.Click.
            Preview.l_Header.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Preview.l_Header, {EventArgs.Empty})
            Assert.Same(Display.CurrentPage, Clicked)
        End Using
    End Sub
End Class
