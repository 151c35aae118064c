''' <summary>
''' Fills combo boxes from SQL queries built by joining the given column and table names into the
''' text, and binds each combo through a DataView whose sort fixes the list order. Optional special
''' rows (All, Custom, Blanks, NonBlanks) are unioned in from the Alls table with ids from -9999 to
''' -9996, and they sort ahead of the data rows. Whenever special rows are added, longKeys retypes
''' the key column to Long so that ucboAll's -9999L can select the All row.
''' </summary>
Module mdlCombo
    ''' <summary>
    '''Fill combo with data by sorting according to SortOrderFieldInDBC or SortOrderFieldNotInDBC
    ''' </summary>
    ''' <param name="strBoundColumn">Boundle column which consists data</param>
    ''' <param name="strlistField">Non Boundle column shows to the user</param>
    ''' <param name="strTable">Source table</param>
    ''' <param name="cbo">Combo box</param>
    ''' <param name="conval">Sql Connection <seealso href="http://msdn.microsoft.com/en-gb/library/system.data.sqlclient.sqlconnection.aspx">Sql.Sqlconnection</seealso></param>
    ''' <param name="PointToFirst">Combo value selection to First, default false.</param>
    ''' <param name="addAll">Add All option, default false</param>
    ''' <param name="SortOrderFieldInDBC">1 sorts by the bound column, any other value sorts by the list field, default 2.</param>
    ''' <param name="SortOrderFieldNotInDBC">Field for sorting by ascending order but its not in database table </param>
    Public Sub ucboFillBySort(ByVal strBoundColumn As String, ByVal strlistField As String, ByVal strTable As String, ByVal cbo As ComboBox, ByVal conval As SqlClient.SqlConnection, Optional ByVal PointToFirst As Boolean = False, Optional ByVal addAll As Boolean = False, Optional ByVal SortOrderFieldInDBC As Integer = 2, Optional ByVal SortOrderFieldNotInDBC As String = "")
        Dim mySelectQuery As String
        Dim Ds As DataSet
        Dim DV As DataView
        Dim SortOrderField As String
        Dim mySqlCommand As SqlClient.SqlCommand
        ' A non-empty SortOrderFieldNotInDBC becomes a third selected column and the only sort
        ' key, so SortOrderFieldInDBC is ignored in this branch.
        If SortOrderFieldNotInDBC.Length <> 0 Then
            If addAll Then
                mySelectQuery = "SELECT Id, Description, SortOrderField FROM (SELECT id,  Description, -9999 AS SortOrderField FROM Alls UNION ALL SELECT " & strCSV(strBoundColumn, strlistField, SortOrderFieldNotInDBC) & " FROM " & strTable & ") as Qry "
                SortOrderField = "SortOrderField"
                ' The outer query takes its column names from the Alls select, so the binding must
                ' use Id and Description rather than the caller's columns.
                strBoundColumn = "Id"
                strlistField = "Description"
            Else
                mySelectQuery = "SELECT " & strCSV(strBoundColumn, strlistField, SortOrderFieldNotInDBC) & " FROM " & strTable
                SortOrderField = SortOrderFieldNotInDBC
            End If
        Else
            If addAll Then
                ' All gets SortOrder -9999 and every table row gets -1, so All sorts first and the
                ' rest follow by the bound or list column.
                mySelectQuery = "SELECT Id, Description, SortOrder FROM (SELECT id, Description, -9999 AS SortOrder FROM Alls UNION ALL SELECT " & strCSV(strBoundColumn, strlistField) & ", -1 AS SortOrder FROM " & strTable & ") AS Qry "
                strBoundColumn = "Id"
                strlistField = "Description"
                If SortOrderFieldInDBC = 1 Then
                    SortOrderField = "SortOrder" & "," & strBoundColumn
                Else
                    SortOrderField = "SortOrder" & "," & strlistField
                End If
            Else
                mySelectQuery = "SELECT " & strCSV(strBoundColumn, strlistField) & " FROM " & strTable
                If SortOrderFieldInDBC = 1 Then
                    SortOrderField = strBoundColumn
                Else
                    SortOrderField = strlistField
                End If
            End If
        End If

        mySqlCommand = New SqlClient.SqlCommand(mySelectQuery, conval)
        Dim mySqlDataAdapter As New SqlClient.SqlDataAdapter(mySqlCommand)
        Ds = New DataSet
        mySqlDataAdapter.Fill(Ds)
        If addAll Then longKeys(Ds, strBoundColumn)
        ' OriginalRows keeps the filled rows, which are Unchanged after Fill or after the
        ' AcceptChanges in longKeys.
        DV = New DataView(Ds.Tables(0), "", SortOrderField, DataViewRowState.OriginalRows)
        cbo.DisplayMember = strlistField
        cbo.ValueMember = strBoundColumn
        cbo.DataSource = DV
        If Not (PointToFirst) Then
            cbo.SelectedIndex = -1
        End If
    End Sub
    Public Sub ucbofillAdvanced(ByVal strBoundColumn As String, ByVal strlistField As String, ByVal strTable As String, ByVal cbo As ComboBox, ByVal conStr As SqlClient.SqlConnection, Optional ByVal isAddAll As Boolean = False, Optional ByVal isAddCustom As Boolean = False, Optional ByVal isAddBlank As Boolean = False, Optional ByVal isAddNonBlank As Boolean = False, Optional ByVal SortOrderField As String = "''", Optional ByVal SortType As String = "Asc")
        Dim mySqlCommand As SqlClient.SqlCommand
        Dim mySelectQry As String
        ' SortOrderField defaults to the SQL literal '' so the query stays valid with no sort
        ' column; data rows get SortOrder -1.
        mySelectQry = "SELECT " & strCSV(strBoundColumn, strlistField) & " " & ",-1 AS SortOrder" & " ," & SortOrderField & " as dataSortOrderField FROM " & strTable
        If isAddAll Then
            mySelectQry = "SELECT -9999 AS Id, Description AS DDD, -9999 AS SortOrder ,'-9999' as dataSortOrderField FROM Alls UNION ALL " & mySelectQry
        End If
        If isAddCustom Then
            ' Each special row is prepended to the text, but the ORDER BY on SortOrder still
            ' places them as All, Custom, Blanks, NonBlanks, then the data.
            mySelectQry = "SELECT -9998 AS Id,'(Custom...)' AS DDD, -9998 AS SortOrder,'-9998' as dataSortOrderField FROM Alls UNION ALL " & mySelectQry
        End If
        If isAddBlank Then
            mySelectQry = "SELECT -9997 AS Id,'(Blanks)' AS DDD, -9997 AS SortOrder,'-9997' as dataSortOrderField FROM Alls UNION ALL " & mySelectQry
        End If
        If isAddNonBlank Then
            mySelectQry = "SELECT -9996 AS Id,'(NonBlanks)' AS DDD, -9996 AS SortOrder,'-9996' as dataSortOrderField FROM Alls UNION ALL " & mySelectQry
        End If
        mySelectQry = "SELECT Id,DDD,SortOrder,dataSortOrderField FROM (" & mySelectQry & ") as Qry ORDER BY SortOrder"

        ' With the default sort field, the second sort key is column position 2, which is the
        ' display text DDD.
        If SortOrderField = "''" Then
            mySelectQry = mySelectQry & ",2 " & SortType
        Else
            mySelectQry = mySelectQry & ",dataSortOrderField " & SortType
        End If

        mySqlCommand = New SqlClient.SqlCommand(mySelectQry, conStr)

        Dim mySqlAdaptor As New SqlClient.SqlDataAdapter(mySqlCommand)
        Dim Ds As New DataSet
        mySqlAdaptor.Fill(Ds)
        If isAddAll Or isAddCustom Or isAddBlank Or isAddNonBlank Then longKeys(Ds, "Id")
        Dim DVW As DataView
        ' The DataView's sort decides the final order handed to the combo: SortOrder then DDD, or
        ' dataSortOrderField alone when a sort field was given.
        If SortOrderField = "''" Then
            DVW = New DataView(Ds.Tables(0), "", "SortOrder,DDD", DataViewRowState.OriginalRows)
        Else
            DVW = New DataView(Ds.Tables(0), "", "dataSortOrderField", DataViewRowState.OriginalRows)
        End If
        cbo.DisplayMember = "DDD"
        cbo.ValueMember = "ID"
        ' ToTable copies the rows in view order into a new table, so the filled table can be
        ' disposed on the next line without affecting the combo.
        cbo.DataSource = DVW.ToTable.Copy
        DVW.Table.Dispose()

    End Sub

    ''' <summary>
    ''' Gives the key column of the set's table the type Long. The code sets the combos that have
    ''' the special rows with Long values (-9999L, a Long variable), and Mono's SelectedValue finds
    ''' an item only when the value has the item's own type.
    ''' </summary>
    Private Sub longKeys(ByVal ds As DataSet, ByVal keyColumn As String)
        Dim dt As DataTable = ds.Tables(0)
        ' A column's DataType cannot be changed once it holds rows, so the retyping is done on an
        ' empty clone and the rows are copied in afterwards.
        Dim keyed As DataTable = dt.Clone()
        keyed.Columns(keyColumn).DataType = GetType(Long)
        For Each r As DataRow In dt.Rows
            keyed.Rows.Add(r.ItemArray)
        Next
        ' The callers' OriginalRows views would hide Added rows, so the rows are marked Unchanged
        ' here.
        keyed.AcceptChanges()
        ' The retyped table replaces the original, so Tables(0) refers to it afterwards.
        ds.Tables.Remove(dt)
        ds.Tables.Add(keyed)
    End Sub

    Public Sub ucboClearIndex(ByVal ParamArray cbox() As ComboBox)
        For Each combo As ComboBox In cbox
            combo.SelectedIndex = -1
        Next
    End Sub
    Public Sub ucboAll(ByVal ParamArray cbox() As ComboBox)
        For Each Combo As ComboBox In cbox
            ' Selects the All row; this matches only when the key column is Long, which longKeys
            ' arranges.
            Combo.SelectedValue = -9999L
        Next
    End Sub
    Sub clearcombo(ByVal obj As Object, ByVal keycode As Long)
        ' The Delete key clears the combo's selection; obj is late-bound, so it must expose
        ' SelectedIndex.
        If keycode = Keys.Delete Then obj.SelectedIndex = -1
    End Sub

End Module
