' A configuration page that fills fixed label and value pairs from resource strings when it loads,
' and raises its own Click event when any nested child control is clicked.
Imports CynoVan.My.Resources

Public Class DisplayLayout_Config
    Inherits UserControl

    ''' <summary>
    ''' Recurses depth-first, so every descendant at any depth gets the handler.
    ''' </summary>
    Private Sub Add_Control_Handler(Control As Control)
        For Each C As Control In Control.Controls
            Add_Control_Handler(C)
        Next
        AddHandler Control.Click, AddressOf Control_Click
    End Sub
    Private Sub Control_Click(sender As Object, e As System.EventArgs)
        ' Re-raises the click as this control's own Click event.
        OnClick(e)
    End Sub

    Private Sub DisplayLayout_Config_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each C As Control In Controls
            Add_Control_Handler(C)
        Next

        l_Header.Text = My.Resources.Header_Config
        l_Label3.Text = My.Resources.Label_MC_Address
        ' Numbers are converted implicitly to text, so this shows "50".
        l_Value3.Text = 50
        l_Label4.Text = My.Resources.Label_LocoAddress
        l_Value4.Text = 3
        l_Label5.Text = My.Resources.Label_LocoAddrAuto
        l_Value5.Text = "(✓)"
        l_Label6.Text = My.Resources.Label_Brightness
        l_Value6.Text = 8
    End Sub
End Class
