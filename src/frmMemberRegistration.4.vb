' Opens the shared frmSelect picker over the Member table so the user can pick a member from this
' registration form. selectMember reads the gShowInfo4, gShowInfo5 and gShowInfo6 flags and the
' matching captions from mdlStart to decide which optional Information columns appear. It sets the
' picker's column list, captions, widths and column count together so they stay in step. It then
' sets the table, filter, sort order, connection and position, and shows the picker modally, so
' every setting has to be in place before ShowDialog.
Imports System.Data.SqlClient
Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver

''' <summary>
''' The display order is always Name, then Membership No., then each enabled Information column in
''' ascending number, then Mobile No. So currCols is 3 plus the number of flags that are on; for
''' example, with 4 and 6 on the picker shows 5 columns.
''' </summary>
Private Sub selectMember()
        ' My.Forms hands back the project's default instance, so the same frmSelect object is
        ' reused on every call. Properties this method does not assign, such as captions numbered
        ' above currCols, carry over from earlier uses of that form.
        Dim frm As frmSelect = My.Forms.frmSelect
        ' VB's And on Booleans evaluates all three operands. This branch is taken only when all
        ' three flags are on, which gives the full six-column layout.
        If mdlStart.gShowInfo4 And mdlStart.gShowInfo5 And mdlStart.gShowInfo6 Then
            ' The first argument is the key column and the next ten are display slots. Unused
            ' slots hold the SQL empty-string literal '', so the argument count stays at ten
            ' display expressions.
            frm.LoadSelectDet("Member.MemberId", _
                               "MemberName", _
                               "MembershipNo", _
                               "Information4", _
                               "Information5", _
                               "Information6", _
                               "MobNo", _
                               "''", "''", "''", "''")
            ' Static caption names
            frm.currCapName1 = "Name"
            frm.currCapName2 = "Membership No."
            ' The Information captions come from mdlStart settings rather than literals, so these
            ' headings follow the configured names.
            frm.currCapName3 = mdlStart.gInfo4Caption
            frm.currCapName4 = mdlStart.gInfo5Caption
            frm.currCapName5 = mdlStart.gInfo6Caption
            frm.currCapName6 = "Mobile No."
            ' Columns widths
            frm.currColWidth(2, 2, 1, 1, 1, 1, 0, 0, 0, 0)
            ' currColWidth takes ten entries, one per display slot, and slots past the real
            ' columns get 0. Here six real columns are followed by four zeros, and currCols must
            ' match that count of six.
            frm.currCols = 6
        ElseIf mdlStart.gShowInfo4 = False And mdlStart.gShowInfo5 = False And mdlStart.gShowInfo6 = False Then


            ' With every flag off only the three fixed columns remain, so seven of the ten display
            ' slots are padded with ''.
            frm.LoadSelectDet("Member.MemberId", _
                               "MemberName", _
                               "MembershipNo", _
                               "MobNo", _
                               "''", "''", "''", "''", "''", "''", "''")
            ' Static caption names
            frm.currCapName1 = "Name"
            frm.currCapName2 = "Membership No."
            frm.currCapName3 = "Mobile No."
            ' Columns widths
            frm.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            ' The three captions and three nonzero widths above line up with MemberName,
            ' MembershipNo and MobNo.
            frm.currCols = 3

        Else
            ' The nested chain tests each mixed combination in turn. A single enabled flag yields
            ' four columns and two enabled flags yield five, always with MobNo moved to the last
            ' real slot.
            If mdlStart.gShowInfo4 = True And mdlStart.gShowInfo5 = False And mdlStart.gShowInfo6 = False Then

                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information4", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo4Caption
                frm.currCapName4 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                ' For example, with only Information4 on, the columns are Name, Membership No.,
                ' the Information4 caption and Mobile No., which gives 4 columns.
                frm.currCols = 4

            ElseIf mdlStart.gShowInfo4 = True And mdlStart.gShowInfo5 = True And mdlStart.gShowInfo6 = False Then

                   frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information4", _
                                   "Information5", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo4Caption
                frm.currCapName4 = mdlStart.gInfo5Caption
                frm.currCapName5 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                frm.currCols = 5
            ElseIf mdlStart.gShowInfo4 = True And mdlStart.gShowInfo5 = False And mdlStart.gShowInfo6 = True Then


                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information4", _
                                   "Information6", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo4Caption
                frm.currCapName4 = mdlStart.gInfo6Caption
                frm.currCapName5 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                frm.currCols = 5

            ElseIf mdlStart.gShowInfo4 = False And mdlStart.gShowInfo5 = True And mdlStart.gShowInfo6 = False Then

                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information5", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo5Caption
                frm.currCapName4 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 1, 0, 0, 0, 0, 0, 0)
                ' In this layout Information5 gets width 1, while the other single-flag layouts
                ' use 2 for every real column.
                frm.currCols = 4

                ElseIf mdlStart.gShowInfo4 = True And mdlStart.gShowInfo5 = True And mdlStart.gShowInfo6 = False Then

                      frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information4", _
                                   "Information5", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo4Caption
                frm.currCapName4 = mdlStart.gInfo5Caption
                frm.currCapName5 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                frm.currCols = 5

            ElseIf mdlStart.gShowInfo4 = False And mdlStart.gShowInfo5 = True And mdlStart.gShowInfo6 = True Then

                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information5", _
                                   "Information6", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo5Caption
                frm.currCapName4 = mdlStart.gInfo6Caption
                frm.currCapName5 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                frm.currCols = 5

            ElseIf mdlStart.gShowInfo4 = False And mdlStart.gShowInfo5 = False And mdlStart.gShowInfo6 = True Then

                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information6", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo6Caption
                frm.currCapName4 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                frm.currCols = 4

            ElseIf mdlStart.gShowInfo4 = True And mdlStart.gShowInfo5 = False And mdlStart.gShowInfo6 = True Then

                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information4", _
                                   "Information6", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo4Caption
                frm.currCapName4 = mdlStart.gInfo6Caption
                frm.currCapName5 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                frm.currCols = 5
            ElseIf mdlStart.gShowInfo4 = False And mdlStart.gShowInfo5 = True And mdlStart.gShowInfo6 = True Then

                frm.LoadSelectDet("Member.MemberId", _
                                   "MemberName", _
                                   "MembershipNo", _
                                   "Information5", _
                                   "Information6", _
                                   "MobNo", _
                                   "''", "''", "''", "''", "''")
                ' Static caption names
                frm.currCapName1 = "Name"
                frm.currCapName2 = "Membership No."
                frm.currCapName3 = mdlStart.gInfo5Caption
                frm.currCapName4 = mdlStart.gInfo6Caption
                frm.currCapName5 = "Mobile No."
                ' Columns widths
                frm.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                frm.currCols = 5
            End If
        End If
        ' The LEFT JOIN keeps members that have no preferred-mobile row, and MobNo comes back null
        ' for them. A member with more than one 'Y' row appears once per such row. The key column
        ' is qualified as Member.MemberId because both tables carry a MemberId column, and an
        ' unqualified name would be ambiguous.
        frm.currTable = " Member LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y' "
        ' Rows are sorted by MemberName regardless of which optional columns are shown.
        frm.currOrderBy = "MemberName"
        frm.IsExtendedSearch = False
        ' The picker is placed relative to this form's current position. For example, if this form
        ' sits at (100, 50), the picker's left and top become 180 and 235.
        frm.currLeft = Me.Location.X + 80
        frm.currTop = Me.Location.Y + 185
        ' The query runs on the member connection held in mdlConnection rather than on a
        ' connection opened here.
        frm.currConn = mdlConnection.conMember
        ' 1=1 is always true, so TypeOfMember = 'I' is the only condition that actually filters
        ' rows.
        frm.currWhere = "1=1 AND TypeOfMember = 'I'"
        frm.currFormHW(400, 800)
        ' ShowDialog blocks until the picker closes. selectMember returns no value and reads
        ' nothing back from frm after this call.
        frm.ShowDialog()
        ' This clears only the local variable. The default instance behind My.Forms.frmSelect is
        ' left as it is.
        frm = Nothing

    End Sub

End Class
