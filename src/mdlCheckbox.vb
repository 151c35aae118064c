''' <summary>
''' Bulk helpers that enable controls to match one checkbox's checked state, or set several
''' checkboxes to one state.
''' </summary>
Module mdlCheckbox
    Public Sub uChkControlSet(ByVal chkbx As CheckBox, ByVal ParamArray controls() As Control)
        For Each ctrl As Object In controls
            ctrl.Enabled = chkbx.CheckState = CheckState.Checked
        Next
    End Sub
    Public Sub uChkSetValue(ByVal chkVal As Object, ByVal ParamArray chks As CheckBox())
        For Each chk As CheckBox In chks
            chk.CheckState = chkVal
        Next
    End Sub
End Module
