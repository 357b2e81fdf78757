Public Class DisplayLayout_LocoFunction
    Inherits UserControl

    ''' <summary>
    ''' Hooks Click on the control and every descendant, so clicking the header raises this
    ''' control's own Click.
    ''' </summary>
    Private Sub Add_Control_Handler(Control As Control)
        For Each C As Control In Control.Controls
            Add_Control_Handler(C)
        Next
        AddHandler Control.Click, AddressOf Control_Click
    End Sub
    Private Sub Control_Click(sender As Object, e As System.EventArgs)
        OnClick(e)
    End Sub

    Private Sub DisplayLayout_LocoFunction_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each C As Control In Controls
            Add_Control_Handler(C)
        Next

        l_Header.Text = My.Resources.Header_LocoFunction
    End Sub
End Class
