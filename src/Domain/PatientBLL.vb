Imports System.Text
Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Builds parameterised patient searches for GetTable; the field map fixes both which search
    ''' fields are allowed and what the result columns are called.
    ''' </summary>
    Public Class PatientBLL
        'The search fields, as the page names them, and their columns in the patient table A.
        Private Shared ReadOnly Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"PtNo", "A.pt_no"}, {"PtMobile", "A.ptc_mobile"}, {"PtFullName", "A.ptc_ptname"}, {"PtGender", "A.ptc_sex"}, {"PtAge", "A.ptn_yearage"},
            {"PtDOB", "A.ptd_dob"}, {"PtEmail", "A.ptc_email"}, {"PtNationality", "A.ptc_nationality"}, {"PtNationalId", "A.ptc_civilcardno"}}
        ''' <summary>
        ''' Each field becomes column AS "Name", so result columns carry the page's field names;
        ''' MLCPATIENT comes out empty instead of NULL.
        ''' </summary>
        Private Shared ReadOnly PatientColumns As String = String.Join(", ", Fields.Select(Function(f) f.Value & " AS """ & f.Key & """")) &
            ", COALESCE(A.ptc_mlc, '') AS ""MLCPATIENT"""
        Private Const StoredNumberLength As Integer = 10

        'The patients that meet every condition; with a doctor code, only those with a visit or an admission with that doctor.
        Public Function RetrieveAsDt(ByVal crit As Criteria, ByVal doCode As String, ByVal filter As String) As DataTable
            ' TRUE lets every condition, the first included, be appended with its own conjunction;
            ' nothing is bracketed, so a AND b OR c AND d reads as (a AND b) OR (c AND d).
            Dim where As New StringBuilder("TRUE")
            Dim values As New List(Of Object)
            For Each condition As Object() In crit.Conditions
                ' An unknown field name throws KeyNotFoundException, so only the map's columns
                ' ever reach the SQL.
                Dim column As String = Fields(CStr(condition(0)))
                Dim p As String = "@p" & values.Count
                ' Any conjunction other than OR, empty included, is taken as AND.
                where.Append(If(CStr(condition(3)).Trim.ToUpper = "OR", " OR ", " AND "))
                If CStr(condition(1)).Trim.ToUpper = "LIKE" Then
                    ' Case-insensitive substring match on the column's text: "mIt" finds any name
                    ' containing MIT.
                    where.Append("upper(" & column & "::text) LIKE '%' || upper(" & p & ") || '%'")
                ElseIf TypeOf condition(2) Is String Then
                    ' A String value is compared with the column cast to text, so an age typed as
                    ' "45" matches the number 45; a Date is compared as it is.
                    where.Append(column & "::text = " & p)
                Else
                    where.Append(column & " = " & p)
                End If
                values.Add(condition(2))
            Next
            Dim sql As String = "SELECT " & PatientColumns & ", A.ptc_photo AS ""PTPHOTO"", COALESCE(A.ptc_pttype, '') AS ""pttype"" FROM patient A WHERE (" & where.ToString & ")"
            If Not String.IsNullOrEmpty(doCode) Then
                ' Both EXISTS tests share one parameter number, so the doctor code is added once;
                ' a visit or an admission with that doctor is enough.
                sql &= " AND (EXISTS (SELECT 1 FROM visitdetl V WHERE V.pt_no = A.pt_no AND V.do_code = @p" & values.Count & ")" &
                       " OR EXISTS (SELECT 1 FROM ipadmiss I WHERE I.pt_no = A.pt_no AND I.do_code = @p" & values.Count & "))"
                values.Add(doCode)
            End If
            Return GetTable(sql & " ORDER BY A.pt_no", values.ToArray)
        End Function

        'The stored form of a typed patient number: trimmed, upper case, digits only padded with leading zeros.
        Public Function PatientNumberConvert(ByVal typed As String) As String
            Dim ptNo As String = typed.Trim.ToUpper
            ' Only all-digit input is padded: " 12 " gives 0000000012, "p100" gives P100 and empty
            ' stays empty; Nothing throws on Trim.
            If ptNo.Length > 0 AndAlso ptNo.All(AddressOf Char.IsDigit) Then ptNo = ptNo.PadLeft(StoredNumberLength, "0"c)
            Return ptNo
        End Function

        'The records department's warning when the patient number is on its block list; otherwise empty.
        Public Function CheckBlockedPatient(ByVal dto As MRDBlockPatientDto) As String
            If String.IsNullOrEmpty(dto.BPC_Ending) Then Return ""
            ' The LEFT JOIN keeps a block entry that has no patient row; its name then comes out
            ' empty through Convert.ToString.
            Dim dt As DataTable = GetTable("SELECT B.pt_no, A.ptc_ptname, B.bpc_reason FROM mrdblockpatient B LEFT JOIN patient A ON A.pt_no = B.pt_no WHERE B.pt_no = @p0", dto.BPC_Ending)
            If dt.Rows.Count = 0 Then Return ""
            Return "Patient " & Convert.ToString(dt.Rows(0)("ptc_ptname")) & " (" & Convert.ToString(dt.Rows(0)("pt_no")) &
                   ") is blocked by the Medical Records Department. Reason: " & Convert.ToString(dt.Rows(0)("bpc_reason"))
        End Function

        'The patient's out-patient visits (OP) or admissions (IP) with the doctor that meet the page's condition, which ends with AND.
        Public Function GetPatientIPOPList(ByVal condition As String, ByVal doCode As String, ByVal visitType As String) As DataTable
            Dim visits, dateColumn, columns As String
            ' Any visitType other than exactly IP, empty included, takes the out-patient path.
            If visitType = "IP" Then
                visits = "ipadmiss" : dateColumn = "ipd_date"
                columns = "ipadmiss.ipd_date AS ""AdmitDate"", ipadmiss.ip_no AS ""IpNo"", ipadmiss.do_code AS ""Docode"", ipadmiss.cv_slno AS ""CV_SLNO"", ipadmiss.tr_slno AS ""TR_SLNO"""
            Else
                visits = "Visitdetl" : dateColumn = "vsd_date"
                columns = "A.ptc_ptname AS ""PatientName"", Visitdetl.vsd_date AS ""VisitDate"", Visitdetl.vsd_slno AS ""VisitSlno"", Visitdetl.do_code AS ""DoCode"", Visitdetl.cv_slno AS ""CV_SLNO"""
            End If
            ' The condition goes in right before the doctor filter, so it must be empty or end
            ' with AND and must qualify columns as Visitdetl or ipadmiss; the cross join gives it
            ' a sysdate column, now to whole seconds; rows come newest first.
            Dim sql As String = "SELECT " & PatientColumns & ", A.ptc_photo AS ""PatientPhoto"", S.sac_alias, " & columns &
                " FROM patient A JOIN " & visits & " ON " & visits & ".pt_no = A.pt_no LEFT JOIN salutation S ON S.sa_code = A.sa_code" &
                " CROSS JOIN (SELECT LOCALTIMESTAMP(0) AS sysdate) O WHERE " & condition & " " & visits & ".do_code = @p0 ORDER BY " & visits & "." & dateColumn & " DESC"
            Return GetTable(sql, doCode)
        End Function
    End Class
End Namespace
