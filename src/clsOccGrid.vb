' Builds a reminder table of contacts who have occasions, with their default mobile number and
' default email. diffdate loads each contact in ContactMaster that has an occasion row into
' dsdiffdate. For each contact it asks objDataset.gridOccLoad for that contact's occasion rows. It
' then calls newtb once per returned row, so the rows end up in the class-level dataset rmds.
' newtable must rebuild rmds before any newtb call, and newtb copies contact details from
' dsdiffdate by row position, so both datasets are shared state.
Imports System.Data.SqlClient
Public Class clsOccGrid

    Const cnstformCaption As String = "Reminder"
    Const cxContactId As Byte = 0
    Const cxOccassion As Byte = 1
    Const cxName As Byte = 2
    Const cxAddress As Byte = 3
    Const cxMobile As Byte = 4
    Const cxEmailId As Byte = 5
    Private chkLod As Integer
    Private a As Integer
    Private s As Integer
    Private day As Integer
    Private month As Integer
    Private year As Integer
    Dim d As Date
    Private fdate As Date
    Private tdate As Date
    Private c As Integer
    Private chk As Integer = 0
    Private dsdiffdate As New DataSet
    Private newds As New DataSet
    Private newdob As New DataSet
    Private dsdob As New DataSet
    Private objDataset As New clsDataset
    Private contactOccId As Long
    Private reportPath As String
    Private contactId As Long = -1
    Private strarray(100) As Integer
    Private dsCustom As New DataSet
    Private index As Integer
    Private arrayId As Array
    Private Load As Integer
    Dim ctrl As ComboBox
    Private gridds As New DataSet
    Private dt As New DataTable
    Public gflag As Integer
    Private rmds As New DataSet()


    ''' <summary>
    ''' Returns True when at least one occasion row reached rmds and False otherwise; the function
    ''' has no As clause, so the result is an Object holding a Boolean.
    ''' </summary>
    Public Function diffdate()
        Dim ht As New Hashtable
        Dim strsql As String
        Dim cmd As New SqlCommand
        Dim da As New SqlDataAdapter
        Dim ds As New DataSet
        Dim dt As New DataTable
        ' Rebuilding rmds first drops rows from any earlier call and gives newtb the Tables(0) it
        ' writes into.
        newtable()
        newds.Clear()
        dsdiffdate.Clear()
        dsdob.Clear()
        ' Removing the table itself, not just its rows, makes da.Fill create a fresh Tables(0)
        ' shaped by this query.
        dsdiffdate.Tables.Clear()
      
        ' Style 106 with spaces replaced by slashes turns a DOB into a form such as 05/Mar/1990.
        ' Each subquery takes one default mobile (CountryCode then MobileNo) and one default
        ' email. DISTINCT therefore folds a contact with several occasions into a single row.
        strsql = " select distinct REPLACE(CONVERT(VARCHAR(11),cm.DOB,106),' ','/')" _
            + "as DOB , cm.ContactId,''as Slno,cm.Name,cm.ResAddress, (SELECT TOP 1  CountryCode + ContactMobiles.MobileNo " _
            + " FROM ContactMobiles INNER JOIN Contactmaster ON ContactMaster.ContactId=ContactMobiles.ContactId " _
            + " WHERE ContactMobiles.DefaultMobile='T' AND ContactMobiles.ContactId=cm.ContactId) as mob , " _
             + " (SELECT TOP 1 ContactEmails.EMailId FROM ContactEmails INNER JOIN Contactmaster " _
             + " ON ContactMaster.ContactId=ContactEmails.ContactId " _
           + " WHERE  ContactEmails.DefaultEmail='T' AND  ContactEmails.ContactId=cm.ContactId) as email " _
           + " from ContactMaster  as cm " _
           + " inner join ContactOccassions as co on co.ContactId = cm.ContactId " _
           + " and ActiveStatus = 'A' " _
            + "order by cm.Name "
        cmd = New SqlCommand(strsql, conMember)
        da = New SqlDataAdapter(cmd)
        da.Fill(dsdiffdate)
        For i As Integer = 0 To dsdiffdate.Tables(0).Rows.Count - 1
            ' The loop index i is the contact's row position in dsdiffdate, and newtb reads
            ' contact details back from that position.
            ds = objDataset.gridOccLoad(dsdiffdate, -9999, Date.Now, Date.Now, True, dsdiffdate.Tables(0).Rows(i)("ContactId"), "")

            For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Only the occasion text is kept; the Date and OccassionCategory values are passed
                ' in but newtb does not write them.
                newtb(i, ds.Tables(0).Rows(k)("Date"), ds.Tables(0).Rows(k)("Occassion"), ds.Tables(0).Rows(k)("OccassionCategory"))
            Next
            ds.Tables(0).Rows.Clear()
        Next
        ' If three contacts yield 2, 0 and 1 occasion rows, rmds holds 3 rows and the result is
        ' True.
        If rmds.Tables(0).Rows.Count > 0 Then
            diffdate = True
        Else
            diffdate = False
        End If
    End Function

    ''' <summary>
    ''' count is read before Rows.Add, so it is the index of the new row; with 4 existing rows, the
    ''' new row is row 4.
    ''' </summary>
    Private Sub newtb(ByVal index As Long, ByVal d As Date, Optional ByVal occ As String = "", Optional ByVal catName As String = "")
        Dim count As Integer
        With rmds
            count = .Tables(0).Rows.Count
            .Tables(0).Rows.Add()

            .Tables(0).Rows(count)("ContactId") = dsdiffdate.Tables(0).Rows(index)("ContactId")
            .Tables(0).Rows(count)("Name") = dsdiffdate.Tables(0).Rows(index)("Name")
            .Tables(0).Rows(count)("ResAddress") = dsdiffdate.Tables(0).Rows(index)("ResAddress")
            ' The query aliases mob and email are stored under the column names Mobile and Email.
            .Tables(0).Rows(count)("Mobile") = dsdiffdate.Tables(0).Rows(index)("mob")
            .Tables(0).Rows(count)("Email") = dsdiffdate.Tables(0).Rows(index)("email")
            .Tables(0).Rows(count)("Occassion") = occ

        End With
        count = count + 1
    End Sub

    ''' <summary>
    ''' The columns are added without a type, so they default to String and assigned values are
    ''' stored as text.
    ''' </summary>
    Private Sub newtable()
        rmds.Tables.Clear()
        With rmds
            .Tables.Add()
            .Tables(0).Columns.Add("ContactId")
            
            .Tables(0).Columns.Add("Name")
            .Tables(0).Columns.Add("ResAddress")
            .Tables(0).Columns.Add("Mobile")
            .Tables(0).Columns.Add("Email")
            .Tables(0).Columns.Add("Occassion")
        End With
    End Sub
End Class
