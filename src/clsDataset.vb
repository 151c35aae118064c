Imports System.Data.SqlClient
''' <summary>
''' Shared look-ups of the SMS screens and the reminder: the sender-code settings that Settings
''' keeps in Params (INCLUDE_SENDER_CODE 0/1, SENDER_CODE, SENDER_POSITION "Top"/"Bottom") and the
''' occasions of one contact (ContactOccassions) for clsOccGrid.
''' </summary>
Public Class clsDataset

    Public IncludeSender As String
    Public senderCode As String
    Public senderPosition As String
    Public startStr As String

    ''' <summary>
    ''' (Re)loads the sender-code settings from Params on conMember.
    ''' </summary>
    Public Sub selectSalute()
        IncludeSender = getParams("INCLUDE_SENDER_CODE", conMember, Nothing)
        senderCode = getParams("SENDER_CODE", conMember, Nothing)
        senderPosition = getParams("SENDER_POSITION", conMember, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the occasions of one contact in Tables(0) (columns Date, Occassion,
    ''' OccassionCategory). categoryId -9999 means every category; when onlyInRange is True only
    ''' occasions whose day and month fall from fromDate to toDate (any year) are kept; a non-empty
    ''' occassion keeps only occasions of that name. ds (the caller's contact list) is not changed.
    ''' </summary>
    Public Function gridOccLoad(ByVal ds As DataSet, ByVal categoryId As Long, ByVal fromDate As Date, ByVal toDate As Date, ByVal onlyInRange As Boolean, ByVal contactId As Object, ByVal occassion As String) As DataSet
        Dim result As New DataSet
        Dim cmd As New SqlCommand
        cmd.Connection = conMember
        cmd.CommandText = "SELECT co.OccassionDate AS Date, co.Occassion, co.OccassionCategory FROM ContactOccassions AS co" _
            & " WHERE co.ContactId = @ContactId AND (@CategoryId = -9999 OR co.OccassionCategoryId = @CategoryId)" _
            & " AND (@Occassion = '' OR co.Occassion = @Occassion) ORDER BY MONTH(co.OccassionDate), DAY(co.OccassionDate)"
        cmd.Parameters.AddWithValue("@ContactId", contactId)
        cmd.Parameters.AddWithValue("@CategoryId", categoryId)
        cmd.Parameters.AddWithValue("@Occassion", If(occassion, ""))
        Dim da As New SqlDataAdapter(cmd)
        da.Fill(result)
        If onlyInRange Then
            Dim fromKey As Integer = fromDate.Month * 100 + fromDate.Day
            Dim toKey As Integer = toDate.Month * 100 + toDate.Day
            For i As Integer = result.Tables(0).Rows.Count - 1 To 0 Step -1
                Dim d As Date = CDate(result.Tables(0).Rows(i)("Date"))
                Dim key As Integer = d.Month * 100 + d.Day
                ' A range that passes the year end (e.g. 25/Dec to 05/Jan) wraps round.
                If Not (IIf(fromKey <= toKey, key >= fromKey And key <= toKey, key >= fromKey Or key <= toKey)) Then
                    result.Tables(0).Rows.RemoveAt(i)
                End If
            Next
        End If
        da.Dispose()
        cmd.Dispose()
        Return result
    End Function

End Class
