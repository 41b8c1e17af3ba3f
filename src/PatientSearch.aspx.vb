Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Partial Public Class EMR_PatientSearch
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Page-level helper used only by Page_Load's error handler, which logs the exception through
    ''' it before redirecting to the error page.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Set by GetUserRights and read by grdPatients_RowDataBound to show or hide each row's
    ''' btnArrived button. A new page object is built on every request, so the flag starts False
    ''' each time. When PRSERVICE is Y, GetUserRights is skipped and the flag stays False.
    ''' </summary>
    Dim _ShowEmergencyBTN As Boolean = False
    ''' <summary>
    ''' Page_Load checks the session, loads the menu rights, and hides the master page layout when
    ''' CallFrom is EmergCall. On the first request only, it fills in a search box from the query
    ''' string and runs the search.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' This branch is empty, so a request carrying PRSERVICE=Y skips every session check and
        ' goes straight on.
        If Request("PRSERVICE") = "Y" Then
        ElseIf (Session("UserCode") = "PRSERVICE") Or (Session("UserCode") = "PR") Then
            'Session Validation
            If Request("PRSERVICE") <> "Y" Then
                ' The first branch already handled PRSERVICE = Y, so this test is always true
                ' here. A session whose UserCode is PRSERVICE or PR is therefore always redirected
                ' unless the request carries that flag.
                Response.Redirect("../ErrorForm.aspx?Message=Session Expired.")
            End If
        Else
            'Session Validation
            If Len(Session("UserCode")) <= 0 Then
                ' Len of a missing session value is 0, so a missing UserCode is redirected the
                ' same way as an empty one. The one-argument Response.Redirect ends the response,
                ' so nothing below runs.
                Response.Redirect("../ErrorForm.aspx?Message=Session Expired.")
            End If
        End If

        ' Runs on postbacks too, not only on the first load. _ShowEmergencyBTN is not kept between
        ' requests, and Load runs before the button and paging events that rebind grdPatients.
        If (Request("PRSERVICE") <> "Y") Then
            'BINDING USERWISE RIGHTS
            Call GetUserRights()
        End If
        ' The emergency-call layout hides the master page's header, dashboard, rights, left menu
        ' and footer, and shows a close button. The master page must contain each of these ids,
        ' because FindControl returns Nothing otherwise and setting Visible would then throw.
        If Request("CallFrom") = "EmergCall" Then
            Dim DivTopHeader As HtmlGenericControl = Master.FindControl("DivTopHeader")
            DivTopHeader.Visible = False
            Dim DivDashBoard As HtmlGenericControl = Master.FindControl("DivDashBoardInfo")
            DivDashBoard.Visible = False
            Dim DivRights As HtmlGenericControl = Master.FindControl("DivRights")
            DivRights.Visible = False
            Dim divLeftMenu As HtmlGenericControl = Master.FindControl("divLeftMenu")
            divLeftMenu.Visible = False
            Dim FooterDiv As HtmlGenericControl = Master.FindControl("FooterDiv")
            FooterDiv.Visible = False
            DivRightCloseButton.Visible = True
            ' With Visible False the div is not rendered at all, so the display script that
            ' GetUserRights registers for it has no element to act on.
            divChkBoxVisitWiseSearch.Visible = False
        End If
        ' The prefill and the initial search run only on the first GET. Later searches come from
        ' the button and paging handlers.
        If Not IsPostBack Then
            Dim genFun As New GenFunction
            Dim DocBLL As New Cylaza.Mediware.CAS.Domain.DoctorBLL
            Dim apptBLL As New Cylaza.Mediware.CAS.Domain.AppointmentBLL
            Dim schbll As New Cylaza.Mediware.CAS.Domain.ScheduleBLL
            Dim dtAppt As New DataTable
            Dim dtWeekDays As New DataTable
            Dim SpecialityBLL As New Cylaza.Mediware.CAS.Domain.SpecialityBLL
            Dim crit As New Cylaza.Mediware.CAS.Core.Criteria
            Dim SalutationBll As New Cylaza.Mediware.CAS.Domain.SalutationBLL

            Try

                ' In PRSERVICE mode the UpdatePanel is hidden in the browser and the patient
                ' search runs at once from the Patient parameter. Return leaves the Try block, but
                ' Finally still disposes the two tables.
                If Request("PRSERVICE") = "Y" Then
                    RunScript("$('#DoctorContentPlaceHolder_UpdatePanel1').hide();", True)
                    ' JavaScriptStringEncode escapes quotes and backslashes, so the Patient value
                    ' stays inside the single-quoted literal. Once the document is ready, the
                    ' script fills the box and clicks the search button in the browser.
                    RunScript("$('#DoctorContentPlaceHolder_txtSearchPatientID').val('" & HttpUtility.JavaScriptStringEncode(Request("Patient")) & "');" & "$('#DoctorContentPlaceHolder_btnSearch').click();", True)
                    AppSearch.Visible = True
                    txtSearchPatientID.Value = Request("Patient")
                    Call SearchPatient()
                    Return
                Else
                    ' SearchBy is matched after lowercasing and trimming, so " Patient ID" selects
                    ' the patient id box. An unknown SearchBy only moves the focus and drops
                    ' SearchValue. SearchPatient then sees no criteria and shows the "Give atleast
                    ' one search criteria" warning. If SearchValue is absent, calling ToUpper on
                    ' Nothing throws and the catch block redirects to the error page.
                    If Request("SearchBy") <> "" Then

                        Select Case Request("SearchBy").ToLower.Trim
                            Case "patient id"
                                txtSearchPatientID.Focus()
                                txtSearchPatientID.Value = Request("SearchValue").ToUpper
                            Case "mobile"
                                txtSearchMobile.Focus()
                                txtSearchMobile.Value = Request("SearchValue").ToUpper
                            Case "patient name"
                                txtSearchFullName.Focus()
                                txtSearchFullName.Value = Request("SearchValue").ToUpper
                            Case "dob"
                                txtSearchDOB.Focus()
                                txtSearchDOB.Value = Request("SearchValue").ToUpper
                            Case "email"
                                txtSearchEmail.Focus()
                                txtSearchEmail.Value = Request("SearchValue").ToUpper
                            Case "nationality"
                                txtSearchNationality.Focus()
                                txtSearchNationality.Value = Request("SearchValue").ToUpper
                            Case "national id"
                                txtSearchNationalId.Focus()
                                txtSearchNationalId.Value = Request("SearchValue").ToUpper
                            Case "gender"
                                txtSearchGender.Focus()
                                txtSearchGender.Value = Request("SearchValue").ToUpper
                            Case Else
                                txtSearchPatientID.Focus()
                        End Select

                        ' Clears and hides #divMessage before the search adds its own warnings.
                        ShowMessage("", True)

                        Call SearchPatient()
                    Else
                        txtSearchPatientID.Focus()
                    End If
                    ' In non-PRSERVICE mode the search panel is shown whether or not a search ran.
                    AppSearch.Visible = True
                End If
            Catch ex As Exception
                ' The log line records the method name, the message and the raw URL. The redirect
                ' that follows replaces the page with a generic error message.
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
                Response.Redirect("../ErrorForm.aspx?Message=Failed to Load Search Appointment Details.")
            Finally
                dtAppt.Dispose()
                dtWeekDays.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Fetches the menu rows for the session's HoCode, UserCode and UserName with the fixed
    ''' arguments "WE", "S" and "". It sets two things from whether given CMENU_UNIQUEID values are
    ''' present. If no rows come back, neither is touched: the flag stays False and no display
    ''' script is registered.
    ''' </summary>
    Private Sub GetUserRights()
        Dim MenuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim dtMenuMaster As New DataTable
        Dim oGenFunc As New GenFunction
        dtMenuMaster = MenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "WE", "S", "")
        If dtMenuMaster.Rows.Count > 0 Then
            'CHECK USER HAS RIGHTS FOR EMERGENCY BUTTON IN PATIENT SEACH SCREEN
            Dim Count As Integer = dtMenuMaster.Select("CMENU_UNIQUEID='EMERGENCYVISIT'").Count
            ' Any matching row, even a duplicate, counts as permission. Zero matches hide
            ' btnArrived in every row of grdPatients.
            If Count > 0 Then
                _ShowEmergencyBTN = True
            Else
                _ShowEmergencyBTN = False
            End If

            'SHOW VISIT WISE SEARCH CHECKBOX ONLY IF USER HAS ACCESS => VISITSEARCH
            Count = dtMenuMaster.Select("CMENU_UNIQUEID='VISITSEARCH'").Count
            ' The visit-wise checkbox is shown or hidden only through client-side CSS. Its
            ' server-side Visible setting is not changed.
            If Count > 0 Then
                oGenFunc.RunScript(Me, "$('#DoctorContentPlaceHolder_divChkBoxVisitWiseSearch').css('display','inline-block');", True)
            Else
                oGenFunc.RunScript(Me, "$('#DoctorContentPlaceHolder_divChkBoxVisitWiseSearch').css('display','none');", True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' All three grids are unbound first, so results left over from the other search mode do not
    ''' stay on screen. The checkbox then decides whether the patient search or the visit/admission
    ''' search runs.
    ''' </summary>
    Protected Sub btnSearch_ServerClick(sender As Object, e As EventArgs) Handles btnSearch.ServerClick
        grdPatients.DataSource = Nothing
        grdPatients.DataBind()
        GrdViewOPVisitSearch.DataSource = Nothing
        GrdViewOPVisitSearch.DataBind()
        GrdViewIPVisitSearch.DataSource = Nothing
        GrdViewIPVisitSearch.DataBind()
        If chkVisitWiseSearch.Checked Then
            ShowMessage("", True)
            SearchPatientVisitAdmitWise()
        Else
            ShowMessage("", True)
            Call SearchPatient()
        End If
    End Sub


    ''' <summary>
    ''' Empties all nine search boxes, hides the result list and unbinds the three grids. The script
    ''' then unchecks the visit-wise checkbox in the browser, so the next postback sends it
    ''' unchecked even though its server value is not reset here.
    ''' </summary>
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick
        Dim dt As New DataTable
        txtSearchDOB.Value = ""
        txtSearchEmail.Value = ""
        txtSearchFullName.Value = ""
        txtSearchGender.Value = ""
        txtSearchAge.Value = ""
        txtSearchMobile.Value = ""
        txtSearchNationality.Value = ""
        txtSearchPatientID.Value = ""
        txtSearchNationalId.Value = ""
        SearchListDiv.Visible = False
        SearchListDiv.Style.Item("Display") = "none"
        grdPatients.DataSource = Nothing
        grdPatients.DataBind()
        GrdViewOPVisitSearch.DataSource = Nothing
        GrdViewOPVisitSearch.DataBind()
        GrdViewIPVisitSearch.DataSource = Nothing
        GrdViewIPVisitSearch.DataBind()
        txtSearchPatientID.Focus()
        RunScript(" $('#DivPatInfo').fadeOut(1000);$('#DoctorContentPlaceHolder_divChkBoxVisitWiseSearch').removeClass('CheckBoxButtonCheckedClass');$('#DoctorContentPlaceHolder_chkVisitWiseSearch').prop('checked',false);", False)
    End Sub

    ''' <summary>
    ''' PageIndex is set before re-running SearchPatient, which rebuilds the query from the posted
    ''' search boxes and binds the new page. No result set is cached between requests.
    ''' </summary>
    Protected Sub grdPatients_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdPatients.PageIndexChanging
        grdPatients.PageIndex = e.NewPageIndex
        Call SearchPatient()
    End Sub
    ''' <summary>
    ''' Builds a jQuery script for #divMessage. An empty message clears and hides the box. Any other
    ''' text is shown and, with bAutoHide, fades out after 6000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String
        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');" & "$('#divMessage').show();"
            If bAutoHide Then
                sScript = sScript & "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ' The key is a 14-digit timestamp plus the next Rnd value. RegisterClientScriptBlock drops
        ' a second block with the same type and key, so two calls within the same second depend on
        ' Rnd giving different numbers.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(500)), sScript, True)
    End Sub

    ''' <summary>
    ''' Builds a Criteria from the filled search boxes, stops early for a blocked patient, a bad
    ''' date or no criteria, then loads matching patients. The result table gets an extra Photo
    ''' column and is bound to grdPatients.
    ''' </summary>
    Private Sub SearchPatient()
        Dim patientBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL
        Dim SettingsBLL As New Cylaza.Mediware.CAS.Domain.SettingsBLL

        Dim hospitalSettings As New Cylaza.Mediware.CAS.Core.HospitalSettingsDto
        Dim doctorSettings As New Cylaza.Mediware.CAS.Core.DoctorSettingsDto
        Dim mrdPatDto As New Cylaza.Mediware.CAS.Core.MRDBlockPatientDto
        Dim crit As New Cylaza.Mediware.CAS.Core.Criteria
        Dim dtPatient As New DataTable
        Dim genfun As New GenFunction
        Dim dDOB As New DateTime
        Dim blockCheckBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL

        Try
            hospitalSettings = SettingsBLL.GetHospitalSettings()
            ' The doctor settings for Session("DoCode") decide below whether results are limited
            ' to that doctor's patients.
            doctorSettings = SettingsBLL.GetDoctorSettings(Session("DoCode"))
            crit.Clear()


            ' The entered id is normalised by PatientNumberConvert and written back to the server
            ' box and to the browser. The converted value is used as an equality criterion.
            If (txtSearchPatientID.Value.Trim.Length > 0) Then
                Dim PatientBll1 As New Cylaza.Mediware.CAS.Domain.PatientBLL
                txtSearchPatientID.Value = PatientBll1.PatientNumberConvert(txtSearchPatientID.Value.Trim)
                RunScript("$('#txtSearchPatientID').val('" & HttpUtility.JavaScriptStringEncode(txtSearchPatientID.Value) & "');", False)
                crit.Add("PtNo", "=", txtSearchPatientID.Value.Trim, "AND")

            End If

            ' The block check runs on every search, even when the id box is empty, in which case
            ' an empty string is passed. Any non-empty result stops the search.
            mrdPatDto.BPC_Ending = txtSearchPatientID.Value.Trim
            Dim res As String = blockCheckBLL.CheckBlockedPatient(mrdPatDto)
            If Not String.IsNullOrEmpty(res) Then
                genfun.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(res) & "');", False)
                grdPatients.EmptyDataRowStyle.CssClass = "NoPInfoTd"
                grdPatients.EmptyDataText = res & "(Click here to view the details.)"
                ' No DataSource is set, so binding renders the empty-data row. The block message,
                ' marked with the NoPInfoTd class, appears in place of results.
                grdPatients.DataBind()
                genfun.RunScript(Me, "$('#DoctorContentPlaceHolder_SearchListDiv').show();", True)
                SearchListDiv.Visible = True
                SearchListDiv.Style.Item("Display") = "block"
                Exit Sub
            End If


            If (txtSearchMobile.Value.Trim.Length > 0) Then
                ' The quote is removed from the text box itself as well as from the criterion, so
                ' after the postback the user sees the value without quotes.
                txtSearchMobile.Value = txtSearchMobile.Value.Replace("'", "")
                crit.Add("PtMobile", "LIKE", txtSearchMobile.Value.Trim, "AND")
            End If

            If (txtSearchFullName.Value.Trim.Length > 0) Then
                txtSearchFullName.Value = txtSearchFullName.Value.Replace("'", "")
                crit.Add("PtFullName", "LIKE", txtSearchFullName.Value.Trim, "AND")
            End If

            If (txtSearchGender.Value.Trim.Length > 0) Then
                txtSearchGender.Value = txtSearchGender.Value.Replace("'", "")
                ' Gender and age are compared with "=" after uppercasing. The text fields use
                ' "LIKE", and how that operator is applied is left to Criteria.
                crit.Add("PtGender", "=", txtSearchGender.Value.Trim.ToUpper, "AND")
            End If

            If (txtSearchAge.Value.Trim.Length > 0) Then
                txtSearchAge.Value = txtSearchAge.Value.Replace("'", "")
                crit.Add("PtAge", "=", txtSearchAge.Value.Trim.ToUpper, "AND")
            End If

            If (txtSearchDOB.Value.Trim.Length > 0) Then

                ' The date must parse as dd/MM/yyyy. For example, "05/03/1990" becomes 5 March
                ' 1990, while "1990-03-05" fails. Failure clears the grid, focuses the date box,
                ' warns, and throws away the criteria built so far.
                If (genfun.ConvertToDate(txtSearchDOB.Value, dDOB, "dd/MM/yyyy")) Then
                    crit.Add("PtDOB", "=", dDOB, "AND")
                Else
                    grdPatients.DataSource = Nothing
                    grdPatients.DataBind()
                    txtSearchDOB.Focus()
                    SearchListDiv.Style.Item("Display") = "none"
                    genfun.RunScript(Me, "ShowError('Warning','Invalid Date Format');", False)

                    Exit Sub
                End If
            End If

            If (txtSearchEmail.Value.Trim.Length > 0) Then
                txtSearchEmail.Value = txtSearchEmail.Value.Replace("'", "")
                crit.Add("PtEmail", "LIKE", txtSearchEmail.Value.Trim, "AND")
            End If

            If (txtSearchNationality.Value.Trim.Length > 0) Then
                txtSearchNationality.Value = txtSearchNationality.Value.Replace("'", "")
                crit.Add("PtNationality", "LIKE", txtSearchNationality.Value.Trim, "AND")
            End If

            If (txtSearchNationalId.Value.Trim.Length > 0) Then
                txtSearchNationalId.Value = txtSearchNationalId.Value.Replace("'", "")
                crit.Add("PtNationalId", "LIKE", txtSearchNationalId.Value.Trim.ToUpper, "AND")
            End If

            ' Reached when every box is empty. SearchListDiv is first set to block and then to
            ' none, and the later assignment wins, so the list is rendered hidden while the
            ' warning shows.
            If (crit.Count() = 0) Then
                SearchListDiv.Visible = True
                SearchListDiv.Style.Item("Display") = "block"
                genfun.RunScript(Me, "ShowError('Warning','Give atleast one search criteria');", False)
                txtSearchPatientID.Focus()
                grdPatients.DataSource = Nothing
                grdPatients.DataBind()
                SearchListDiv.Style.Item("Display") = "none"
                RunScript(" $('#DivPatInfo').fadeOut(1000);", False)
                SearchListByVisitDiv.Style.Item("Display") = "none"
                SearchListByVisitDiv.Visible = False
                Exit Sub
            End If

            ' With DoctrWisePatientSearch on, the session's DoCode is passed, limiting the results
            ' to that doctor. Otherwise an empty string is passed.
            If doctorSettings.DoctrWisePatientSearch Then
                dtPatient = patientBLL.RetrieveAsDt(crit, CStr(Session("DoCode")), "")
            Else
                dtPatient = patientBLL.RetrieveAsDt(crit, "", "")
            End If

            ' A column with DefaultValue added to a filled DataTable gives every existing row that
            ' value. For example, a WebImagePath of "/img" puts "/img/PatientPhoto/" in each row's
            ' Photo cell.
            Dim col As New DataColumn()
            col.ColumnName = "Photo"
            col.DefaultValue = hospitalSettings.WebImagePath + "/PatientPhoto/"
            dtPatient.Columns.Add(col)

            ' No match hides both result lists and shows #divNoItemFound instead of an empty grid.
            If dtPatient.Rows.Count = 0 Then
                grdPatients.DataSource = Nothing
                grdPatients.DataBind()
                SearchListDiv.Visible = False

                SearchListByVisitDiv.Style.Item("Display") = "none"
                SearchListByVisitDiv.Visible = False
                SearchListDiv.Style.Item("Display") = "none"
                genfun.RunScript(Me, "$('#divNoItemFound').show();", True)

            Else
                ' Val turns hdnPageSize into a number. "25" sets 25 rows per page, while "", "1"
                ' or text such as "abc" (Val gives 0) keep the grid's existing page size.
                If (Val(hdnPageSize.Value) > 1) Then
                    grdPatients.PageSize = Val(hdnPageSize.Value)
                End If

                grdPatients.DataSource = dtPatient
                grdPatients.DataBind()

                grdPatients.Style.Item("Display") = "block"

                SearchListDiv.Visible = True
                SearchListByVisitDiv.Visible = False
                SearchListByVisitDiv.Style.Item("Display") = "none"

                SearchListDiv.Style.Item("Display") = "block"


                RunScript(" $('#DivPatInfo').fadeOut(1000);", False)

            End If
        Catch ex As Exception
            ' Logs the failure with the method name and raw URL and shows a generic warning. The
            ' table is disposed only on this path.
            genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            genfun.RunScript(Me, "ShowError('Warning','Failed to search the patients.');", False)
            dtPatient.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a raw condition string instead of a Criteria. Each filled box adds one line ending in
    ''' AND. The string, the session DoCode and the OP/IP filter go to GetPatientIPOPList, and the
    ''' rows are bound to the OP or the IP grid.
    ''' </summary>
    Private Sub SearchPatientVisitAdmitWise()
        Dim patientBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL
        Dim SettingsBLL As New Cylaza.Mediware.CAS.Domain.SettingsBLL
        Dim hospitalSettings As New Cylaza.Mediware.CAS.Core.HospitalSettingsDto
        Dim strQuery As New StringBuilder
        Dim dtPatient As New DataTable
        Dim genfun As New GenFunction
        Dim dDOB As New DateTime

        Try
            hospitalSettings = SettingsBLL.GetHospitalSettings()
            strQuery.Clear()
            If (txtSearchPatientID.Value.Trim.Length > 0) Then
                Dim PatientBll1 As New Cylaza.Mediware.CAS.Domain.PatientBLL
                txtSearchPatientID.Value = PatientBll1.PatientNumberConvert(txtSearchPatientID.Value.Trim)
                RunScript("$('#txtSearchPatientID').val('" & HttpUtility.JavaScriptStringEncode(txtSearchPatientID.Value) & "');", False)
                ' This is the only fragment that doubles single quotes. The other text boxes have
                ' their quotes removed before they are appended.
                strQuery.AppendLine(" A.Pt_No = '" & txtSearchPatientID.Value.Trim.Replace("'", "''") & "' " & " AND")
            End If

            If (txtSearchMobile.Value.Trim.Length > 0) Then
                txtSearchMobile.Value = txtSearchMobile.Value.Replace("'", "")
                ' Text values are uppercased and wrapped in % on both sides. For example, mobile
                ' "98" adds the line A.PTC_MOBILE LIKE '%98%' AND.
                strQuery.AppendLine(" A.PTC_MOBILE LIKE '%" & txtSearchMobile.Value.Trim.ToUpper & "%' " & " AND")
            End If

            If (txtSearchFullName.Value.Trim.Length > 0) Then
                txtSearchFullName.Value = txtSearchFullName.Value.Replace("'", "")
                strQuery.AppendLine(" A.ptc_ptname LIKE '%" & txtSearchFullName.Value.Trim.ToUpper & "%'" & " " & "AND")
            End If

            If (txtSearchGender.Value.Trim.Length > 0) Then
                txtSearchGender.Value = txtSearchGender.Value.Replace("'", "")
                strQuery.AppendLine(" A.ptc_sex='" & txtSearchGender.Value.Trim.ToUpper & "'" + " AND")
            End If

            If (txtSearchAge.Value.Trim.Length > 0) Then
                txtSearchAge.Value = txtSearchAge.Value.Replace("'", "")
                strQuery.AppendLine(" A.ptn_yearage='" & txtSearchAge.Value.Trim.ToUpper & "'" + " AND")
            End If

            ' A positive day count adds a date window on the visit date for OP or on the admission
            ' date for IP. For example, 7 gives trunc(sysdate)-7 through sysdate, from midnight
            ' seven days back until now. This line alone counts as a criterion for the empty check
            ' below.
            If Val(ddlDays.Value) > 0 And selOPIPFilter.Value = "OP" Then
                strQuery.AppendLine(" Visitdetl.vsd_date between trunc(sysdate)-" & CInt(Val(ddlDays.Value)) & " AND sysdate AND ")
            End If
            If Val(ddlDays.Value) > 0 And selOPIPFilter.Value = "IP" Then
                strQuery.AppendLine(" ipadmiss.ipd_date between trunc(sysdate)-" & CInt(Val(ddlDays.Value)) & " AND sysdate AND ")
            End If
            If (txtSearchDOB.Value.Trim.Length > 0) Then

                If (genfun.ConvertToDate(txtSearchDOB.Value, dDOB, "dd/MM/yyyy")) Then
                    ' The parsed date is written back as dd/MM/yyyy with the invariant culture, so
                    ' the literal does not depend on the server's culture.
                    strQuery.AppendLine(" A.PTD_DOB ='" & dDOB.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "' AND")
                Else
                    grdPatients.DataSource = Nothing
                    grdPatients.DataBind()
                    txtSearchDOB.Focus()
                    SearchListDiv.Style.Item("Display") = "none"
                    genfun.RunScript(Me, "ShowError('Warning','Invalid Date Format');", False)
                    Exit Sub
                End If
            End If

            If (txtSearchEmail.Value.Trim.Length > 0) Then
                txtSearchEmail.Value = txtSearchEmail.Value.Replace("'", "")
                strQuery.AppendLine(" A.PTC_EMAIL LIKE '%" & txtSearchEmail.Value.Trim.ToUpper & "%'" & " AND")
            End If

            If (txtSearchNationality.Value.Trim.Length > 0) Then
                txtSearchNationality.Value = txtSearchNationality.Value.Replace("'", "")
                strQuery.AppendLine(" A.PTC_NATIONALITY LIKE '%" & txtSearchNationality.Value.Trim.ToUpper & "%'" & " AND")
            End If
            If (txtSearchNationalId.Value.Trim.Length > 0) Then
                txtSearchNationalId.Value = txtSearchNationalId.Value.Replace("'", "")
                strQuery.AppendLine(" A.PTC_CIVILCARDNO LIKE '%" & txtSearchNationalId.Value.Trim.ToUpper & "%'" & " AND")
            End If
            ' The check is made on the finished string, so any fragment, including only the day
            ' window, lets the search go ahead.
            If (strQuery.ToString.Trim.Length = 0) Then
                SearchListDiv.Visible = True
                SearchListDiv.Style.Item("Display") = "block"
                genfun.RunScript(Me, "ShowError('Warning','Give atleast one search criteria');", False)
                txtSearchPatientID.Focus()
                grdPatients.DataSource = Nothing
                grdPatients.DataBind()
                SearchListDiv.Style.Item("Display") = "none"
                RunScript(" $('#DivPatInfo').fadeOut(1000);", False)
                Exit Sub
            End If


            ' The OP or IP filter value is passed through. It also decides which grid below
            ' receives the rows.
            dtPatient = patientBLL.GetPatientIPOPList(strQuery.ToString, Session("DoCode"), selOPIPFilter.Value)
            Dim col As New DataColumn()
            col.ColumnName = "Photo"
            col.DefaultValue = hospitalSettings.WebImagePath + "/PatientPhoto/"
            dtPatient.Columns.Add(col)

            ' If rows come back but the filter is neither OP nor IP, neither branch binds a grid
            ' and nothing is shown.
            If dtPatient.Rows.Count = 0 Then
                SearchListDiv.Visible = False
                genfun.RunScript(Me, "$('#divNoItemFound').show();", True)
                SearchListDiv.Style.Item("Display") = "none"

            ElseIf selOPIPFilter.Value = "OP" Then
                If (Val(hdnPageSize.Value) > 1) Then
                    GrdViewOPVisitSearch.PageSize = Val(hdnPageSize.Value)
                End If
                GrdViewOPVisitSearch.DataSource = dtPatient
                GrdViewOPVisitSearch.DataBind()
                SearchListByVisitDiv.Style.Item("Display") = "block"
                SearchListByVisitDiv.Visible = True
                SearchListDiv.Visible = False
                SearchListDiv.Style.Item("Display") = "none"

                RunScript(" $('#DivPatInfo').fadeOut(1000);", False)
            ElseIf selOPIPFilter.Value = "IP" Then
                If (Val(hdnPageSize.Value) > 1) Then
                    GrdViewIPVisitSearch.PageSize = Val(hdnPageSize.Value)
                End If
                GrdViewIPVisitSearch.DataSource = dtPatient
                GrdViewIPVisitSearch.DataBind()
                SearchListByVisitDiv.Style.Item("Display") = "block"
                SearchListByVisitDiv.Visible = True
                SearchListDiv.Visible = False
                SearchListDiv.Style.Item("Display") = "none"
                RunScript(" $('#DivPatInfo').fadeOut(1000);", False)
            End If
        Catch ex As Exception
            genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            genfun.RunScript(Me, "ShowError('Warning','Failed to search the patients.');", False)
        Finally
            ' Finally runs after the early Exit Sub paths as well, so the OP/IP selector and the
            ' days box are shown again after every visit-wise search.
            genfun.RunScript(Me, "$('#DoctorContentPlaceHolder_selOPIPFilter,#divdays').show()", True)
        End Try
    End Sub

    ''' <summary>
    ''' With addScriptTag, the script is wrapped in a jQuery document-ready handler so it runs after
    ''' the page elements exist. It uses the same timestamp-and-Rnd key as ShowMessage, with
    ''' Rnd(1500).
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' Runs for each row while grdPatients binds, inside SearchPatient's Try. An exception here,
    ''' such as a cell text that is not a date, is therefore logged by SearchPatient's catch.
    ''' </summary>
    Protected Sub grdPatients_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdPatients.RowDataBound
        Dim genfn As New GenFunction
        Dim dtDate As Date
        Dim isSysDefault As Boolean = False
        If (e.Row.RowType = DataControlRowType.DataRow) Then

            If (Request("CallFrom") <> "EmergCall") Then
                ' An empty bound cell renders as "&nbsp;", so only real values in the sixth cell
                ' are parsed. They are parsed with the current culture and reshown as dd/MM/yyyy.
                If (e.Row.Cells(5).Text <> "&nbsp;") Then
                    dtDate = CType(e.Row.Cells(5).Text, Date)
                    e.Row.Cells(5).Text = genfn.GetDateString(dtDate, "dd/MM/yyyy")
                End If
                ' btnArrived follows the rights flag set by GetUserRights earlier in the same
                ' request.
                If _ShowEmergencyBTN = False Then
                    CType(e.Row.FindControl("btnArrived"), HtmlInputButton).Visible = False
                Else
                    CType(e.Row.FindControl("btnArrived"), HtmlInputButton).Visible = True
                End If
            Else
                ' In emergency-call mode both row buttons are hidden whatever the user's rights
                ' are.
                CType(e.Row.FindControl("btnArrived"), HtmlInputButton).Visible = False
                CType(e.Row.FindControl("BtnPR"), HtmlInputButton).Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The new page index is applied before re-running the visit search, which rebuilds the
    ''' condition from the posted boxes and the current OP/IP selection.
    ''' </summary>
    Protected Sub GrdViewOPVisitSearch_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles GrdViewOPVisitSearch.PageIndexChanging
        GrdViewOPVisitSearch.PageIndex = e.NewPageIndex
        SearchPatientVisitAdmitWise()
    End Sub

    ''' <summary>
    ''' Same as the OP grid: the whole visit search runs again and binds the requested page of the
    ''' IP grid.
    ''' </summary>
    Protected Sub GrdViewIPVisitSearch_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles GrdViewIPVisitSearch.PageIndexChanging
        GrdViewIPVisitSearch.PageIndex = e.NewPageIndex
        SearchPatientVisitAdmitWise()
    End Sub
End Class
