''' <summary>
''' Wraps MsgBox into a few fixed styles so forms report errors and ask confirmations in the same
''' words. errorTrap takes the text of a caught exception and, for the two key-conflict cases,
''' rewords it with the record kind it is given. The notices show a message with a fixed icon and
''' title. The Yes/No prompts return True only when Yes is clicked.
''' </summary>
Module mdlMsgBox

    ''' <summary>
    ''' Shows an error to the user and returns; a key conflict is told in words, with itemName naming
    ''' the kind of record.
    ''' </summary>
    Sub errorTrap(ByVal msg As String, ByVal itemName As String)
        ' The cases are chosen by matching the message text: a delete refused by a foreign key
        ' mentions "REFERENCE constraint", and a unique-key breach mentions "duplicate key". Any
        ' other text is shown unchanged with the Critical icon.
        If msg.Contains("REFERENCE constraint") Then
            uMsgE("This " & itemName & " is in use, it can't be deleted")
        ElseIf msg.Contains("duplicate key") Then
            uMsgExists(itemName)
        Else
            MsgBox(msg, MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Sub uMsgE(ByVal msg As String)
        MsgBox(msg, MsgBoxStyle.Exclamation, "Error")
    End Sub

    Sub uMsgI(ByVal msg As String)
        MsgBox(msg, MsgBoxStyle.Information, "Information")
    End Sub

    Sub uMsgD(Optional ByVal msgReason As String = "in 'New' Mode")
        uMsgE("Deletion is not possible " & msgReason)
    End Sub

    Sub uMsgExists(ByVal strName As String)
        uMsgE(strName & " Already Exists")
    End Sub

    Private Function uMsgConfirm(ByVal action As String, ByVal Formcaption As String, ByVal name As String) As Boolean
        ' DefaultButton2 makes No the default, so pressing Enter declines. The title joins the
        ' form caption and the action, for example "Confirm Member Delete".
        Return MsgBox("Are you sure you want to " & action & " " & name & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm " & Formcaption & " " & action) = MsgBoxResult.Yes
    End Function

    Function uMsgBoxDelete(ByVal Formcaption As String, ByVal DeleteName As String) As Boolean
        Return uMsgConfirm("Delete", Formcaption, DeleteName)
    End Function

    Function uMsgBoxCancel(ByVal Formcaption As String, ByVal CancelName As String) As Boolean
        Return uMsgConfirm("Cancel", Formcaption, CancelName)
    End Function

    Function uMsgSavechanges(ByVal Formcaption As String, ByVal EditName As String) As Boolean
        Return MsgBox("Are you sure you want to Save Changes " + EditName + "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm " + Formcaption + " Edit") = MsgBoxResult.Yes
    End Function

End Module
