Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports NUnit.Framework

'The data layer against the database, with tests/data.sql loaded.
<TestFixture>
Public Class DataLayerTests

    ''' <summary>
    ''' One column's values as text, in row order; DBNull becomes an empty string.
    ''' </summary>
    Private Shared Function Column(ByVal dt As DataTable, ByVal name As String) As String()
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(name))).ToArray
    End Function

    ''' <summary>
    ''' mIt, in mixed case, matches two names in their middle; the same rows show the type column
    ''' and an MLC flag that is empty when unset.
    ''' </summary>
    <Test>
    Public Sub RetrieveAsDt_LikeMatchesAnywhereWhateverTheCase()
        Dim crit As New Criteria
        crit.Add("PtFullName", "LIKE", "mIt", "AND")
        Dim dt As DataTable = New PatientBLL().RetrieveAsDt(crit, "", "")
        Assert.AreEqual(New String() {"0000000001", "0000000002"}, Column(dt, "PtNo"))
        Assert.AreEqual(New String() {"VI", "VV"}, Column(dt, "pttype"))
        Assert.AreEqual(New String() {"", "Y"}, Column(dt, "MLCPATIENT"))
    End Sub

    ''' <summary>
    ''' The DOB goes in as a Date (direct comparison) and the age as text (::text comparison); all
    ''' four conditions must hold, leaving one patient.
    ''' </summary>
    <Test>
    Public Sub RetrieveAsDt_EveryConditionMustHoldDobAndAgeIncluded()
        Dim crit As New Criteria
        crit.Add("PtFullName", "LIKE", "A", "AND")
        crit.Add("PtDOB", "=", New Date(1980, 12, 25), "AND")
        crit.Add("PtAge", "=", "45", "AND")
        crit.Add("PtGender", "=", "M", "AND")
        Assert.AreEqual(New String() {"0000000003"}, Column(New PatientBLL().RetrieveAsDt(crit, "", ""), "PtNo"))
    End Sub

    ''' <summary>
    ''' Age 45 alone gives two patients; D01 keeps the one with a visit, D03 the one with only an
    ''' admission, through the second EXISTS.
    ''' </summary>
    <Test>
    Public Sub RetrieveAsDt_WithDoctorOnlyPatientsWithAVisitOrAdmissionWithHim()
        Dim crit As New Criteria
        crit.Add("PtAge", "=", "45", "AND")
        Dim bll As New PatientBLL
        Assert.AreEqual(New String() {"0000000001", "0000000003"}, Column(bll.RetrieveAsDt(crit, "", ""), "PtNo"))
        Assert.AreEqual(New String() {"0000000001"}, Column(bll.RetrieveAsDt(crit, "D01", ""), "PtNo"))
        Assert.AreEqual(New String() {"0000000003"}, Column(bll.RetrieveAsDt(crit, "D03", ""), "PtNo"), "an admission only")
    End Sub

    ''' <summary>
    ''' 12 is padded to ten digits; p100 is only upper-cased, as it is not all digits.
    ''' </summary>
    <Test>
    Public Sub PatientNumberConvert_GivesTheStoredForm()
        Dim bll As New PatientBLL
        Assert.AreEqual("0000000012", bll.PatientNumberConvert(" 12 "))
        Assert.AreEqual("P100", bll.PatientNumberConvert("p100"))
    End Sub

    ''' <summary>
    ''' The warning carries the patient's name and reason; a number not on the list and an empty DTO
    ''' both give the empty string.
    ''' </summary>
    <Test>
    Public Sub CheckBlockedPatient_WarnsOnlyForABlockedNumber()
        Dim bll As New PatientBLL
        Dim message As String = bll.CheckBlockedPatient(New MRDBlockPatientDto With {.BPC_Ending = "0000000004"})
        StringAssert.Contains("BLOCKED PERSON", message)
        StringAssert.Contains("DUPLICATE RECORD", message)
        Assert.AreEqual("", bll.CheckBlockedPatient(New MRDBlockPatientDto With {.BPC_Ending = "0000000001"}))
        Assert.AreEqual("", bll.CheckBlockedPatient(New MRDBlockPatientDto))
    End Sub

    <Test>
    Public Sub GetPatientIPOPList_OutPatientVisitsWithinTheDays()
        ' Built as the page builds it: qualified with Visitdetl, using the sysdate column, ending
        ' with AND; the newest visit comes first, so visit 3 precedes visit 1.
        Dim condition As String = " A.ptc_ptname LIKE '%SMITH%' AND" & vbCrLf & " Visitdetl.vsd_date between trunc(sysdate)-10 AND sysdate AND " & vbCrLf
        Dim dt As DataTable = New PatientBLL().GetPatientIPOPList(condition, "D01", "OP")
        Assert.AreEqual(New String() {"3", "1"}, Column(dt, "VisitSlno"))
        Assert.AreEqual(New String() {"Mrs.", "Mr."}, Column(dt, "sac_alias"))
        Assert.AreEqual(New String() {"JANE SMITH", "JOHN SMITH"}, Column(dt, "PatientName"))
        Assert.AreEqual(New String() {"13", "11"}, Column(dt, "CV_SLNO"))
    End Sub

    <Test>
    Public Sub GetPatientIPOPList_InPatientAdmissionsByDobAndDays()
        Dim bll As New PatientBLL
        ' A date literal compared inside the condition text; the second condition limits
        ' admissions to the last ten days.
        Dim dob As String = " A.PTD_DOB ='25/12/1980' AND" & vbCrLf
        Dim dt As DataTable = bll.GetPatientIPOPList(dob, "D01", "IP")
        Assert.AreEqual(New String() {"IP0001"}, Column(dt, "IpNo"))
        Assert.AreEqual(New String() {"31"}, Column(dt, "TR_SLNO"))
        Dim days As String = " ipadmiss.ipd_date between trunc(sysdate)-10 AND sysdate AND " & vbCrLf
        Assert.AreEqual(12 + 1, bll.GetPatientIPOPList(days, "D01", "IP").Rows.Count, "IP0002 is 100 days old")
    End Sub

    ''' <summary>
    ''' A row set on, a row set off, an unknown doctor with no row and no code at all: only the
    ''' first gives True.
    ''' </summary>
    <Test>
    Public Sub GetDoctorSettings_OffUnlessTheDoctorHasItOn()
        Dim bll As New SettingsBLL
        Assert.IsTrue(bll.GetDoctorSettings("D02").DoctrWisePatientSearch)
        Assert.IsFalse(bll.GetDoctorSettings("D01").DoctrWisePatientSearch)
        Assert.IsFalse(bll.GetDoctorSettings("NONE").DoctrWisePatientSearch)
        Assert.IsFalse(bll.GetDoctorSettings(Nothing).DoctrWisePatientSearch)
    End Sub

    <Test>
    Public Sub GetUserMenuData_RightsOfTheUserInThatHospital()
        ' DOC2 holds the single right VISITSEARCH in hospital H1, module WE.
        Dim dt As DataTable = New MenuBLL().GetUserMenuData("H1", "DOC2", "Doctor", "WE", "S", "")
        Assert.AreEqual(New String() {"VISITSEARCH"}, Column(dt, "CMENU_UNIQUEID"))
    End Sub
End Class
