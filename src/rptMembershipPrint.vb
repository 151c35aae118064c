''' <summary>
''' Shows a membership or birthday report in a report viewer, using data that other forms have
''' already prepared. The calling code sets FrmName before the form loads. The Load handler titles
''' the window, builds the folder holding the RDLC files, and then calls viewReport. viewReport
''' reads the chosen form's dtMember table and its filter fields (frmBirthdayReport or
''' frmMemberShipReport) plus the global header values. It binds these to the viewer as a data
''' source and report parameters, then renders. This form keeps no data of its own besides the
''' report folder and the selected mode, so the source form's fields must be filled before this form
''' opens.
''' </summary>
Public Class rptMembershipPrint
    Dim strCompany As String
    ''' <summary>
    ''' Folder that holds the RDLC files, with a trailing separator. Load sets it before it calls
    ''' viewReport, and viewReport joins a file name onto it.
    ''' </summary>
    Dim reportPath As String
    ''' <summary>
    ''' Selects the report. Only the exact text "BirthDayReport" gives the birthday layout; any
    ''' other value, including Nothing, gives the membership layout.
    ''' </summary>
    Public FrmName As String
    ''' <summary>
    ''' Binds one data table, one RDLC file and a set of parameters to rvMembershipReport, then
    ''' refreshes it. If the source table has no rows, a message is shown and the method returns
    ''' without changing the viewer.
    ''' </summary>
    Private Sub viewReport()
        ' One data source object serves whichever branch runs; its Name and Value are filled per
        ' branch.
        Dim rptDataSourec As New Microsoft.Reporting.WinForms.ReportDataSource
        If FrmName = "BirthDayReport" Then
            ' An empty result gives a message instead of an empty rendered report.
            If (frmBirthdayReport.dtMember.Rows.Count > 0) Then

                ' The data source name must match the dataset name declared inside
                ' rdlcBirthDayReport.rdlc, or the report finds no data.
                rptDataSourec.Name = "dsBirthdayReport"
                rptDataSourec.Value = frmBirthdayReport.dtMember
                ' Clearing first keeps a repeated call from leaving an earlier table bound next to
                ' the new one.
                Me.rvMembershipReport.LocalReport.DataSources.Clear()


                ' The full path is the startup folder, then the Rdlc folder, then the file name,
                ' as built in Load.
                Me.rvMembershipReport.LocalReport.ReportPath = reportPath & "rdlcBirthDayReport.rdlc"
                Me.rvMembershipReport.LocalReport.DataSources.Add(rptDataSourec)
                Dim strphone As String
                ' Builds the phone caption. An empty gPhone stays empty, so no label prints. A
                ' gPhone of "12345" becomes "Ph No : 12345".
                If gPhone = String.Empty Then
                    strphone = String.Empty
                Else
                    strphone = "Ph No : " & gPhone
                End If


                ' The header parameters (company, address, phone) come from global values and are
                ' built the same way in both branches.
                Dim objParameterCompany As New Microsoft.Reporting.WinForms.ReportParameter("strCompany", gCompanyName)
                Dim objParameterAddress As New Microsoft.Reporting.WinForms.ReportParameter("strAddress", gAddress1)
                Dim objParameterPhone As New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strphone)

                ' Each filter parameter starts empty. It takes the chosen value only when the
                ' filter text is not a single space, which the code treats as no selection.
                Dim objParameterArea As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterdstrct As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrDOB As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterMemberType As New Microsoft.Reporting.WinForms.ReportParameter
                objParameterstrDOB = New Microsoft.Reporting.WinForms.ReportParameter("strDOB", "NO")

                objParameterArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", "")
                If frmMemberShipReport.strArea <> " " Then
                    objParameterArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", frmBirthdayReport.strArea)
                End If
                objParameterdstrct = New Microsoft.Reporting.WinForms.ReportParameter("strdstrct", "")
                If frmBirthdayReport.strArea <> " " Then
                    objParameterdstrct = New Microsoft.Reporting.WinForms.ReportParameter("strdstrct", frmBirthdayReport.strDistrict)
                End If

                objParameterMemberType = New Microsoft.Reporting.WinForms.ReportParameter("strMemberType", "")
                If frmBirthdayReport.strMemtype <> " " Then
                    objParameterMemberType = New Microsoft.Reporting.WinForms.ReportParameter("strMemberType", frmBirthdayReport.strMemtype)
                End If


                ' This replaces the earlier "NO" default with the date text prepared on the
                ' birthday form.
                objParameterstrDOB = New Microsoft.Reporting.WinForms.ReportParameter("strDob", frmBirthdayReport.strfrmDOB)
                ' Each name passed here must be a parameter defined in the RDLC. A failure at this
                ' point surfaces as an exception caught in the Load handler.
                Me.rvMembershipReport.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {objParameterCompany, objParameterAddress, objParameterPhone, objParameterstrDOB, objParameterArea, objParameterdstrct, objParameterMemberType})

                ' Renders the report with the data source and parameters just set.
                Me.rvMembershipReport.RefreshReport()
            Else
                ' The viewer keeps whatever it showed before, because nothing was cleared on this
                ' path.
                uMsgE("No Data for Specified Condition")
                Exit Sub
            End If


        Else
            If (frmMemberShipReport.dtMember.Rows.Count > 0) Then
                ' The name matches the dataset in rdlcMemberShipReport.rdlc, and the table comes
                ' from the membership form.
                rptDataSourec.Name = "dsMemberShipReport"
                rptDataSourec.Value = frmMemberShipReport.dtMember
                Me.rvMembershipReport.LocalReport.DataSources.Clear()
                Me.rvMembershipReport.LocalReport.ReportPath = reportPath & "rdlcMemberShipReport.rdlc"
                Me.rvMembershipReport.LocalReport.DataSources.Add(rptDataSourec)
                Dim strphone As String
                If gPhone = String.Empty Then
                    strphone = String.Empty
                Else
                    strphone = "Ph No : " & gPhone
                End If


                Dim objParameterCompany As New Microsoft.Reporting.WinForms.ReportParameter("strCompany", gCompanyName)
                Dim objParameterAddress As New Microsoft.Reporting.WinForms.ReportParameter("strAddress", gAddress1)
                Dim objParameterPhone As New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strphone)

                ' Contact and extra-info values come straight from the membership form's fields.
                ' The captions for info 4 to 6 come from the global caption settings.
                Dim objParameterResponsibility As New Microsoft.Reporting.WinForms.ReportParameter("strResponsibility", frmMemberShipReport.strResponsibility)
                Dim objParameterPermanentAddr As New Microsoft.Reporting.WinForms.ReportParameter("strPermanentAddr", frmMemberShipReport.strPermanentAddr)
                Dim objParameterPresentAddr As New Microsoft.Reporting.WinForms.ReportParameter("strPresentAddr", frmMemberShipReport.strPresentAddr)
                Dim objParameterofficeAddr As New Microsoft.Reporting.WinForms.ReportParameter("strOfficeAddr", frmMemberShipReport.strOfficeAddr)
                Dim objParameterMobile As New Microsoft.Reporting.WinForms.ReportParameter("strMobile", frmMemberShipReport.strMobile)
                Dim objParameterstrResph As New Microsoft.Reporting.WinForms.ReportParameter("strResPh", frmMemberShipReport.strResPh)
                Dim objParameterstrOfficePh As New Microsoft.Reporting.WinForms.ReportParameter("strOfficePh", frmMemberShipReport.strOfficePh)

                Dim objParameterstrInfo4 As New Microsoft.Reporting.WinForms.ReportParameter("strInfo4", frmMemberShipReport.strInfo4)
                Dim objParameterstrInfo5 As New Microsoft.Reporting.WinForms.ReportParameter("strInfo5", frmMemberShipReport.strInfo5)
                Dim objParameterstrInfo6 As New Microsoft.Reporting.WinForms.ReportParameter("strInfo6", frmMemberShipReport.strInfo6)
                Dim objParameterstrInfo4Cap As New Microsoft.Reporting.WinForms.ReportParameter("strInfo4Caption", gInfo4Caption)
                Dim objParameterstrInfo5Cap As New Microsoft.Reporting.WinForms.ReportParameter("strInfo5Caption", gInfo5Caption)
                Dim objParameterstrInfo6Cap As New Microsoft.Reporting.WinForms.ReportParameter("strInfo6Caption", gInfo6Caption)
                ' These are declared empty here and assigned in the flag checks below before use.
                Dim objParameterDjbr As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterDOJ As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterDOB As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterDOR As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterPresentLeft As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrMemtype As New Microsoft.Reporting.WinForms.ReportParameter
                Dim optParameterstrGender As New Microsoft.Reporting.WinForms.ReportParameter
                Dim optParameterstrBld As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrArea As New Microsoft.Reporting.WinForms.ReportParameter
                Dim optParameterstrdstrct As New Microsoft.Reporting.WinForms.ReportParameter
                Dim optParameterstrRel As New Microsoft.Reporting.WinForms.ReportParameter
                Dim optParameterstrCaste As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrMStatus As New Microsoft.Reporting.WinForms.ReportParameter
                Dim optParameterstrMarStatus As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterReserved1 As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterReserved2 As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrInfo1 As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrInfo2 As New Microsoft.Reporting.WinForms.ReportParameter
                Dim objParameterstrInfo3 As New Microsoft.Reporting.WinForms.ReportParameter

                ' strDjbr carries frmMemberShipReport.strDate whenever any of the DOJ, DOB or DOR
                ' flags is "YES", and otherwise stays empty. Each date flag passes its own value
                ' or "NO". Example: strDOJ "NO" and strDOB "YES" give strDjbr = strDate, strDOJ =
                ' "NO" and strDOB = "YES".
                objParameterDjbr = New Microsoft.Reporting.WinForms.ReportParameter("strDjbr", "")
                If frmMemberShipReport.strDOJ = "YES" Then
                    objParameterDjbr = New Microsoft.Reporting.WinForms.ReportParameter("strDjbr", frmMemberShipReport.strDate)
                    objParameterDOJ = New Microsoft.Reporting.WinForms.ReportParameter("strDOJ", frmMemberShipReport.strDOJ)
                Else
                    objParameterDOJ = New Microsoft.Reporting.WinForms.ReportParameter("strDOJ", "NO")
                End If

                If frmMemberShipReport.strDOB = "YES" Then
                    objParameterDjbr = New Microsoft.Reporting.WinForms.ReportParameter("strDjbr", frmMemberShipReport.strDate)
                    objParameterDOB = New Microsoft.Reporting.WinForms.ReportParameter("strDOB", frmMemberShipReport.strDOB)
                Else
                    objParameterDOB = New Microsoft.Reporting.WinForms.ReportParameter("strDOB", "NO")
                End If

                ' For DOR the value passed is strtoDOR, not the flag itself.
                If frmMemberShipReport.strDOR = "YES" Then
                    objParameterDjbr = New Microsoft.Reporting.WinForms.ReportParameter("strDjbr", frmMemberShipReport.strDate)
                    objParameterDOR = New Microsoft.Reporting.WinForms.ReportParameter("strDOR", frmMemberShipReport.strtoDOR)
                Else
                    objParameterDOR = New Microsoft.Reporting.WinForms.ReportParameter("strDOR", "NO")
                End If
                ' strPresentLeft stays empty unless the present/left flag is "YES" or any of
                ' member type, gender or blood group is non-empty. All four checks assign the same
                ' strPLString, so their order does not change the result.
                objParameterPresentLeft = New Microsoft.Reporting.WinForms.ReportParameter("strPresentLeft", "")
                If frmMemberShipReport.strPresentLeft = "YES" Then
                    objParameterPresentLeft = New Microsoft.Reporting.WinForms.ReportParameter("strPresentLeft", frmMemberShipReport.strPLString)
                End If
                If frmMemberShipReport.strMemtype <> "" Then
                    objParameterPresentLeft = New Microsoft.Reporting.WinForms.ReportParameter("strPresentLeft", frmMemberShipReport.strPLString)
                End If
                If frmMemberShipReport.strGender <> "" Then
                    objParameterPresentLeft = New Microsoft.Reporting.WinForms.ReportParameter("strPresentLeft", frmMemberShipReport.strPLString)
                End If
                If frmMemberShipReport.strBloodGroup <> "" Then
                    objParameterPresentLeft = New Microsoft.Reporting.WinForms.ReportParameter("strPresentLeft", frmMemberShipReport.strPLString)
                End If

                ' strArea takes frmMemberShipReport.strArea when the area is not a single space,
                ' or when any of district, religion or caste is non-empty. Every branch assigns
                ' the same value.
                objParameterstrArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", "")
                If frmMemberShipReport.strArea <> " " Then
                    objParameterstrArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", frmMemberShipReport.strArea)
                End If
                If frmMemberShipReport.strDistrict <> "" Then
                    objParameterstrArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", frmMemberShipReport.strArea)
                End If
                If frmMemberShipReport.strReligion <> "" Then
                    objParameterstrArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", frmMemberShipReport.strArea)
                End If
                If frmMemberShipReport.strCaste <> "" Then
                    objParameterstrArea = New Microsoft.Reporting.WinForms.ReportParameter("strArea", frmMemberShipReport.strArea)
                End If
                ' The strMartialStatus parameter ends up as frmMemberShipReport.strMartialStatus.
                ' Each later branch rebuilds it from that same field, so an empty status stays
                ' empty whatever strInfo1 to strInfo3 hold.
                objParameterstrMStatus = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", "")
                If frmMemberShipReport.strMartialStatus <> "" Then
                    objParameterstrMStatus = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strMartialStatus)
                End If
                If frmMemberShipReport.strInfo1 <> "" Then
                    objParameterstrMStatus = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strMartialStatus)
                    objParameterstrInfo1 = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strInfo1)
                End If
                If frmMemberShipReport.strInfo2 <> "" Then
                    objParameterstrMStatus = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strMartialStatus)
                    objParameterstrInfo2 = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strInfo2)
                End If
                If frmMemberShipReport.strInfo3 <> "" Then
                    objParameterstrMStatus = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strMartialStatus)
                    objParameterstrInfo3 = New Microsoft.Reporting.WinForms.ReportParameter("strMartialStatus", frmMemberShipReport.strInfo3)
                End If
                ' The viewer receives 23 parameters here. Adding one means defining it in
                ' rdlcMemberShipReport.rdlc and adding it to this array.
                Me.rvMembershipReport.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {objParameterCompany, objParameterAddress, objParameterPhone, objParameterResponsibility, objParameterPermanentAddr,
                                                                                                                    objParameterPresentAddr, objParameterofficeAddr, objParameterMobile, objParameterstrResph, objParameterstrOfficePh, objParameterstrInfo4, objParameterstrInfo5, objParameterstrInfo6,
                                                                                                                    objParameterstrInfo4Cap, objParameterstrInfo5Cap, objParameterstrInfo6Cap, objParameterDjbr, objParameterDOJ, objParameterDOB, objParameterDOR,
                                                                                                                    objParameterPresentLeft, objParameterstrArea,
                                                                                                                    objParameterstrMStatus})
                Me.rvMembershipReport.RefreshReport()
            Else
                uMsgE("No Data for Specified Condition")
                Exit Sub
            End If


        End If


    End Sub

    ''' <summary>
    ''' Runs once when the form opens. Setting the title and icon first means the window is labelled
    ''' even if building the report fails.
    ''' </summary>
    Private Sub rptMembershipPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If FrmName = "BirthDayReport" Then
                Me.Text = "Birthday Report"
            Else
                Me.Text = "Membership Report"
            End If

            mdlForm.showTitleIcon(Me)

            ' This must be set before viewReport runs, because the RDLC paths are built from it.
            reportPath = Application.StartupPath & "\\Rdlc\\"

            Call viewReport()
        Catch ex As Exception
            ' Any exception from building or rendering the report ends up here. Only its message
            ' is passed on, tagged "Item".
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
