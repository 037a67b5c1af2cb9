Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    Public Class InsuranceBLL
        ''' <summary>
        ''' Each call opens and closes its own connection, so no connection is held between calls.
        ''' </summary>
        Private ReadOnly _db As New ClassDbFunctions

        Public Function Getweblink() As DataTable
            ' ORDER BY with LIMIT 1 reads the first hospital by code; an empty hospital table
            ' gives an empty DataTable.
            Return _db.GetDataTable("SELECT hoc_web_imagepath FROM hospital ORDER BY ho_code LIMIT 1")
        End Function

        Public Function GetHospitalDetails() As DataTable
            Return _db.GetDataTable("SELECT hoc_prelimit, ho_code FROM hospital ORDER BY ho_code LIMIT 1")
        End Function

        ' The request with its patient and insurance, one row per document (one row with no document when it has none).
        Public Function GetInsurancePreRequest(reqNo As String) As DataTable
            ' The LEFT JOIN gives one row per document, with the request columns repeated on each
            ' row. sfilepath is the first document in sequence order with status S, and it is the
            ' same on every row. The inner joins return nothing when the insurance or patient row
            ' is missing. The @p0::int cast makes a non-numeric reqNo fail the command.
            Return _db.GetDataTable(
                "SELECT i.ins_slno AS INS_SLNO, r.prereq_slno AS PreReqSlNo, i.pat_type AS TYPE, i.ins_code AS InsCode," &
                " p.sal_desc AS SalDesc, p.pt_name AS PatientName, i.ins_desc AS InsDesc, r.ext_status AS ExtendStatus," &
                " r.status AS PreReqStatus, r.approve_code AS ApproveCode, to_char(r.appr_date, 'DD/MM/YYYY') AS ApprDate," &
                " r.appr_remarks AS ApprRemarks, r.appr_amount AS ApprAmnt, r.qask, r.rply, i.tpa_name AS TpaName," &
                " r.doctor_name AS DoctorName, r.do_code AS INS_DOCODE, i.pt_no AS PatientNo, r.reason AS INS_REASON," &
                " i.policy_name AS PolicyName, i.policy_type AS PolicyType, i.policy_no AS PolicyNo, r.sremark," &
                " d.filepath, (SELECT s.filepath FROM pre_request_doc s WHERE s.prereq_slno = r.prereq_slno AND s.idc_status = 'S'" &
                " ORDER BY s.idn_sequence LIMIT 1) AS sfilepath, d.idc_status AS IDC_STATUS, d.iqc_slno AS IQC_SLNO," &
                " d.idn_sequence AS IDN_SEQUENCE, to_char(r.ext_date, 'DD/MM/YYYY') AS INS_EXTDATE, r.req_amount AS PreReqAmnt," &
                " to_char(r.req_date, 'DD/MM/YYYY') AS PreReqDate, r.no_of_days AS NoOfDays, r.bed_no AS BedNo," &
                " r.ext_amount AS INSPRE_EXTAMT, r.ext_stay_days AS INS_EXTSTAYDAY" &
                " FROM pre_request r JOIN patient_insurance i ON i.ins_slno = r.ins_slno JOIN patient p ON p.pt_no = i.pt_no" &
                " LEFT JOIN pre_request_doc d ON d.prereq_slno = r.prereq_slno" &
                " WHERE r.prereq_slno = @p0::int ORDER BY d.idn_sequence", reqNo)
        End Function

        ' The queries log of the request, oldest first.
        Public Function GetQueryData(reqNo As String, type As String) As DataTable
            ' The LEFT JOIN keeps entries whose user is not in users, with a null USC_NAME.
            ' qry_slno orders entries that share a time. type selects entries by iqc_module.
            Return _db.GetDataTable(
                "SELECT to_char(q.qdatetime, 'DD/MM/YYYY') AS QDATE, q.type AS TYPE, q.query_type AS IQC_QUERYTYPE," &
                " u.usc_name AS USC_NAME, q.qdatetime AS QDATETIME, q.query AS QUERY, q.filepath AS FILEPATH, q.ask_to AS IQC_QUERYASKTO" &
                " FROM pre_request_query q LEFT JOIN users u ON u.usc_code = q.usc_code" &
                " WHERE q.prereq_slno = @p0::int AND q.iqc_module = @p1 ORDER BY q.qdatetime, q.qry_slno", reqNo, type)
        End Function

        ' The patient's current bed.
        Public Function GetRespectiveBedDetails(ptNo As String) As DataTable
            ' There is no ORDER BY or LIMIT, so a patient with several admissions holding a bed
            ' gives several rows in no set order.
            Return _db.GetDataTable("SELECT bd_code, ip_no, cu_code FROM ip_admission WHERE pt_no = @p0 AND bd_code IS NOT NULL", ptNo)
        End Function

        Public Function GetIPcreditLimit(ipNo As String, cuCode As String) As DataTable
            ' Gives an empty table when the admission has no limit for that cu_code.
            Return _db.GetDataTable("SELECT credit_limit FROM ip_credit_limit WHERE ip_no = @p0 AND cu_code = @p1", ipNo, cuCode)
        End Function

        Public Sub SaveIPCreditLimit(ipNo As String, cuCode As String, amount As Double, insCode As String, hoCode As String, dto As InsurancePreRequestMasterDto, mode As String, insSlno As String)
            _db.ExecuteNonQuery("INSERT INTO ip_credit_limit (ip_no, cu_code, credit_limit, ins_code, ho_code, ins_slno, edit_user)" &
                " VALUES (@p0, @p1, @p2, @p3, @p4, @p5::int, @p6)", ipNo, cuCode, amount, insCode, hoCode, insSlno, dto.EditUser)
        End Sub

        Public Sub UpdateIPcreditLimit(ipNo As String, cuCode As String, amount As Double, dto As InsurancePreRequestMasterDto, mode As String, insSlno As String)
            ' Updates nothing, without error, when no row has that ip_no and cu_code; amount binds
            ' to @p2 and insSlno to @p3.
            _db.ExecuteNonQuery("UPDATE ip_credit_limit SET credit_limit = @p2, ins_slno = @p3::int, edit_user = @p4, edit_date = now()" &
                " WHERE ip_no = @p0 AND cu_code = @p1", ipNo, cuCode, amount, insSlno, dto.EditUser)
        End Sub

        Public Sub UpdateIPPatInsurance(amount As Double, dto As InsurancePreRequestMasterDto, mode As String, insSlno As String)
            ' The row changes only if its pat_type is IP.
            UpdatePatInsurance("IP", amount, dto, insSlno)
        End Sub

        Public Sub UpdateOPPatInsurance(amount As Double, dto As InsurancePreRequestMasterDto, mode As String, insSlno As String)
            ' The row changes only if its pat_type is OP.
            UpdatePatInsurance("OP", amount, dto, insSlno)
        End Sub

        Private Sub UpdatePatInsurance(patType As String, amount As Double, dto As InsurancePreRequestMasterDto, insSlno As String)
            _db.ExecuteNonQuery("UPDATE patient_insurance SET approved_amount = @p2, edit_user = @p3, edit_date = now()" &
                " WHERE ins_slno = @p0::int AND pat_type = @p1", insSlno, patType, amount, dto.EditUser)
        End Sub

        Public Sub updateSeperateInsuranceFile(dto As InsurancePreRequestMasterDto, mode As String, hoCode As String, preReqSlno As String, insSlno As String, ipNo As String)
            ' ApprovedAmnt is text, and CAST turns it into a number, so an empty amount makes the
            ' insert fail. ApprovedDate is stored as given.
            _db.ExecuteNonQuery("INSERT INTO insurance_file (ho_code, prereq_slno, ins_slno, ip_no, approved_amount, approve_code, appr_date, edit_user)" &
                " VALUES (@p0, @p1::int, @p2::int, @p3, CAST(@p4 AS numeric), @p5, @p6, @p7)",
                hoCode, preReqSlno, insSlno, ipNo, dto.ApprovedAmnt, dto.ApproveCode, dto.ApprovedDate, dto.EditUser)
        End Sub

        ' Sets the request's status for the decision (Approve, Reject, Asked, Reply, W) with its fields, adds the queries
        ' log entry of Asked, Reply and W, and records the files of Ins_SendFilePath (name~name~) with that status.
        Public Sub UpdateInsurencePreRequest(dto As InsurancePreRequestMasterDto, mode As String, Optional ipNo As String = "")
            ' An unknown mode throws here, before any SQL is built, so nothing is written.
            Dim status As String = PreRequestStatus(mode)
            ' The trailing ~ leaves an empty piece, which is dropped: "a~b~" gives a and b, and
            ' Nothing gives no files.
            Dim files() As String = If(dto.Ins_SendFilePath, "").Split(New Char() {"~"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim entryType As String = Nothing
            Dim entryText As String = Nothing
            ' Parameter numbers are fixed across the branches, so the call below binds all sixteen
            ' values whichever mode is used.
            Dim sql As String = "UPDATE pre_request SET status = @p1, edit_user = @p2, edit_date = now()"
            Select Case mode
                Case "Approve", "Reject"
                    ' NULLIF turns an empty amount into null, so a rejection may leave it blank.
                    sql &= ", appr_amount = CAST(NULLIF(@p3, '') AS numeric), approve_code = @p4, appr_date = @p5, appr_remarks = @p6, appr_user = @p7"
                Case "Asked"
                    ' A new question clears the previous reply, so the request shows it as
                    ' unanswered.
                    sql &= ", qask = @p8, rply = NULL, query_ask_to = @p9"
                    entryType = "ASK"
                    entryText = dto.Ins_queryAsked
                Case "Reply"
                    sql &= ", rply = @p10"
                    entryType = "REP"
                    entryText = dto.Ins_queryReplied
                ' W changes only the status; its remarks go into the log entry below.
                Case "W"
                    entryType = "EXTSUBMIT"
                    entryText = dto.Ins_Send_Remarks
            End Select
            ' The semicolon lets the following statements run in the same command, so the update,
            ' the log entry and the document rows succeed or fail together.
            sql &= " WHERE prereq_slno = @p0::int;"
            If entryType IsNot Nothing Then
                ' A blank ask-to becomes I; the file column holds the names joined by commas
                ' (@p14), or null when there are none; the entry's user is the editing user (@p2)
                ' and its module is dto.Type (@p11).
                sql &= " INSERT INTO pre_request_query (prereq_slno, iqc_module, type, query, ask_to, filepath, usc_code)" &
                       " VALUES (@p0::int, @p11, @p12, @p13, COALESCE(NULLIF(@p9, ''), 'I'), NULLIF(@p14, ''), @p2);"
            End If
            ' Numbers continue after the request's highest idn_sequence: with a highest of 2 and
            ' files a and b, they get 3 and 4, and with no documents they get 1 and 2. An empty
            ' array inserts no rows. Each row takes the new status.
            sql &= " INSERT INTO pre_request_doc (prereq_slno, idn_sequence, filepath, idc_status)" &
                   " SELECT @p0::int, COALESCE((SELECT max(idn_sequence) FROM pre_request_doc WHERE prereq_slno = @p0::int), 0) + f.n, f.name, @p1" &
                   " FROM unnest(@p15::text[]) WITH ORDINALITY AS f(name, n);"
            ' The order of the values must match @p0 to @p15; files goes as a text array for
            ' unnest.
            _db.ExecuteNonQuery(sql, dto.InsurancePreReqSlNo, status, dto.EditUser, dto.ApprovedAmnt, dto.ApproveCode, dto.ApprovedDate,
                dto.ApproveRemarks, dto.ApprovedUser, dto.Ins_queryAsked, dto.Ins_queryAskTo, dto.Ins_queryReplied, dto.Type,
                entryType, entryText, String.Join(",", files), files)
        End Sub

        ''' <summary>
        ''' Maps the decision to the single-letter status stored in pre_request and pre_request_doc.
        ''' </summary>
        Private Shared Function PreRequestStatus(mode As String) As String
            Select Case mode
                Case "Approve" : Return "A"
                Case "Reject" : Return "R"
                Case "Asked" : Return "Q"
                Case "Reply" : Return "D"
                Case "W" : Return "W"
            End Select
            Throw New ArgumentException("Unknown decision " & mode, NameOf(mode))
        End Function

        ' Removes the document record iqc_slno; True when there was one.
        Public Function SaveFilePath(iqcSlno As String, status As String, patType As String, patientNo As String, divId As String, flag As String) As Boolean
            ' A second call with the same number deletes nothing and returns False.
            Return _db.ExecuteNonQuery("DELETE FROM pre_request_doc WHERE iqc_slno = @p0::int", iqcSlno) > 0
        End Function
    End Class
End Namespace
