''' <summary>
''' Common input helpers of the forms: the focused input control is highlighted, and the
''' highlight is cleared when the focus leaves it.
''' </summary>
Public Module clsCommon

    ''' <summary>
    ''' GotFocus: shows which control takes the input.
    ''' </summary>
    Public Sub SetControlBackColor(ByVal ctl As Control)
        ctl.BackColor = Color.FromArgb(255, 255, 192)
    End Sub

    ''' <summary>
    ''' LostFocus: back to the normal input colour.
    ''' </summary>
    Public Sub CleanControlBackColor(ByVal ctl As Control)
        ctl.BackColor = SystemColors.Window
    End Sub

End Module
