Imports System.IO
Imports NUnit.Framework

'The jobs of /EMR/PatientSearch.aspx through the served site, with tests/data.sql loaded (shared/JOBS.md).
<TestFixture>
Public Class PageTests
    ''' <summary>
    ''' Path of the page under test; Job10 shadows it with a local of the same name, as VB ignores
    ''' case.
    ''' </summary>
    Private Const Page As String = "/EMR/PatientSearch.aspx"

    ''' <summary>
    ''' Signs a new browser in, DOC1 with doctor code D01 unless told otherwise; each call has its
    ''' own cookies and so its own session.
    ''' </summary>
    Private Shared Function Doctor(Optional ByVal userCode As String = "DOC1", Optional ByVal doCode As String = "D01") As Browser
        Dim b As New Browser
        b.SignIn(userCode, doCode)
        Return b
    End Function

    <Test>
    Public Sub Job1_SignedInPageAppliesTheUsersRights()
        ' Sign-in lands on the page showing Doctor Home, ids carry the DoctorContentPlaceHolder_
        ' prefix, DOC1's rights show the visit-search checkbox, and a search then offers the
        ' Emergency Visit button.
        Dim b As Browser = Doctor()
        StringAssert.EndsWith(Page, b.Url)
        StringAssert.Contains("Doctor Home", b.Html)
        StringAssert.Contains("id=""DoctorContentPlaceHolder_txtSearchPatientID""", b.Html)
        StringAssert.Contains("$('#DoctorContentPlaceHolder_divChkBoxVisitWiseSearch').css('display','inline-block');", b.Html)
        b.PostBack("btnSearch", "", "txtSearchFullName=smith")
        StringAssert.Contains("value=""Emergency Visit""", b.Html)
    End Sub

    <Test>
    Public Sub Rights_WithoutVisitSearchOrWithoutAny()
        ' DOC3 lacks the visit-search right, so the checkbox is hidden by script; a user with no
        ' rights gets no such script and no Emergency Visit button, yet the search still lists
        ' header plus two patients.
        Dim b As Browser = Doctor("DOC3")
        StringAssert.Contains("$('#DoctorContentPlaceHolder_divChkBoxVisitWiseSearch').css('display','none');", b.Html)
        b = Doctor("NOBODY")
        StringAssert.DoesNotContain("divChkBoxVisitWiseSearch').css", b.Html)
        b.PostBack("btnSearch", "", "txtSearchFullName=smith")
        Assert.AreEqual(3, b.Rows("grdPatients").Length)
        StringAssert.DoesNotContain("value=""Emergency Visit""", b.Html)
    End Sub

    <Test>
    Public Sub Job2_SessionExpiredGoesToTheErrorPage()
        ' Without a session the page redirects to the error page; signing in as PR with no doctor
        ' code also ends in Session Expired, but PRSERVICE=Y with a Patient keeps the page at its
        ' own address.
        Dim b As New Browser
        b.Open(Page)
        StringAssert.Contains("/ErrorForm.aspx", b.Url)
        StringAssert.Contains(">Session Expired.<", b.Html)
        b = Doctor("PR", "")
        StringAssert.Contains(">Session Expired.<", b.Html)
        b.Open(Page & "?PRSERVICE=Y&Patient=1")
        StringAssert.EndsWith(Page & "?PRSERVICE=Y&Patient=1", b.Url)
    End Sub

    <Test>
    Public Sub Job3_SearchListsThePatientsAsTheMarkupSays()
        Dim b As Browser = Doctor()
        ' The async postback answers with a delta that refreshes UpdatePanel2; rows(0) is the
        ' header, then the patients in number order, a stored photo or the no-photo image, and the
        ' VIP, VVIP and MLC icons.
        b.AsyncPostBack("btnSearch", "txtSearchFullName=smith")
        StringAssert.Contains("|updatePanel|DoctorContentPlaceHolder_UpdatePanel2|", b.Html)
        Dim rows As String() = b.Rows("grdPatients")
        Assert.AreEqual("1 0000000001 JOHN SMITH M 45 25/12/1980 +96650001 JOHN@MAIL.COM INDIAN CIV1001", rows(1))
        Assert.AreEqual("2 0000000002 JANE SMITH F 30 01/02/1995 +96650002 JANE@MAIL.COM OMANI CIV1002", rows(2))
        StringAssert.Contains("src='../HospitalImages/PatientPhoto/p1.jpg'", b.Html)
        StringAssert.Contains("src='../Img/nophoto.png'", b.Html)
        StringAssert.Contains("title='VIP Patient'", b.Html)
        StringAssert.Contains("title='VVIP Patient'", b.Html)
        StringAssert.Contains("title='MLC Patient'", b.Html)
    End Sub

    <Test>
    Public Sub Search_AllNineFieldsTogether()
        Dim b As Browser = Doctor()
        ' All nine fields together narrow to one patient, so header plus one row; the ID typed as
        ' 1 is shown padded.
        b.PostBack("btnSearch", "", "txtSearchPatientID=1", "txtSearchMobile=650001", "txtSearchFullName=john", "txtSearchGender=m", "txtSearchAge=45",
                   "txtSearchDOB=25/12/1980", "txtSearchEmail=mail", "txtSearchNationality=ind", "txtSearchNationalId=civ1")
        Assert.AreEqual(2, b.Rows("grdPatients").Length)
        StringAssert.Contains("value=""0000000001""", b.Html)
    End Sub

    <Test>
    Public Sub Search_MistakesNoMatchAndBlockedPatient()
        Dim b As Browser = Doctor()
        b.PostBack("btnSearch", "")
        StringAssert.Contains("ShowError('Warning','Give atleast one search criteria');", b.Html)
        b.PostBack("btnSearch", "", "txtSearchDOB=1980-12-25")
        StringAssert.Contains("ShowError('Warning','Invalid Date Format');", b.Html)
        b.PostBack("btnSearch", "", "txtSearchFullName=nobody")
        StringAssert.Contains("$('#divNoItemFound').show();", b.Html)
        b.PostBack("btnSearch", "", "txtSearchPatientID=4")
        StringAssert.Contains("ShowError('Warning','Patient BLOCKED PERSON (0000000004)", b.Html)
        StringAssert.Contains("Reason: FAMILY\u0027S DUPLICATE RECORD');", b.Html, "the reason's apostrophe stays inside the script's string")
        Assert.IsEmpty(b.Rows("grdPatients"))
    End Sub

    <Test>
    Public Sub Search_DoctorWiseSettingListsOnlyThatDoctorsPatients()
        ' D02 has doctor-wise search on, so age 45 keeps only one of the two patients found
        ' without a doctor (header plus one row); DOC2's rights have visit search but not
        ' emergency visit.
        Dim b As Browser = Doctor("DOC2", "D02")
        b.PostBack("btnSearch", "", "txtSearchAge=45")
        Assert.AreEqual(2, b.Rows("grdPatients").Length)
        StringAssert.Contains("AHMED ALI", b.Rows("grdPatients")(1))
        StringAssert.DoesNotContain("value=""Emergency Visit""", b.Html, "VISITSEARCH without EMERGENCYVISIT")
    End Sub

    <Test>
    Public Sub Job4_PagingAndPageSize()
        ' The default page size gives header, ten rows and the pager; hdnPageSize=5 gives 5 rows
        ' and pager links 1 2 3, so between 11 and 15 matches; the Page$3 argument moves to the
        ' third page.
        Dim b As Browser = Doctor()
        b.PostBack("btnSearch", "", "txtSearchFullName=pager")
        Assert.AreEqual(12, b.Rows("grdPatients").Length, "header, 10 rows, pager")
        b.PostBack("btnSearch", "", "txtSearchFullName=pager", "hdnPageSize=5")
        Assert.AreEqual(7, b.Rows("grdPatients").Length)
        Assert.AreEqual("1 2 3", b.Rows("grdPatients")(6))
        b.PostBack("grdPatients", "Page$3", "txtSearchFullName=pager", "hdnPageSize=5")
        StringAssert.Contains("0000000111 PAGER K", b.Rows("grdPatients")(1))
    End Sub

    <Test>
    Public Sub Job5_VisitSearchOutPatientAndInPatient()
        ' OP within 10 days lists two visits, each row carrying patient, visit and doctor as data
        ' attributes and the name behind its salutation; ddlDays=0 widens to all three visits; IP
        ' lists one admission with its CV and TR numbers.
        Dim b As Browser = Doctor()
        b.PostBack("btnSearch", "", "chkVisitWiseSearch=on", "selOPIPFilter=OP", "ddlDays=10", "txtSearchFullName=smith")
        Assert.AreEqual(3, b.Rows("GrdViewOPVisitSearch").Length)
        StringAssert.Contains("data-ptno='0000000002' data-visitno='3' data-docode='D01'", b.Html)
        StringAssert.Contains("Mrs. JANE SMITH", b.Rows("GrdViewOPVisitSearch")(1))
        b.PostBack("btnSearch", "", "chkVisitWiseSearch=on", "selOPIPFilter=OP", "ddlDays=0", "txtSearchFullName=smith")
        Assert.AreEqual(4, b.Rows("GrdViewOPVisitSearch").Length, "All")
        b.PostBack("btnSearch", "", "chkVisitWiseSearch=on", "selOPIPFilter=IP", "ddlDays=10", "txtSearchFullName=smith")
        Assert.AreEqual(2, b.Rows("GrdViewIPVisitSearch").Length)
        StringAssert.Contains("data-visitno='IP0001' data-docode='D01'", b.Html)
        StringAssert.Contains("data-cvslno='21'", b.Html)
        StringAssert.Contains("data-trslno='31'", b.Html)
    End Sub

    <Test>
    Public Sub VisitSearch_MistakesAndPagingOfBothGrids()
        Dim b As Browser = Doctor()
        ' Visit search keeps the same checks, and a day that does not exist is rejected as a bad
        ' format; each grid then pages on its own through Page$2.
        b.PostBack("btnSearch", "", "chkVisitWiseSearch=on", "selOPIPFilter=OP", "ddlDays=0")
        StringAssert.Contains("ShowError('Warning','Give atleast one search criteria');", b.Html)
        b.PostBack("btnSearch", "", "chkVisitWiseSearch=on", "selOPIPFilter=IP", "ddlDays=0", "txtSearchDOB=31/02/1980")
        StringAssert.Contains("ShowError('Warning','Invalid Date Format');", b.Html)
        For Each grid As String In {"OP", "IP"}
            Dim fields As String() = {"chkVisitWiseSearch=on", "selOPIPFilter=" & grid, "ddlDays=10", "txtSearchFullName=pager"}
            b.PostBack("btnSearch", "", fields)
            b.PostBack("GrdView" & grid & "VisitSearch", "Page$2", fields)
            ' rows(2) is the second row of page 2.
            StringAssert.Contains("0000000112", b.Rows("GrdView" & grid & "VisitSearch")(2), grid)
        Next
    End Sub

    <Test>
    Public Sub Job6_ClearEmptiesFieldsAndGrids()
        Dim b As Browser = Doctor()
        ' The clear post still sends the old name and the ticked box, so the empty result shows
        ' Clear ignores them, and it unticks the box by script.
        b.PostBack("btnSearch", "", "chkVisitWiseSearch=on", "selOPIPFilter=OP", "ddlDays=0", "txtSearchFullName=smith")
        b.PostBack("btnClear", "", "chkVisitWiseSearch=on", "txtSearchFullName=smith")
        StringAssert.DoesNotContain("SMITH", b.Html)
        Assert.IsEmpty(b.Rows("GrdViewOPVisitSearch"))
        StringAssert.Contains("$('#DoctorContentPlaceHolder_chkVisitWiseSearch').prop('checked',false);", b.Html)
    End Sub

    <Test>
    Public Sub Job7_DeepLinkFillsTheFieldAndSearches()
        Dim b As Browser = Doctor()
        ' Each SearchBy name, spaces included, fills its field from SearchValue and searches at
        ' once; rows(1) is the first patient found.
        For Each link As String() In {New String() {"patient id", "2", "0000000002"}, New String() {"mobile", "650003", "0000000003"},
                                      New String() {"patient name", "jane", "0000000002"}, New String() {"dob", "01/02/1995", "0000000002"},
                                      New String() {"email", "john@", "0000000001"}, New String() {"nationality", "indian", "0000000001"},
                                      New String() {"national id", "civ1003", "0000000003"}, New String() {"gender", "t", "0000000101"}}
            b.Open(Page & "?SearchBy=" & link(0) & "&SearchValue=" & link(1))
            StringAssert.Contains(link(2), b.Rows("grdPatients")(1), link(0))
        Next
    End Sub

    <Test>
    Public Sub DeepLink_WithoutValueFailsIntoTheErrorPageAndTheLog()
        Dim b As Browser = Doctor()
        ' A fresh marker that appears only in the query string; the test expects it in the log
        ' file, four folders above the test output under src/App_Data.
        Dim marker As String = Guid.NewGuid.ToString("N")
        b.Open(Page & "?SearchBy=mobile&Try=" & marker)
        StringAssert.Contains(">Failed to Load Search Appointment Details.<", b.Html)
        Dim log As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "src", "App_Data", "Error.log")
        StringAssert.Contains(marker, File.ReadAllText(log))
    End Sub

    <Test>
    Public Sub Job8_PatientRecordServiceListsThePatientWithoutSession()
        ' No sign-in at all: the PRSERVICE link hides UpdatePanel1 and emits script that fills the
        ' ID and clicks Search, which the async postback then imitates.
        Dim b As New Browser
        b.Open(Page & "?PRSERVICE=Y&Patient=2")
        StringAssert.Contains("$('#DoctorContentPlaceHolder_UpdatePanel1').hide();", b.Html)
        StringAssert.Contains("$('#DoctorContentPlaceHolder_txtSearchPatientID').val('2');$('#DoctorContentPlaceHolder_btnSearch').click();", b.Html)
        b.AsyncPostBack("btnSearch", "txtSearchPatientID=2")
        StringAssert.Contains("0000000002 JANE SMITH", b.Rows("grdPatients")(1))
    End Sub

    <Test>
    Public Sub Job9_EmergencyCallHidesTheMasterAndTheRowButtons()
        Dim b As Browser = Doctor()
        ' CallFrom=EmergCall drops the master's navigation, the visit-search checkbox and the row
        ' buttons, adds a close button and still searches by name.
        b.Open(Page & "?CallFrom=EmergCall&SearchBy=patient%20name&SearchValue=smith")
        For Each hidden As String In {"Doctor Home", "Dashboard", ">Rights<", ">Menu<", ">Hospital<", "id=""DoctorContentPlaceHolder_divChkBoxVisitWiseSearch""", "Emergency Visit", "Medical Record"}
            StringAssert.DoesNotContain(hidden, b.Html)
        Next
        StringAssert.Contains("id=""DoctorContentPlaceHolder_DivRightCloseButton""", b.Html)
        Assert.AreEqual(3, b.Rows("grdPatients").Length)
    End Sub

    <Test>
    Public Sub Job10_TheClientFilesThePageLoadsAreServed()
        Dim b As Browser = Doctor()
        ' Here page is the signed-in page's URL, not the constant Page.
        Dim page As String = b.Url, html As String = b.Html
        Dim files As New Dictionary(Of String, String) From {{"../Scripts/jquery.min.js", "jQuery"}, {"../UIComponents/Js/KeyFilters.js", "function alphabetOnly("},
            {"../UIComponents/Js/Alerts.js", "function ShowError("}, {"Js/PatientSearch.js", "Load: function"}, {"Js/DoctorHome.js", "_uniqueIDToClientID"},
            {"../Projects/DoctorModule/CSS/DrHome.css", "#divPatSearch"}}
        For Each clientFile In files
            ' Each file must be linked by exactly this tag and, opened by its path resolved
            ' against the page, must contain the marker text.
            Assert.That(html, Does.Contain("<script src=""" & clientFile.Key & """></script>").Or.Contain("<link href=""" & clientFile.Key & """ rel=""stylesheet"" />"))
            b.Open(New Uri(New Uri(page), clientFile.Key).AbsolutePath)
            StringAssert.Contains(clientFile.Value, b.Html)
        Next
    End Sub
End Class
