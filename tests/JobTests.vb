' One test a job of ../shared/JOBS.md (J1-J11), through the running site as a browser posts it, each reading back
' what the job changed; then the rules and error paths that the jobs rest on.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test changes the database, so the tests run one at a time, each on freshly rebuilt data.
''' </summary>
Public Class JobTests
    Public Sub New()
        ' xUnit creates a new instance for every test, so this reset runs before each one.
        Db.Reset()
    End Sub

    <Fact>
    Public Sub J1_OpenRequest_ShowsTheRequestItsAttachmentsAndFileTypes()
        Dim page As String = New Site().Open(1, "PT0001")
        ' The id label joins the patient number and the patient type.
        Assert.Equal("PT0001 / OP", Site.ValueOf(page, "divLbl_pId"))
        Assert.Equal("Mr. John Op", Site.ValueOf(page, "divLbl_PatientName"))
        Assert.Equal("Good Health Insurance", Site.ValueOf(page, "divLbl_InsComp"))
        Assert.Equal("Medi Assist TPA", Site.ValueOf(page, "divLbl_TpaName"))
        Assert.Equal("Family Care", Site.ValueOf(page, "divLbl_PolicyName"))
        Assert.Equal("Individual", Site.ValueOf(page, "divLbl_PolicyType"))
        Assert.Equal("POL-1001", Site.ValueOf(page, "divLbl_PolicyNo"))
        Assert.Equal("01/12/2026", Site.ValueOf(page, "divLbl_reqDate"))
        ' The page shows amounts with two decimals, while the database text has three (see J3).
        Assert.Equal("1500.00", Site.ValueOf(page, "divLbl_ReqAmnt"))
        Assert.Equal("1", Site.ValueOf(page, "divLbl_NoOfDays"))
        Assert.Equal("Day-care procedure", Site.ValueOf(page, "txtReason"))
        Assert.Equal("Please approve", Site.ValueOf(page, "txt_comments"))
        Assert.Equal("Dr. Rao", Site.ValueOf(page, "divLbl_DoctorName"))
        ' The grid shows only the file names, while the page links each file under the patient's
        ' PreApprovalRequest folder.
        Assert.Equal({"referral.txt", "estimate.txt"}, Site.GridFiles(page, "txtfilename"))
        Assert.Contains("/docs/PatientDocs/PT0001/PreApprovalRequest/referral.txt", page)
        Assert.Equal("pdf, jpg, jpeg, png, doc, docx, txt", Site.ValueOf(page, "lbltypeNames"))
        ' The values of the query string are written into the page's script as quoted pieces of a
        ' URL, AdmitDate included when it is given.
        Dim withAdmitDate As String = New Site().Fetch(Site.BaseUrl & "/Insurance/ApproveOrRejectRequest.aspx?ReqNo=1&Pt_No=PT0001&IpNo=&DoCode=DOC01&AdmitDate=01/12/2026")
        Assert.Contains("&DoCode=' + 'DOC01' + '&AdmitDate=' + '01/12/2026'", withAdmitDate)
    End Sub

    <Fact>
    Public Sub J1_WithoutSignIn_GoesToTheSignInPage()
        ' With no user in the session, the page answers with a redirect carrying the address to
        ' return to.
        Dim site As New Site(Nothing)
        site.Open(1, "PT0001")
        Assert.Equal(Net.HttpStatusCode.Found, site.LastResponse.StatusCode)
        Assert.StartsWith("/Login.aspx?ReturnUrl=", site.LastResponse.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub J1_DecidedRequest_IsReadOnly_SaveAmountCodeAndDateForTheAllowedUser()
        ' Request 6 is already decided: a clerk sees its stored decision, with every decision
        ' field disabled.
        Dim clerkPage As String = New Site("CLERK").Open(6, "PT0006")
        Assert.Equal("2500.00", Site.ValueOf(clerkPage, "txtApprAmnt"))
        Assert.Equal("APR-600", Site.ValueOf(clerkPage, "txtApprovalCode"))
        Assert.Equal("08/12/2026", Site.ValueOf(clerkPage, "txtAppDate"))
        Assert.Equal("Approved in full", Site.ValueOf(clerkPage, "txtRemarks"))
        Assert.Equal({"approval-letter.txt"}, Site.GridFiles(clerkPage, "txt_cl_filename"))
        For Each id As String In {"txtApprAmnt", "txtApprovalCode", "txtAppDate", "txtRemarks", "op_Status"}
            Assert.Contains("disabled=", Site.TagOf(clerkPage, id))
        Next
        Dim admin As New Site("ADMIN")
        Dim adminPage As String = admin.Open(6, "PT0006")
        ' ADMIN may still change the amount, code and date of a decided request, but not its
        ' remarks.
        For Each id As String In {"txtApprAmnt", "txtApprovalCode", "txtAppDate"}
            Assert.DoesNotContain("disabled=", Site.TagOf(adminPage, id))
        Next
        Assert.Contains("disabled=", Site.TagOf(adminPage, "txtRemarks"))
        Assert.Contains("ShowSuccess();", Site.Scripts(admin.PostBack("txtApprAmnt", "2400", "txtApprovalCode", "APR-601", "btSave", "Save")))
        ' The save writes the new amount and code and keeps status A and the stored remarks.
        Assert.Equal("A 2400.000 APR-601 Approved in full", Db.Scalar("SELECT status || ' ' || appr_amount || ' ' || approve_code || ' ' || appr_remarks FROM pre_request WHERE prereq_slno = 6"))
    End Sub

    <Fact>
    Public Sub J1_Extension_ShowsTheExtensionsFigures_AndTheNameWithItsSalutationOrNone()
        ' For an extension, the amount, date and days of the extension replace those of the first
        ' request.
        Dim page As String = New Site().Open(4, "PT0004")
        Assert.Equal("8000.00", Site.ValueOf(page, "divLbl_ReqAmnt"))
        Assert.Equal("07/12/2026", Site.ValueOf(page, "divLbl_reqDate"))
        Assert.Equal("2", Site.ValueOf(page, "divLbl_NoOfDays"))
        Assert.Equal("Ms. Nina Nobed", Site.ValueOf(page, "divLbl_PatientName"))
        Assert.Equal("Mrs. Mary Ward", Site.ValueOf(New Site().Open(2, "PT0002"), "divLbl_PatientName"))
        ' An empty salutation drops both the salutation and its space from the name.
        Db.Execute("UPDATE patient SET sal_desc = '' WHERE pt_no = 'PT0001'")
        page = New Site().Open(1, "PT0001")
        Assert.Equal("John Op", Site.ValueOf(page, "divLbl_PatientName"))
        Assert.Equal("Good Health Insurance", Site.ValueOf(page, "divLbl_InsComp"))
    End Sub

    <Fact>
    Public Sub J2_QueriesLog_ListsQueriesAndReplies_AndFillsTheLastQuery()
        Dim page As String = New Site().Open(5, "PT0005", "Q")
        Dim log As String = Site.QueryLog(page)
        ' Log entries come in time order: the question, its reply, then the later question.
        Assert.True(log.IndexOf("Is the MRI urgent?") < log.IndexOf("Yes, within the week.") AndAlso log.IndexOf("Yes, within the week.") < log.IndexOf("Send the MRI referral"))
        Assert.Contains("Carl Clerk", log)
        Assert.Contains("/docs/PatientDocs/PT0005/PreApprovalRequest//mri-order.txt", log)
        ' The queries button is enabled only where the request has log entries; request 1 has
        ' none, as J5 relies on.
        Assert.DoesNotContain("disabled=", Site.TagOf(page, "btnQueries"))
        ' The asked box holds the latest question.
        Assert.Equal("Send the MRI referral", Site.ValueOf(page, "txt_queryasked"))
        Assert.Contains("disabled=", Site.TagOf(New Site().Open(1, "PT0001"), "btnQueries"))
    End Sub

    ''' <summary>
    ''' Posts an approval with a fixed code, date and remarks and returns the response's scripts.
    ''' Pairs in changes come after the defaults, and the tests rely on them replacing the same
    ''' field's value, as with an empty code.
    ''' </summary>
    Private Shared Function Approve(site As Site, amount As String, ParamArray changes() As String) As String
        Return Site.Scripts(site.PostBack({"op_Status", "A", "txtApprAmnt", amount, "txtApprovalCode", "AP-1", "txtAppDate", "16/12/2026", "txtRemarks", "Fine", "btSave", "Save"}.Concat(changes).ToArray()))
    End Function

    <Fact>
    Public Sub J3_Approve_StoresTheDecisionAndReadsBackAsApproved()
        Dim site As New Site()
        site.Open(1, "PT0001")
        Assert.Contains("ShowSuccess();", Approve(site, "1000"))
        Dim page As String = site.Open(1, "PT0001")
        Assert.Equal("1000.00", Site.ValueOf(page, "txtApprAmnt"))
        Assert.Equal("AP-1", Site.ValueOf(page, "txtApprovalCode"))
        Assert.Equal("16/12/2026", Site.ValueOf(page, "txtAppDate"))
        Assert.Equal("Fine", Site.ValueOf(page, "txtRemarks"))
        Assert.Contains("selected=""selected"" value=""A""", page)
        ' The sample hospital has pre-limit on, so the approval also reaches patient_insurance.
        Assert.Equal("1000.000", Db.Scalar("SELECT approved_amount FROM patient_insurance WHERE ins_slno = 1"))
    End Sub

    <Fact>
    Public Sub J3_Approve_RefusesMissingFieldsAndTooLargeAmounts_AndWaitingRequests()
        Dim clerk As New Site("CLERK")
        clerk.Open(1, "PT0001")
        Assert.Contains("Please enter approved amount", Approve(clerk, ""))
        ' Zero counts as no amount.
        Assert.Contains("Please enter approved amount", Approve(clerk, "0"))
        Assert.Contains("Please enter approval code", Approve(clerk, "100", "txtApprovalCode", ""))
        Assert.Contains("Please enter approval date", Approve(clerk, "100", "txtAppDate", ""))
        ' For a clerk, even one cent over request 1's requested 1500.00 is refused.
        Assert.Contains("Approved amount should not greater than requested amount", Approve(clerk, "1500.01"))
        Dim waiting As New Site()
        waiting.Open(5, "PT0005", "Q")
        ' Request 5 waits on an external query, so approving first asks for the reply.
        Assert.Contains("Please enter external query reply", Approve(waiting, "100"))
        ' None of the refused saves changed a status: request 1 stays P and request 5 stays Q.
        Assert.Equal("P|Q", Db.Scalar("SELECT status FROM pre_request WHERE prereq_slno IN (1, 5) ORDER BY prereq_slno"))
        Dim admin As New Site("ADMIN")
        admin.Open(1, "PT0001")
        ' ADMIN may approve above the requested amount.
        Assert.Contains("ShowSuccess();", Approve(admin, "1500.01"))
    End Sub

    <Fact>
    Public Sub J3_Approve_WithPreLimit_WritesTheIPPatientsCreditLimitOrInsurance()
        Dim site As New Site()
        site.Open(2, "PT0002")
        Assert.Contains("ShowSuccess();", Approve(site, "1000"))
        ' Approving request 2 sets its admission's credit limit for GEN and adds an insurance_file
        ' row.
        Assert.Equal("1000.000", Db.Scalar("SELECT credit_limit FROM ip_credit_limit WHERE ip_no = 'IP0002' AND cu_code = 'GEN'"))
        Assert.Equal("1000.000", Db.Scalar("SELECT approved_amount FROM insurance_file WHERE prereq_slno = 2"))
        site.Open(3, "PT0003")
        ' Request 3's admission already has a limit of 5000, so the page first shows a message and
        ' saves nothing.
        Assert.Contains("UserMsgBox(", Approve(site, "1000"))
        Assert.Equal("5000.000|P", Db.Scalar("SELECT credit_limit::text FROM ip_credit_limit WHERE ip_no = 'IP0003' UNION ALL SELECT status FROM pre_request WHERE prereq_slno = 3"))
        Assert.Contains("ShowSuccess();", Approve(site, "1000", "hidipval", "IS"))
        ' With hidipval IS, the approved 1000 is added to the limit, giving 6000, and the status
        ' becomes A.
        Assert.Equal("6000.000|A", Db.Scalar("SELECT credit_limit::text FROM ip_credit_limit WHERE ip_no = 'IP0003' UNION ALL SELECT status FROM pre_request WHERE prereq_slno = 3"))
        site.Open(4, "PT0004")
        Assert.Contains("ShowSuccess();", Approve(site, "1000"))
        ' Request 4's approval goes to patient_insurance rather than to a credit limit, and
        ' insurance_file still receives the code.
        Assert.Equal("1000.000|A", Db.Scalar("SELECT approved_amount::text FROM patient_insurance WHERE ins_slno = 4 UNION ALL SELECT status FROM pre_request WHERE prereq_slno = 4"))
        Assert.Equal("AP-1", Db.Scalar("SELECT approve_code FROM insurance_file WHERE prereq_slno = 4"))
    End Sub

    <Fact>
    Public Sub J3_Approve_WithoutPreLimit_StoresTheRequestAlone()
        Db.Execute("UPDATE hospital SET hoc_prelimit = 'N'")
        Dim site As New Site()
        site.Open(1, "PT0001")
        Assert.Contains("ShowSuccess();", Approve(site, "1000"))
        ' With hoc_prelimit N, only pre_request changes and the insurance amount stays 0.
        Assert.Equal("A|0.000", Db.Scalar("SELECT status FROM pre_request WHERE prereq_slno = 1 UNION ALL SELECT approved_amount::text FROM patient_insurance WHERE ins_slno = 1"))
    End Sub

    <Fact>
    Public Sub J4_Reject_StoresTheDecisionAndReadsBackAsRejected()
        Dim site As New Site()
        site.Open(1, "PT0001")
        ' Rejecting needs no amount, code or date.
        Assert.Contains("ShowSuccess();", Site.Scripts(site.PostBack("op_Status", "R", "txtRemarks", "Not covered", "btSave", "Save")))
        Dim page As String = site.Open(1, "PT0001")
        Assert.Contains("selected=""selected"" value=""R""", page)
        Assert.Equal("Not covered", Site.ValueOf(page, "txtRemarks"))
        ' Once a request is rejected, its status list is disabled.
        Assert.Contains("disabled=", Site.TagOf(page, "op_Status"))
    End Sub

    <Fact>
    Public Sub J5_AskExternalQuery_NeedsTheQuery_AndLogsItWithWhomItIsAskedTo()
        Dim site As New Site()
        site.Open(1, "PT0001")
        ' A query of spaces alone counts as empty.
        Assert.Contains("Please enter external query to ask", Site.Scripts(site.PostBack("op_Status", "Q", "txt_queryasked", " ", "btSave", "Save")))
        Assert.Contains("ShowSuccess();", Site.Scripts(site.PostBack("op_Status", "Q", "txt_queryasked", "Send the bill", "qryAskTo", "N", "btSave", "Save")))
        Dim page As String = site.Open(1, "PT0001")
        Assert.Contains("Send the bill", Site.QueryLog(page))
        Assert.Contains("selected=""selected"" value=""Q""", page)
        ' The log row holds type ASK, ask-to N, query type E and the name of the signed-in user.
        Assert.Equal("ASK|N|E|Asha Admin", Db.Scalar("SELECT q.type || '|' || q.ask_to || '|' || q.query_type || '|' || u.usc_name FROM pre_request_query q JOIN users u USING (usc_code) WHERE prereq_slno = 1"))
    End Sub

    <Fact>
    Public Sub J6_ReplyToExternalQuery_NeedsTheReply_AndLogsIt()
        Dim site As New Site()
        site.Open(5, "PT0005", "Q")
        Assert.Contains("Please enter external reply", Site.Scripts(site.PostBack("op_Status", "D", "txt_queryreplied", "", "btSave", "Save")))
        Assert.Contains("ShowSuccess();", Site.Scripts(site.PostBack("op_Status", "D", "txt_queryreplied", "Referral sent", "btSave", "Save")))
        Dim page As String = site.Open(5, "PT0005")
        Assert.Contains("Referral sent", Site.QueryLog(page))
        ' After the reply, both the reply and the question it answers read back.
        Assert.Equal("Referral sent", Site.ValueOf(page, "txt_queryreplied"))
        Assert.Equal("Send the MRI referral", Site.ValueOf(page, "txt_queryasked"))
    End Sub

    <Fact>
    Public Sub J7_SubmitExternalQuery_LogsTheRemarksAsSubmitted()
        Dim site As New Site()
        site.Open(5, "PT0005")
        Assert.Contains("ShowSuccess();", Site.Scripts(site.PostBack("op_Status", "W", "txtRemarks", "Sent to insurer", "btSave", "Save")))
        Dim page As String = site.Open(5, "PT0005")
        ' The W entry appears in the log labelled Submitted and followed by its remarks.
        Assert.Matches("Submitted</span>.*Sent to insurer", Site.QueryLog(page))
        Assert.Contains("selected=""selected"" value=""W""", page)
        Assert.Equal("Sent to insurer", Site.ValueOf(page, "txtRemarks"))
    End Sub

    <Fact>
    Public Sub J8_UploadAttachment_GoesToTheFtpStore_AndSaveRecordsItWithTheStatus()
        Dim site As New Site()
        site.Open(3, "PT0003")
        Db.Execute("DELETE FROM ip_credit_limit")
        Dim page As String = site.Upload("scan 1.txt", "scanned letter")
        ' The uploaded name loses its space: "scan 1.txt" becomes "scan1.txt".
        Assert.Equal({"scan1.txt"}, Site.GridFiles(page, "txt_cl_filename"))
        ' The upload can be read back through the site's docs path.
        Assert.Equal("scanned letter", site.Fetch(Site.BaseUrl & "/docs/PatientDocs/PT0003/PreApprovalRequest/scan1.txt"))
        Assert.Contains("ShowSuccess();", Site.Scripts(site.PostBack("op_Status", "Q", "txt_queryasked", "See the letter", "btSave", "Save")))
        ' Saving with status Q records the upload with status Q and sequence 1, as request 3 had
        ' no documents.
        Assert.Equal("scan1.txt|Q|1", Db.Scalar("SELECT filepath || '|' || idc_status || '|' || idn_sequence FROM pre_request_doc WHERE prereq_slno = 3"))
        Assert.Equal({"scan1.txt"}, Site.GridFiles(site.Open(3, "PT0003"), "txt_cl_filename"))
    End Sub

    <Fact>
    Public Sub J8_UploadAttachment_WithoutFileOrOfAnotherTypeOrFailing_SaysSo()
        Dim site As New Site()
        site.Open(1, "PT0001")
        Assert.Contains("Please select a file to upload", Site.Scripts(site.PostBack("btn_upload", "Upload")))
        ' An upload whose type is not in the allowed list is refused.
        Assert.Contains("Uploaded file type is not allowed", Site.Scripts(site.Upload("tool.exe", "MZ")))
        Db.Execute("UPDATE hospital SET hoc_ftp_password = 'wrong'")
        ' A wrong FTP password makes the upload fail with a message.
        Assert.Contains("File upload failed", Site.Scripts(site.Upload("scan.txt", "scanned letter")))
    End Sub

    <Fact>
    Public Sub J9_RemoveAttachment_DeletesItsRecord_AndTheGridDropsTheRow()
        Dim site As New Site()
        Dim page As String = site.Open(6, "PT0006")
        Dim iqcSlno As String = Db.Scalar("SELECT iqc_slno FROM pre_request_doc WHERE filepath = 'approval-letter.txt'")
        Dim json As String = "{""paramData"":{""ptno"":""PT0006"",""pattype"":""OP"",""vscslno"":"""",""divId"":""A"",""slno"":""" & iqcSlno & """,""flag"":""4""}}"
        ' The first removal returns the divId sent; the second returns False, since the record is
        ' already gone.
        Assert.Equal("{""d"":""A""}", site.CallPageMethod("btnRemovAFileSatus", json))
        Assert.Equal("{""d"":""False""}", site.CallPageMethod("btnRemovAFileSatus", json))
        Dim panel As String = site.AsyncPostBack("btngrdreload_cl", "gridclaimfile_list$ctl02$hidIqcSlno_cl", "")
        Assert.Empty(Site.GridFiles(panel, "txt_cl_filename"))
        Assert.Empty(Site.GridFiles(site.Open(6, "PT0006"), "txt_cl_filename"))
        ' The page read before the removal still listed the file.
        Assert.Contains("approval-letter.txt", page)
        site.Open(1, "PT0001")
        site.Upload("scan.txt", "scanned letter")
        site.AsyncPostBack("btngrdreload_cl", "gridclaimfile_list$ctl02$hidIqcSlno_cl", "")
        Assert.Contains("ShowSuccess();", Site.Scripts(site.PostBack("op_Status", "R", "btSave", "Save")))
        ' After an upload followed by a grid reload, the rejection records no document with status
        ' R.
        Assert.Equal("", Db.Scalar("SELECT filepath FROM pre_request_doc WHERE prereq_slno = 1 AND idc_status = 'R'"))
    End Sub

    <Fact>
    Public Sub J10_ChangeStatus_ReloadsTheDecisionAttachmentsOfThatStatus()
        Dim site As New Site()
        ' Request 5 has no attachments under status Q.
        Assert.Empty(Site.GridFiles(site.Open(5, "PT0005", "Q"), "txt_cl_filename"))
        Dim panel As String = site.AsyncPostBack("btnreload_opstatus", "op_Status", "D", "hdn_opstatus", "D")
        ' Switching to D loads the attachment of that status, and the panel runs setStatus again.
        Assert.Equal({"mri-referral.txt"}, Site.GridFiles(panel, "txt_cl_filename"))
        Assert.Contains("setStatus();", Site.Scripts(panel))
    End Sub

    <Fact>
    Public Sub J11_Reload_ReadsTheRequestAgain()
        Dim site As New Site()
        site.Open(1, "PT0001")
        Db.Execute("UPDATE pre_request SET status = 'A', approve_code = 'ELSEWHERE', appr_amount = 10 WHERE prereq_slno = 1")
        Dim panel As String = site.AsyncPostBack("btnreload_cl")
        ' A change made outside the page shows after the reload, with the amount in two decimals.
        Assert.Equal("ELSEWHERE", Site.ValueOf(panel, "txtApprovalCode"))
        Assert.Equal("10.00", Site.ValueOf(panel, "txtApprAmnt"))
    End Sub
End Class
