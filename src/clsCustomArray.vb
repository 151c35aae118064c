''' <summary>
''' Holds id column names as string fields, plus a DataSet whose single table stores entries as
''' three text columns: Name, Condition and Id. customok clears all tables and rebuilds that table.
''' contentDelete indexes Tables(0), so customok must run first.
''' </summary>
Public Class clsCustomArray
    Public arrayId As Array
    Public MemberType As String = "MemberTypeId"
    Public FeesCategory As String = "FeesCategoryId"

    Public Area As String = "AreaId"
    Public District As String = "DistrictId"
    Public Religion As String = "ReligionId"
    Public Caste As String = "CasteId"
    Public MaritalStatus As String = "MaritalStatusId"

    Public Information1 As String = "Information1Id"

    Public Information2 As String = "Information2Id"

    Public Information3 As String = "Information3Id"
    Public BloodGroup As String = "BloodGroupId"
    Public Installment As String = "InstallmentId"
    Public Fees As String = "FeesId"
    Public dsCustom As New DataSet
    Public Sub customok()
        dsCustom.Tables.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub
    Public Sub contentDelete(ByVal Name As String)
        ' Walking backward keeps the remaining indices valid when Delete removes a newly added row
        ' from the collection at once.
        For i = dsCustom.Tables(0).Rows.Count - 1 To 0 Step -1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                dsCustom.Tables(0).Rows(i).Delete()
            End If
        Next
    End Sub
End Class
