Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports System.Net
Imports System.Configuration
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Services
Imports System.Text

Partial Public Class NS_DischargeRequest
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used by SaveButton_Click, EditDelRights and the date conversion; other methods
    ''' create their own GenFunction for logging.
    ''' </summary>
    Private _genfn As New GenFunction

    ''' <summary>
    ''' Runs on every request, first postbacks included. The setup and rights check run each time,
    ''' while the page content, query history and file-type text load only on the first GET. Any
    ''' exception is logged and the page renders with whatever was set before the failure.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The multipart encoding is what lets txt_apprfileupload carry file bytes on postback;
            ' without it HasFile in btn_upload_Click would stay false.
            Me.Page.Form.Attributes.Add("enctype", "multipart/form-data")
            ' An empty message clears and hides divMessage, so a message from an earlier request
            ' does not linger.
            ShowMessage("")
            Dim objFn As New GenFunction
            objFn.CheckSession()
            ' Must run before LoadPageContent and before any postback handler, because both
            ' LoadPageContent and SaveButton_Click read hidApprovalEdit, which this call resets to
            ' "N" and then raises to "Y" when the user has the right.
            EditDelRights()
            If Not IsPostBack Then
                Dim hosdto As New HospitalDto
                Dim hosbll As New HospitalBLL
                Dim hosCriteria As New Criteria
                ' Takes the first hospital row returned for an empty criteria; if none comes back,
                ' indexing throws and the catch below logs it, so nothing after this line loads.
                hosdto = hosbll.Retrieve(hosCriteria)(0)
                ' A hospital decimal setting of 0 is treated as 2 places. For example,
                ' HospitalDecimal 3 keeps 3, while 0 becomes 2, which the next line shows as
                ' "0.00".
                hidDecimal.Value = IIf(hosdto.HospitalDecimal = 0, 2, hosdto.HospitalDecimal)
                txtApprAmnt.Value = FormatNumber(0, hidDecimal.Value)

                ' Must come before QueryLog: LoadPageContent may set op_Status to "W", and
                ' QueryLog checks that value to decide whether to copy the last query text into
                ' txtRemarks.
                LoadPageContent()

                op_Status.Focus()
                QueryLog()

                ' DocumentFileTypes is a comma-separated list of allowed extensions. If the
                ' setting is missing, ToString on Nothing throws and the catch logs it, leaving
                ' the file-type labels empty.
                Me.ViewState("sFileTypes") = System.Configuration.ConfigurationManager.AppSettings("DocumentFileTypes")
                Dim strFile = Me.ViewState("sFileTypes").ToString()
                Dim fileTypesArray = strFile.Split(",")
                ' Split then re-joined with ", " so the label reads as a list. For example,
                ' "pdf,jpg" becomes "pdf, jpg"; items are not trimmed, so "pdf, jpg" would show
                ' two spaces.
                Dim listOffiles As String = String.Join(", ", fileTypesArray.ToArray())
                lbltypeNames.Text = listOffiles
                ' With the list above the hidden value becomes "Upload pdf, jpg Files".
                hdnFIleTypes.Value = "Upload " & lbltypeNames.Text & " Files"
            End If
        Catch ex As Exception
            Dim objFn As New GenFunction
            ' Every handler in this page logs in the same format: method name, exception message
            ' and the raw request URL, with the exception object passed along.
            objFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the query and reply history for the request named by the ReqNo query string as an
    ''' HTML table in divDetails. From the last history row it also pre-fills the asked, replied,
    ''' ask-to and remarks fields. Rows render in the order GetQueryData returns them. If any step
    ''' throws, the catch logs it and divDetails is left as it was.
    ''' </summary>
    Public Sub QueryLog(Optional Type As String = "")

        Dim genFn As New GenFunction

        Dim InsureBl As New InsuranceBLL

        Dim dtQueryData As New DataTable()
        Dim QueryPath() As String
        Dim enQueryPath() As String
        Dim Filepath As String
        Dim cntQueryPath As Integer
        Dim temMessage As String
        Try
            Dim InsBl As New InsuranceBLL
            ' The first cell of the first row is the web base path for patient documents; an empty
            ' table makes Rows(0) throw, which the method's catch logs.
            Dim dtWebLink As DataTable = InsBl.Getweblink()
            'SS-630
            If IsDBNull(dtWebLink.Rows(0)(0)) = True Then
                ' A null base path stops the history build here; the catch logs this message and
                ' divDetails is not updated.
                Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
            End If

            Dim weblink As String
            Dim strPatientFileFolder As String

            weblink = dtWebLink.Rows(0)(0).ToString()
            ' Folder prefix rules: a missing setting gives "PatientDocs/", an empty setting gives
            ' no prefix at all, and any other value gets a trailing "/", so "Docs" becomes
            ' "Docs/".
            strPatientFileFolder = ConfigurationManager.AppSettings("PatientFileFolder")
            If IsNothing(strPatientFileFolder) Then
                strPatientFileFolder = "PatientDocs/"
            Else
                If String.IsNullOrEmpty(strPatientFileFolder) Then
                    strPatientFileFolder = ""
                Else
                    strPatientFileFolder = strPatientFileFolder & "/"
                End If
            End If

            ' Base URL for attachment links. With base path W, prefix "PatientDocs/" and Pt_No
            ' "P1" it is "W/PatientDocs/P1/PreApprovalRequest/". A missing Pt_No makes ToString
            ' throw.
            Dim weburl As String = weblink & "/" & strPatientFileFolder & Request.QueryString("Pt_No").ToString & "/PreApprovalRequest/"

            ' The "P" argument is passed as the request kind, the same "P" that SaveButton_Click
            ' writes into insDto.Type.
            dtQueryData = InsureBl.GetQueryData(Request.QueryString("ReqNo").ToString, "P")

            ' A null or empty result skips the table, sets the markup to "" and disables
            ' btnQueries in the Else branch.
            If Not IsNothing(dtQueryData) AndAlso dtQueryData.Rows.Count > 0 Then
                temMessage = "<table id='tblIssItem' class='mdl_rigt_cntnt_table CommonTable' style='width:100%;height:auto;colour:black; border:none;padding:7px;'>"

                Dim quCountRow As Integer
                ' Each row becomes one table row; TYPE chooses the layout: "ASK" is left-aligned,
                ' "REP" right-aligned, and "EXTSUBMIT" left-aligned with only a time. Rows of any
                ' other TYPE produce no markup but still count for the last-row handling below.
                For quCountRow = 0 To dtQueryData.Rows.Count - 1
                    If dtQueryData.Rows(quCountRow)("TYPE") = "ASK" Then
                        temMessage += "<tr>"
                        'Issue starts overflow hide
                        temMessage += "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                        ' Asked rows always carry the insurance "I" badge, whoever asked.
                        temMessage += "<div class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                        ' Any query type other than "I" adds the external-query icon.
                        If (dtQueryData.Rows(quCountRow)("IQC_QUERYTYPE") <> "I") Then
                            temMessage += "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                        End If
                        ' Name and date line. DBNull values become "", the name is HTML-encoded so
                        ' markup in it shows as text, and the timestamp uses day/month/year with a
                        ' 12-hour clock and AM/PM.
                        temMessage &= "<i><strong>" & "&nbsp;&nbsp;" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("USC_NAME")), "", dtQueryData.Rows(quCountRow)("USC_NAME"))) & "&nbsp;Asked > " & IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QDATETIME")), "", Format(dtQueryData.Rows(quCountRow)("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & " </strong></i><br>"
                        ' The tooltip repeats the name and the full query text, encoded, so text
                        ' hidden by the ellipsis styling can still be read on hover.
                        temMessage &= "<div class='Query' title='" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("USC_NAME")), "", dtQueryData.Rows(quCountRow)("USC_NAME"))) & "&nbsp;Asked :&nbsp;" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))) & "' >"
                        temMessage &= HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY")))
                        If IsDBNull(dtQueryData.Rows(quCountRow)("FILEPATH")) = False Then

                            ' FILEPATH holds a comma-separated list of file names, and each name
                            ' gets its own attachment link. For example, "a.pdf,b.jpg" yields two
                            ' links under weburl.
                            Filepath = dtQueryData.Rows(quCountRow)("FILEPATH")
                            QueryPath = Filepath.Split(",")
                            cntQueryPath = QueryPath.Length
                            ' Split always returns at least one element, so a non-null FILEPATH
                            ' always produces at least one link, even if that link has an empty
                            ' name.
                            If cntQueryPath > 0 Then
                                Dim fileIndex As Integer
                                For fileIndex = 0 To (cntQueryPath - 1)
                                    temMessage += "<a target='_blank' href='" & HttpUtility.HtmlEncode(weburl & "/" & QueryPath(fileIndex)) & "'><img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                                Next
                            End If
                        End If
                        temMessage += "</div>"

                        temMessage += "</td>"
                        temMessage += "</tr>"
                    ElseIf dtQueryData.Rows(quCountRow)("TYPE") = "REP" Then
                        ' Reply rows put the timestamp before the name; "&lt;" renders as a
                        ' literal "<" that mirrors the "Asked >" marker on asked rows.
                        temMessage += "<tr>"
                        'Issue starts overflow hide
                        temMessage += "<td align='right' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                        temMessage &= "<i><strong> " & IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QDATETIME")), "", Format(dtQueryData.Rows(quCountRow)("QDATETIME"), "dd/MM/yyyy hh:mm:ss tt")) & " &lt; " & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("USC_NAME")), "", dtQueryData.Rows(quCountRow)("USC_NAME"))) & "&nbsp;Replied </strong></i>"

                        ' IQC_QUERYASKTO selects the reply badge: "D" shows a red doctor badge,
                        ' "N" a green nurse badge, and any other value the yellow insurance badge.
                        If (dtQueryData.Rows(quCountRow)("IQC_QUERYASKTO") = "D") Then
                            temMessage += "<div class='RUserType' title='Doctor' style='background:red  !important'>D</div>"
                        ElseIf (dtQueryData.Rows(quCountRow)("IQC_QUERYASKTO") = "N") Then
                            temMessage += "<div class='RUserType' title='Nurse' style='background:green !important'>N</div>"
                        Else
                            temMessage += "<div class='RUserType' title='Insurance' style='background:yellow;color:black; !important'>I</div>"
                        End If
                        If (dtQueryData.Rows(quCountRow)("IQC_QUERYTYPE") <> "I") Then
                            temMessage += "<img class='RUserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'>"
                        End If
                        temMessage &= "<br><div class='RQuery' title='" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("USC_NAME")), "", dtQueryData.Rows(quCountRow)("USC_NAME"))) & "&nbsp;Replied :&nbsp;" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))) & "' >"
                        temMessage &= HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY")))
                        If IsDBNull(dtQueryData.Rows(quCountRow)("FILEPATH")) = False Then

                            Filepath = dtQueryData.Rows(quCountRow)("FILEPATH")
                            ' Same comma-split link building as for asked rows, but kept in a
                            ' separate array.
                            enQueryPath = Filepath.Split(",")
                            cntQueryPath = enQueryPath.Length
                            If cntQueryPath > 0 Then
                                Dim fileIndex As Integer
                                For fileIndex = 0 To (cntQueryPath - 1)

                                    temMessage += "<a target='_blank' href='" & HttpUtility.HtmlEncode(weburl & "/" & enQueryPath(fileIndex)) & "'><img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                                Next
                            End If
                        End If
                        temMessage += "</div>"

                        temMessage += "</td>"
                        temMessage += "</tr>"
                    ElseIf dtQueryData.Rows(quCountRow)("TYPE") = "EXTSUBMIT" Then
                        ' Submitted external queries show only the time of day, with no date. The
                        ' "Submitted" badge appears only when IQC_QUERYTYPE is "E".
                        temMessage += "<tr>"

                        'Issue starts overflow hide
                        temMessage += "<td align='left' style='padding:3px;align=left;white-space:pre-line;width: 100px; max-width: 100px;word-break: break-word; overflow: hidden; text-overflow: ellipsis;' >"
                        If (dtQueryData.Rows(quCountRow)("IQC_QUERYTYPE") = "E") Then
                            temMessage += "<span class='UserType' tooltip='External Query Submitted' style='background:#4D73FC !important'>Submitted</span>"
                        End If
                        temMessage &= "<div><i><strong>" & IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QDATETIME")), "", Format(dtQueryData.Rows(quCountRow)("QDATETIME"), "hh:mm:ss tt")) & "</strong></i></div>"

                        temMessage &= "<div class='Query' title='" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("USC_NAME")), "", dtQueryData.Rows(quCountRow)("USC_NAME"))) & "&nbsp;Asked :&nbsp;" & HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))) & "' >"
                        temMessage &= HttpUtility.HtmlEncode(IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY")))
                        If IsDBNull(dtQueryData.Rows(quCountRow)("FILEPATH")) = False Then
                            ' Here FILEPATH is treated as one file name and appended straight
                            ' after weburl, which already ends in "/". There is no comma split, so
                            ' a list would become a single link.
                            temMessage &= "<a target='_blank' href='" & HttpUtility.HtmlEncode(weburl & dtQueryData.Rows(quCountRow)("FILEPATH").ToString()) & "'><img title='FileAttached' src='../img/Attach.png' style='width:16px;' >"
                        End If
                        temMessage += "</div>"

                        temMessage += "</td>"
                        temMessage += "</tr>"
                    End If
                    ' Only the last history row fills the editable fields, so after postback the
                    ' form shows the most recent exchange.
                    If quCountRow = (dtQueryData.Rows.Count - 1) Then
                        If (dtQueryData.Rows(quCountRow)("TYPE") = "ASK") Then
                            ' The last row is a question still waiting for an answer, so the reply
                            ' box is cleared.
                            txt_queryasked.Value = IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))
                            txt_queryreplied.Value = ""
                        ElseIf (dtQueryData.Rows(quCountRow)("TYPE") = "REP") Then
                            ' For a reply, the question is taken from the row before it. With rows
                            ' [ASK "q1", REP "r1"] the fields become "q1" and "r1". A lone REP row
                            ' makes the index -1, which throws and is logged by the catch, so
                            ' divDetails is not set.
                            txt_queryasked.Value = IIf(IsDBNull(dtQueryData.Rows(quCountRow - 1)("QUERY")), "", dtQueryData.Rows(quCountRow - 1)("QUERY"))
                            txt_queryreplied.Value = IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))
                        ElseIf (dtQueryData.Rows(quCountRow)("TYPE") = "EXTSUBMIT") Then
                            ' A trailing external submission puts its text into the remarks box
                            ' rather than the query boxes.
                            txtRemarks.Value = IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))
                        End If
                        If (IsDBNull(dtQueryData.Rows(quCountRow)("IQC_QUERYASKTO")) = False) Then
                            ' Kept in a hidden field so SaveButton_Click can send it as
                            ' Ins_queryAskTo; a null value leaves the previous value alone.
                            qryAskTo.Value = IIf(IsDBNull(dtQueryData.Rows(quCountRow)("IQC_QUERYASKTO")), "", dtQueryData.Rows(quCountRow)("IQC_QUERYASKTO"))
                        End If
                        If op_Status.Value = "W" Then
                            ' For status "W" the remarks always show the last row's text, whatever
                            ' that row's TYPE is, and this overrides the EXTSUBMIT assignment
                            ' above.
                            txtRemarks.Value = IIf(IsDBNull(dtQueryData.Rows(quCountRow)("QUERY")), "", dtQueryData.Rows(quCountRow)("QUERY"))
                        End If
                    End If
                Next

                ' A legend row explaining the badges closes the table.
                temMessage += "<tr><td  align='left'>"
                temMessage += "<img class='UserType' title='External Query' style='width: 15px;' src='../img/Priority03.png' tooltip='External Query'><span class='UserTypeText' >Ext. Query</span>"
                temMessage += "<span class='UserType' title='Insurance' style='background:yellow;color:black; !important'>I</span><span class='UserTypeText' >Insurance</span>"
                temMessage += "<span class='UserType' title='Doctor' style='background:red !important'>D</span><span class='UserTypeText' >Doctor</span>"
                temMessage += "<span class='UserType' title='Nurse' style='background:green !important'>N</span><span class='UserTypeText' >Nurse</span>"
                temMessage += "<span class='UserType' title='Ext. Query Submitted' style='background:#4D73FC !important'>Submitted</span><span class='UserTypeText' >Ext. Query Submitted</span>"
                temMessage += "</td></tr>"
                temMessage += "</table>"
                ' The history button is enabled only when at least one history row exists.
                btnQueries.Disabled = False
            Else
                temMessage = ""
                btnQueries.Disabled = True
            End If

            divDetails.InnerHtml = temMessage
        Catch ex As Exception
            genFn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the decision picked in op_Status. "A" approves and may update credit limits, "Q" asks
    ''' an external query, "D" records the reply, "W" saves remarks, and any other value rejects. A
    ''' successful path closes the parent dialog and refreshes the parent list. Validation failures
    ''' show a warning and leave without saving. Exceptions are logged and nothing is reported to
    ''' the user.
    ''' </summary>
    Protected Sub SaveButton_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Try
            Dim dtRespectiveBedDetails As DataTable
            Dim dtPatientInsurance As DataTable
            Dim existingAmt As String = ""
            Dim insCode As String = ""
            Dim patientinsReqAmt As String = ""
            Dim appDate As Date
            Dim InsBl As New InsuranceBLL
            Dim insDto As New InsurancePreRequestMasterDto
            Dim insSlno As String = ""
            Dim dtHospital As New DataTable
            Dim ho_code As String = ""
            Dim ipNo As String = ""
            Dim cuCode As String = ""
            Dim preReqSlno As String = ""

            ' A blank or unparseable approval date falls back to today, so appDate always holds a
            ' value, even though the approve branch still requires txtAppDate to be filled.
            If txtAppDate.Value = "" Then
                appDate = Date.Today
            Else
                If Not _genfn.ConvertToDate(txtAppDate.Value, appDate, "dd/MM/yyyy") Then
                    appDate = Date.Today
                End If

            End If

            ' Pre-check before any branch: for an IP request whose bed record has a cu_code and an
            ' existing credit limit, the save pauses for a client confirmation. This happens
            ' whatever op_Status is.
            dtPatientInsurance = InsBl.GetInsurancePreRequest(Request.QueryString("ReqNo").ToString)


            If dtPatientInsurance.Rows.Count > 0 Then

                insSlno = dtPatientInsurance.Rows(0)("INS_SLNO").ToString()
                preReqSlno = dtPatientInsurance.Rows(0)("PreReqSlNo").ToString()
                ' Holds the approved amount as text; the credit-limit path below adds the existing
                ' limit to it.
                patientinsReqAmt = txtApprAmnt.Value

                If dtPatientInsurance.Rows(0)("TYPE").ToString = "IP" Then
                    insCode = dtPatientInsurance.Rows(0)("InsCode").ToString
                    dtPatientInsurance.Clear()
                    dtRespectiveBedDetails = InsBl.GetRespectiveBedDetails(Request.QueryString("Pt_No").ToString)

                    If dtRespectiveBedDetails.Rows.Count > 0 Then

                        ipNo = dtRespectiveBedDetails.Rows(0)("IP_NO").ToString()
                        cuCode = dtRespectiveBedDetails.Rows(0)("cu_code").ToString()


                        If (cuCode <> "") Then
                            dtRespectiveBedDetails.Clear()
                            dtRespectiveBedDetails = InsBl.GetIPcreditLimit(ipNo, cuCode)
                            ' The save goes past this check only on a later post in which hidipval
                            ' equals "IS"; until then every click on Save ends at the confirmation
                            ' prompt.
                            If dtRespectiveBedDetails.Rows.Count > 0 And hidipval.Value <> "IS" Then
                                _genfn.RunScript(Me, "UserMsgBox('Do you want to Update Ip Credit Limit Amount  ?','Save Confirmation')")

                                Exit Sub
                            End If
                        End If
                    End If

                End If

            End If
            ' lblFile is filled only by uploadfile. Without an upload in this page's lifetime, the
            ' stored attachment names are reset.
            If lblFile.Value = "" Then
                Me.ViewState("Weburl") = ""
                Me.ViewState("FileAttachment") = ""
            End If
            ' Fields shared by all outcomes are filled before branching, so each outcome sends the
            ' same user, request number, amount, remarks, codes and query text.
            insDto.EditUser = Session("UserCode")
            insDto.InsurancePreReqSlNo = Request.QueryString("ReqNo").ToString
            insDto.ApprovedAmnt = txtApprAmnt.Value
            insDto.ApprovedDate = appDate
            insDto.ApprovedUser = Session("UserCode")
            insDto.ApproveRemarks = txtRemarks.Value
            insDto.ApproveCode = txtApprovalCode.Value
            insDto.ExtendesStatus = hdnExtentStatus.Value
            ' ViewState "items" is the "~"-terminated list of newly uploaded file names built by
            ' FileUpload and btngrdreload_cl_ServerClick, for example "a.pdf~b.pdf~"; the same
            ' list goes into both file path fields.
            insDto.Ins_SendFilePath = Me.ViewState("items")
            insDto.Ins_ApprFilePath = Me.ViewState("items")
            insDto.Ins_queryAsked = txt_queryasked.Value
            insDto.Ins_queryReplied = txt_queryreplied.Value
            insDto.DoctorCode = hdnDoCode.Value
            insDto.PatientNo = hdnPtNo.Value
            insDto.Ins_queryAskTo = qryAskTo.Value
            If op_Status.Value = "A" Then
                insDto.Type = "P"
                ' hdnPreReqStatus comes from PreReqStatus, or from the Status query string when
                ' LoadPageContent found file rows. Inside the approve branch op_Status is "A", so
                ' a "Q" status always blocks approval here.
                If hdnPreReqStatus.Value = "Q" Then
                    If (op_Status.Value <> "D") Then
                        RunScript("ShowError('Warning','Please enter external query reply for corresponding external query asked');")
                        txtRemarks.Value = ""
                        op_Status.Focus()
                        Exit Sub
                    End If
                End If
                ' All four approval inputs are required. Val treats non-numeric text as 0, so
                ' "abc" fails the amount test. When any is missing, the Else branch reports the
                ' first gap in the order amount, code, date.
                If txtApprAmnt.Value <> "" And Val(txtApprAmnt.Value) > 0 And txtApprovalCode.Value <> "" And txtAppDate.Value <> "" Then
                    ' Without the ALLOW_APPROVED_AMOUNT right, approval cannot exceed the
                    ' requested amount. For example, requested "1000.00" and approved 1200 gives
                    ' the warning. The requested label is formatted without grouping, so
                    ' Decimal.Parse reads it; an empty label throws and is logged.
                    If Decimal.Parse(txtApprAmnt.Value) > Decimal.Parse(divLbl_ReqAmnt.InnerText) And hidApprovalEdit.Value = "N" Then
                        RunScript("ShowError('Warning','Approved amount should not greater than requested amount');")
                        txtApprAmnt.Focus()
                        Exit Sub
                    End If

                    ' When HOC_PRELIMIT is "Y", approval also writes IP credit limits or patient
                    ' insurance amounts; otherwise only the request record is updated.
                    dtHospital = InsBl.GetHospitalDetails()

                    If (dtHospital.Rows.Count > 0) Then
                        If dtHospital.Rows(0)("HOC_PRELIMIT") = "Y" Then

                            ho_code = dtHospital.Rows(0)("ho_code")
                            dtPatientInsurance.Clear()
                            ' The request is read again here because the table from the pre-check
                            ' may already have been cleared.
                            dtPatientInsurance = InsBl.GetInsurancePreRequest(Request.QueryString("ReqNo").ToString)
                            If (dtPatientInsurance.Rows.Count > 0) Then
                                insSlno = dtPatientInsurance.Rows(0)("INS_SLNO").ToString()
                                preReqSlno = dtPatientInsurance.Rows(0)("PreReqSlNo").ToString()
                                patientinsReqAmt = txtApprAmnt.Value

                                ' For IP requests with a bed record and a cu_code, an existing
                                ' credit limit is raised by the approved amount, and a missing one
                                ' is created with the approved amount.
                                If dtPatientInsurance.Rows(0)("TYPE").ToString = "IP" Then
                                    insCode = dtPatientInsurance.Rows(0)("InsCode").ToString
                                    dtPatientInsurance.Clear()
                                    dtRespectiveBedDetails = InsBl.GetRespectiveBedDetails(Request.QueryString("Pt_No").ToString)

                                    If dtRespectiveBedDetails.Rows.Count > 0 Then

                                        ipNo = dtRespectiveBedDetails.Rows(0)("IP_NO").ToString()
                                        cuCode = dtRespectiveBedDetails.Rows(0)("cu_code").ToString()


                                        If (cuCode <> "") Then
                                            dtRespectiveBedDetails.Clear()
                                            dtRespectiveBedDetails = InsBl.GetIPcreditLimit(ipNo, cuCode)
                                            If dtRespectiveBedDetails.Rows.Count > 0 Then

                                                existingAmt = dtRespectiveBedDetails.Rows(0)("CREDIT_LIMIT").ToString()
                                                ' Existing limit plus approved amount, stored back
                                                ' as text. For example, existing "5000" and approved
                                                ' "2000" gives "7000". The update below runs only
                                                ' after the "IS" confirmation, while the insert
                                                ' below needs none.
                                                patientinsReqAmt = Val(patientinsReqAmt) + Val(existingAmt)

                                                If hidipval.Value = "IS" Then
                                                    InsBl.UpdateIPcreditLimit(ipNo, cuCode, Val(patientinsReqAmt), insDto, "Approve", insSlno)

                                                End If
                                            Else
                                                InsBl.SaveIPCreditLimit(ipNo, cuCode, Val(patientinsReqAmt), insCode, ho_code, insDto, "Approve", insSlno)
                                            End If
                                        End If
                                    Else

                                        ' An IP request with no bed record updates the patient
                                        ' insurance amount with the approved amount alone.
                                        InsBl.UpdateIPPatInsurance(Val(patientinsReqAmt), insDto, "Approve", insSlno)
                                    End If
                                    ' For every IP approval on this path, the file details are
                                    ' also written, passing ho_code, the request numbers and ipNo
                                    ' (empty when no bed row was found).
                                    InsBl.updateSeperateInsuranceFile(insDto, "Approve", ho_code, preReqSlno, insSlno, ipNo)
                                Else
                                    ' Requests whose TYPE is not "IP" update the OP insurance
                                    ' amount instead.
                                    InsBl.UpdateOPPatInsurance(Val(patientinsReqAmt), insDto, "Approve", insSlno)
                                End If

                                ' The request record itself is marked approved last; ipNo stays ""
                                ' for OP requests.
                                InsBl.UpdateInsurencePreRequest(insDto, "Approve", ipNo)
                            End If
                        Else
                            InsBl.UpdateInsurencePreRequest(insDto, "Approve", ipNo)
                        End If
                    End If
                    ' The scripts run in registration order on the client: show success, close the
                    ' parent's dialog, then click the parent's btnShow so its list reloads.
                    RunScript("ShowSuccess();")

                    RunScript("window.parent.$('#CallingPageDiv').dialog('close');")
                    RunScript(" window.parent.$('#btnShow').click();")
                    Exit Sub
                Else
                    If txtApprAmnt.Value = "" Or Val(txtApprAmnt.Value) <= 0 Then
                        RunScript("ShowError('Warning','Please enter approved amount');")
                        RunScript("$('#txtApprAmnt').select();")
                        Exit Sub
                    ElseIf txtApprovalCode.Value = "" Then
                        RunScript("ShowError('Warning','Please enter approval code');")
                        txtApprovalCode.Focus()
                        Exit Sub
                    ElseIf txtAppDate.Value = "" Then
                        RunScript("ShowError('Warning','Please enter approval date');")
                        txtAppDate.Focus()
                        Exit Sub
                    End If
                End If

            ElseIf op_Status.Value = "Q" Then
                ' Asking an external query requires text in the asked box; remarks and newly
                ' uploaded files go with it under the "Asked" action.
                If txt_queryasked.Value.Trim = "" Then
                    RunScript("ShowError('Warning','Please enter external query to ask');")
                    txt_queryasked.Focus()
                    Exit Sub
                Else
                    insDto.Type = "P"
                    insDto.Ins_SendFilePath = Me.ViewState("items")
                    insDto.Ins_Send_Remarks = txtRemarks.Value
                    InsBl.UpdateInsurencePreRequest(insDto, "Asked")
                    RunScript("ShowSuccess();")
                    RunScript("window.parent.$('#CallingPageDiv').dialog('close');")
                    RunScript(" window.parent.$('#btnShow').click();")
                    Exit Sub
                End If
            ElseIf op_Status.Value = "D" Then
                ' Recording a reply requires reply text; it is saved under the "Reply" action
                ' together with remarks and uploaded files.
                If txt_queryreplied.Value.Trim = "" Then
                    RunScript("ShowError('Warning','Please enter external reply');")
                    txt_queryreplied.Focus()
                    Exit Sub
                Else
                    insDto.Ins_SendFilePath = Me.ViewState("items")
                    insDto.Ins_Send_Remarks = txtRemarks.Value
                    insDto.Type = "P"
                    InsBl.UpdateInsurencePreRequest(insDto, "Reply")
                    RunScript("ShowSuccess();")
                    RunScript("window.parent.$('#CallingPageDiv').dialog('close');")
                    RunScript(" window.parent.$('#btnShow').click();")
                    Exit Sub
                End If
            ElseIf op_Status.Value = "W" Then
                ' Status "W" saves remarks and files with no field validation.
                insDto.Ins_SendFilePath = Me.ViewState("items")
                insDto.Type = "P"
                insDto.Ins_Send_Remarks = txtRemarks.Value
                InsBl.UpdateInsurencePreRequest(insDto, "W")
                RunScript("ShowSuccess();")
                RunScript("window.parent.$('#CallingPageDiv').dialog('close');")
                RunScript(" window.parent.$('#btnShow').click();")
                Exit Sub
            Else
                ' Every other status value rejects the request. An open query ("Q") blocks this
                ' too, because op_Status can never be "D" in this branch.
                If hdnPreReqStatus.Value = "Q" Then
                    If (op_Status.Value <> "D") Then
                        RunScript("ShowError('Warning','Please Enter External Query Reply for corresponding External Query Ask');")
                        txtRemarks.Value = ""
                        op_Status.Focus()
                        Exit Sub
                    End If
                End If
                InsBl.UpdateInsurencePreRequest(insDto, "Reject")
                RunScript("ShowSuccess();")
                RunScript("window.parent.$('#CallingPageDiv').dialog('close');")
                RunScript(" window.parent.$('#btnShow').click();")
                Exit Sub
            End If

        Catch ex As Exception
            _genfn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Page method called from client script with a dictionary carrying ptno, pattype, vscslno,
    ''' divId, slno and flag. A missing key throws before the Try, so the error reaches the caller.
    ''' It returns a string that tells the client which block to update. That string is "rmvStatA"
    ''' or "rmvStatC" when no save happens, the unchanged divId after a successful save, or "False"
    ''' when SaveFilePath reports failure.
    ''' </summary>
    <WebMethod()>
    Public Shared Function btnRemovAFileSatus(paramData As Dictionary(Of String, String)) As String

        Dim strreturn As String
        Dim ptno As String = (paramData("ptno"))
        Dim pttype As String = (paramData("pattype"))
        Dim vscslno As String = (paramData("vscslno"))
        Dim divId As String = (paramData("divId"))
        Dim slno As String = (paramData("slno"))
        Dim flag As String = (paramData("flag"))
        Try
            Dim insBl As New InsuranceBLL
            Dim count As Integer = 0
            Dim gen As New GenFunction
            Dim isavedstatus As Boolean

            ' For divId "A", flag "2" only returns "rmvStatA" with no database call; any other
            ' flag saves the file path under the "A" codes.
            If divId = "A" Then

                If flag = "2" Then
                    divId = "rmvStatA"
                Else
                    ' IP patients are keyed by patient number and all others by visit serial
                    ' number.
                    isavedstatus = insBl.SaveFilePath(slno, "A", pttype, IIf(pttype = "IP", ptno, vscslno), "A", flag)
                    If (isavedstatus = False) Then
                        count = count + 1
                        divId = "A"
                    End If
                End If

            ElseIf divId = "C" Then

                ' For divId "C" the skip flag is "1" instead, and the save uses the "P" and "C"
                ' codes.
                If flag = "1" Then
                    divId = "rmvStatC"
                Else
                    isavedstatus = insBl.SaveFilePath(slno, "P", pttype, IIf(pttype = "IP", ptno, vscslno), "C", flag)
                    If (isavedstatus = False) Then
                        count = count + 1
                        divId = "C"
                    End If
                End If

            End If

            If count = 0 Then


            Else
                ' Assigning False to a String gives "False", which the client receives as the
                ' failure marker.
                strreturn = False
                Return strreturn
            End If

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)

        End Try
        ' Reached on success and after a logged exception, so in both cases the caller gets divId
        ' back unchanged.
        strreturn = divId.ToString

        Return strreturn

    End Function

    ''' <summary>
    ''' Fills the whole form from the pre-approval request record, sets which controls are editable
    ''' or visible according to PreReqStatus, binds the request-file grid and the claim-file grid,
    ''' and shows the requested amount, date and days. It is called on first load and again from
    ''' btnreload_cl. Any exception, including a missing first row, is logged and stops the rest of
    ''' the fill.
    ''' </summary>
    Private Sub LoadPageContent()
        Try
            Dim insbll As New InsuranceBLL
            Dim dtPreReq As New DataTable
            hdnSlno.Value = Request.QueryString("ReqNo")
            hdn_patientno.Value = Request.QueryString("Pt_No")
            'SS-630
            dtPreReq = insbll.GetInsurancePreRequest(Request.QueryString("ReqNo").ToString)

            ' Shown as "patient number / type", for example "P1 / IP". uploadfile later splits
            ' this text on "/" to get the patient number and the type back.
            divLbl_pId.InnerText = Request.QueryString("Pt_No").ToString & " / " & dtPreReq.Rows(0)("TYPE").ToString

            divLbl_PatientName.InnerText = dtPreReq.Rows(0)("SalDesc").ToString
            ' The salutation is joined to the name with a space if it is blank or already ends in
            ' ".", and with ". " otherwise. So "Mr" becomes "Mr. Name" and "Dr." becomes "Dr.
            ' Name". OrElse keeps Last() from running on an empty string.
            If (dtPreReq.Rows(0)("SalDesc").ToString.Trim = "" OrElse dtPreReq.Rows(0)("SalDesc").ToString.Trim.Last() = ".") Then
                divLbl_PatientName.InnerText = divLbl_PatientName.InnerText & " " & dtPreReq.Rows(0)("PatientName")
            Else
                divLbl_PatientName.InnerText = divLbl_PatientName.InnerText & ". " & dtPreReq.Rows(0)("PatientName")
            End If

            hdnpatyp.Value = dtPreReq.Rows(0)("TYPE").ToString
            hdn_vsc_slno.Value = ""

            If IsDBNull(dtPreReq.Rows(0)("InsDesc")) = False Then
                divLbl_InsComp.InnerText = dtPreReq.Rows(0)("InsDesc")
            End If
            ' ExtendStatus and PreReqStatus are kept in hidden fields so SaveButton_Click can read
            ' them on postback.
            hdnExtentStatus.Value = dtPreReq.Rows(0)("ExtendStatus")
            hdnPreReqStatus.Value = dtPreReq.Rows(0)("PreReqStatus")
            'Check if already approved
            If dtPreReq.Rows(0)("PreReqStatus") = "A" Or dtPreReq.Rows(0)("PreReqStatus") = "R" Then
                ' A request already approved ("A") or rejected ("R") shows its stored decision
                ' read-only: code, date, remarks, amount and the query texts.
                If IsDBNull(dtPreReq.Rows(0)("ApproveCode")) = False Then
                    txtApprovalCode.Value = dtPreReq.Rows(0)("ApproveCode")
                End If
                If IsDBNull(dtPreReq.Rows(0)("ApprDate")) = False Then
                    txtAppDate.Value = dtPreReq.Rows(0)("ApprDate")
                End If
                If IsDBNull(dtPreReq.Rows(0)("ApprRemarks")) = False Then
                    txtRemarks.Value = dtPreReq.Rows(0)("ApprRemarks")
                End If
                If IsDBNull(dtPreReq.Rows(0)("ApprAmnt")) = False Then
                    ' Formatted with no leading-zero, parenthesis or grouping options. For
                    ' example, 12500.5 with 2 places shows "12500.50".
                    txtApprAmnt.Value = FormatNumber(dtPreReq.Rows(0)("ApprAmnt"), Val(hidDecimal.Value), TriState.False, TriState.False, TriState.False)
                End If
                If IsDBNull(dtPreReq.Rows(0)("qask")) = False Then
                    txt_queryasked.Value = dtPreReq.Rows(0)("qask")
                End If
                If IsDBNull(dtPreReq.Rows(0)("rply")) = False Then
                    txt_queryreplied.Value = dtPreReq.Rows(0)("rply")
                End If
                ' Approved selects the first option of op_Status and rejected selects the second.
                If dtPreReq.Rows(0)("PreReqStatus") = "A" Then
                    op_Status.SelectedIndex = 0
                Else
                    op_Status.SelectedIndex = 1
                End If
                txt_queryasked.Disabled = True
                txt_queryreplied.Disabled = True


                ' Only an approved request viewed by a user with ALLOW_APPROVED_AMOUNT keeps
                ' amount, code and date editable; everything else is locked.
                If (dtPreReq.Rows(0)("PreReqStatus") = "A" And hidApprovalEdit.Value = "Y") Then
                    txtApprAmnt.Disabled = False
                    txtApprovalCode.Disabled = False
                    txtAppDate.Disabled = False
                Else
                    txtApprAmnt.Disabled = True
                    txtApprovalCode.Disabled = True
                    txtAppDate.Disabled = True

                End If

                txtRemarks.Disabled = True
                op_Status.Disabled = True

                ' Decided requests show the existing file link and hide the upload controls.
                _a_file.Visible = True
                ImageFile.Visible = True
                div_attch.Visible = False
                txt_apprfileupload.Visible = False
                btn_upload.Visible = False
                lbltypeNames.Visible = False


            ElseIf dtPreReq.Rows(0)("PreReqStatus") = "Q" Or dtPreReq.Rows(0)("PreReqStatus") = "D" Then
                ' While a query is open ("Q") or answered ("D"), both query boxes are editable and
                ' the dropdown follows the stored status.
                txt_queryasked.Disabled = False
                txt_queryreplied.Disabled = False
                op_Status.Value = dtPreReq.Rows(0)("PreReqStatus")

            ElseIf dtPreReq.Rows(0)("PreReqStatus") = "W" Then
                ' Status "W" selects "W" and locks the approval and query inputs, leaving remarks
                ' editable.
                op_Status.Value = hdnPreReqStatus.Value

                txtApprovalCode.Disabled = True
                txtAppDate.Disabled = True
                txt_queryasked.Disabled = True
                txt_queryreplied.Disabled = True
                txtApprAmnt.Disabled = True


            Else
                'Check Approval Buttons
                _a_file.Visible = False
                ' Any other status is treated as a pending decision: uploads, approval fields,
                ' remarks, the status choice and Save are all enabled.
                ImageFile.Visible = False
                div_attch.Visible = True
                txt_apprfileupload.Visible = True
                btn_upload.Visible = True
                lbltypeNames.Visible = True
                txtApprovalCode.Disabled = False
                txtAppDate.Disabled = False
                txtApprAmnt.Disabled = False
                txtRemarks.Disabled = False
                op_Status.Disabled = False

                btSave.Visible = True
            End If

            If (IsDBNull(dtPreReq.Rows(0)("TpaName")) = False) Then
                divLbl_TpaName.InnerText = dtPreReq.Rows(0)("TpaName")
            End If

            If (IsDBNull(dtPreReq.Rows(0)("DoctorName")) = False) Then
                divLbl_DoctorName.InnerText = dtPreReq.Rows(0)("DoctorName")
            End If

            If (IsDBNull(dtPreReq.Rows(0)("INS_DOCODE")) = False) Then
                hdnDoCode.Value = dtPreReq.Rows(0)("INS_DOCODE")
            End If

            If (IsDBNull(dtPreReq.Rows(0)("PatientNo")) = False) Then
                hdnPtNo.Value = dtPreReq.Rows(0)("PatientNo")
            End If
            If (IsDBNull(dtPreReq.Rows(0)("INS_REASON")) = False) Then
                txtReason.InnerText = dtPreReq.Rows(0)("INS_REASON")
            End If


            If (IsDBNull(dtPreReq.Rows(0)("PolicyName")) = False) Then
                divLbl_PolicyName.InnerText = dtPreReq.Rows(0)("PolicyName")
            End If

            If (IsDBNull(dtPreReq.Rows(0)("PolicyType")) = False) Then
                If dtPreReq.Rows(0)("PolicyType") = "I" Then
                    divLbl_PolicyType.InnerText = "Individual"
                ElseIf dtPreReq.Rows(0)("PolicyType") = "G" Then
                    divLbl_PolicyType.InnerText = "Group"
                End If
            End If

            If (IsDBNull(dtPreReq.Rows(0)("PolicyNo")) = False) Then
                divLbl_PolicyNo.InnerText = dtPreReq.Rows(0)("PolicyNo")
            End If

            If (IsDBNull(dtPreReq.Rows(0)("sremark")) = False) Then
                txt_comments.InnerText = dtPreReq.Rows(0)("sremark")
            End If

            Dim dtWebLink As DataTable
            'SS-630
            Dim InsBl As New InsuranceBLL
            Dim Weblink As String

            dtWebLink = InsBl.Getweblink()
            ' Same base-path check as in QueryLog; a null value throws, and the catch logs the
            ' message.
            If IsDBNull(dtWebLink.Rows(0)(0)) = True Then
                Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
            End If

            Weblink = dtWebLink.Rows(0)(0).ToString()

            Dim patientFileFolder As String = Nothing

            patientFileFolder = ConfigurationManager.AppSettings("PatientFileFolder")
            ' Here a missing and an empty setting both give "PatientDocs/"; any other value gets a
            ' trailing "/".
            If IsNothing(patientFileFolder) = True Or patientFileFolder = "" Then
                patientFileFolder = "PatientDocs/"
            Else
                If String.IsNullOrEmpty(patientFileFolder) Then
                    patientFileFolder = ""
                Else
                    patientFileFolder = patientFileFolder & "/"

                End If
            End If

            ' Every attachment URL on this page uses this folder name after the patient number.
            hidFolderName.Value = "PreApprovalRequest"
            Dim m As Integer = 0

            ' A non-null filepath means the request has file rows, so the request-file grid is
            ' built from them.
            If IsDBNull(dtPreReq.Rows(0)("filepath")) = False Then
                Dim requestFiles, dv3 As DataTable
                Dim dr3 As DataRow
                dv3 = New DataTable
                requestFiles = New DataTable

                requestFiles.Columns.Add("SlNo")
                requestFiles.Columns.Add("sfpath")
                requestFiles.Columns.Add("sfilepath")
                requestFiles.Columns.Add("IQC_SLNO")
                requestFiles.Columns.Add("IDN_SEQUENCE")
                If IsDBNull(dtPreReq.Rows(0)("filepath")) = False Then
                    _a_claim.HRef = Weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim() + "/" & dtPreReq.Rows(0)("sfilepath")

                    Dim newpart As String
                    newpart = ""
                    ' This replaces the status taken from the record with the Status query string
                    ' ("" when absent), and SaveButton_Click's open-query check reads this value.
                    hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))


                    ' Only rows whose IDC_STATUS is "S" go into the request-file grid. RowFilter
                    ' changes DefaultView only, so dtPreReq.Rows(0) still reads the first
                    ' underlying row.
                    dtPreReq.DefaultView.RowFilter = "IDC_STATUS = 'S' "
                    dv3 = dtPreReq.DefaultView.ToTable
                    If dv3.Rows.Count > 0 Then
                        For m = 0 To dv3.Rows.Count - 1
                            ' SlNo numbers the grid rows from 1 in filtered order.
                            newpart = m + 1
                            dr3 = requestFiles.NewRow()
                            dr3("SlNo") = newpart
                            dr3("sfpath") = dv3.Rows(m)("filepath").ToString
                            ' Full link for each file. For example, base W, prefix "PatientDocs/",
                            ' patient "P1" and file "a.pdf" give
                            ' "W/PatientDocs/P1/PreApprovalRequest/a.pdf".
                            dr3("sfilepath") = Weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim() + "/" & dv3.Rows(m)("filepath")
                            dr3("IQC_SLNO") = dv3.Rows(m)("IQC_SLNO").ToString
                            dr3("IDN_SEQUENCE") = dv3.Rows(m)("IDN_SEQUENCE").ToString

                            dr3.EndEdit()
                            requestFiles.Rows.Add(dr3)
                        Next
                        grdfilelist.DataSource = requestFiles
                        grdfilelist.DataBind()

                        ''check multiple files

                        Dim mtchsfilepath As String
                        mtchsfilepath = dtPreReq.Rows(0)("sfilepath").ToString()
                        ' The first row's sfilepath is kept in ViewState; a non-empty value lets
                        ' the claim-grid rebuilds below and in LoadPageContent_opstatus carry
                        ' forward the last grid row.
                        Me.ViewState("Weburlreplcd") = mtchsfilepath
                        _a_claim.InnerText = mtchsfilepath
                        div_attach1.Visible = True
                        _a_claim.Visible = True
                        ImgClaim.Visible = True
                        ' The value "3" marks for client script that request files are present.
                        hdnCheckFileUploaded1.Value = "3"
                        RunScript("$('#ImgClaim').show();")
                        RunScript("$('#div_attach1').show();")

                    ElseIf IsDBNull(dtPreReq.Rows(0)("sfilepath")) = False Then

                        ' With no "S" rows but a stored sfilepath, a single grid row is made from
                        ' it, using the request number as IQC_SLNO and sequence 1.
                        dr3 = requestFiles.NewRow()
                        dr3("SlNo") = 1
                        dr3("sfpath") = dtPreReq.Rows(0)("sfilepath").ToString
                        dr3("sfilepath") = Weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim() + "/" & dtPreReq.Rows(0)("sfilepath")
                        dr3("IQC_SLNO") = hdnSlno.Value
                        dr3("IDN_SEQUENCE") = 1
                        dr3.EndEdit()
                        requestFiles.Rows.Add(dr3)
                        grdfilelist.DataSource = requestFiles
                        grdfilelist.DataBind()
                        div_attach1.Visible = True
                        _a_claim.Visible = True
                        ImgClaim.Visible = True
                        hdnCheckFileUploaded1.Value = "3"
                    Else
                        div_attach1.Visible = False
                        _a_claim.Visible = False

                        ImgClaim.Visible = False
                        hdnCheckFileUploaded1.Value = ""
                        RunScript("$('#ImgClaim').hide();")
                        RunScript("$('#div_attach1').hide();")
                    End If
                Else
                    _a_claim.HRef = ""
                    _a_claim.InnerText = ""
                    ImgClaim.Visible = False
                    RunScript("$('#ImgClaim').hide();")
                    RunScript("$('#div_attach1').hide();")
                End If
            Else
                ' When filepath is null, a stored sfilepath still gives a one-row request-file
                ' grid.
                If IsDBNull(dtPreReq.Rows(0)("sfilepath")) = False Then
                    Dim table_1 As DataTable
                    table_1 = New DataTable
                    table_1.Columns.Add("SlNo")
                    table_1.Columns.Add("sfpath")
                    table_1.Columns.Add("sfilepath")
                    table_1.Columns.Add("IQC_SLNO")
                    table_1.Columns.Add("IDN_SEQUENCE")

                    Dim rw3 As DataRow = table_1.NewRow()
                    rw3("SlNo") = 1
                    rw3("sfpath") = dtPreReq.Rows(0)("sfilepath").ToString
                    rw3("sfilepath") = Weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim() + "/" & dtPreReq.Rows(0)("sfilepath")
                    rw3("IQC_SLNO") = hdnSlno.Value
                    rw3("IDN_SEQUENCE") = 1
                    rw3.EndEdit()
                    table_1.Rows.Add(rw3)
                    grdfilelist.DataSource = table_1
                    grdfilelist.DataBind()
                    div_attach1.Visible = True
                    _a_claim.Visible = True
                    ImgClaim.Visible = True
                    hdnCheckFileUploaded1.Value = "3"
                End If
            End If
            ' Second grid: claim files whose IDC_STATUS matches the current op_Status value.
            Dim table1, dv As DataTable
            Dim dr1 As DataRow
            dv = New DataTable
            table1 = New DataTable

            Dim m1, n As Integer
            n = 0
            table1.Columns.Add("SlNo")
            table1.Columns.Add("sfpath")
            table1.Columns.Add("sfilepath")
            table1.Columns.Add("IQC_SLNO")
            table1.Columns.Add("IDN_SEQUENCE")
            If IsDBNull(dtPreReq.Rows(0)("filepath")) = False Then
                ' The prefix is computed again with the QueryLog rules: missing gives
                ' "PatientDocs/", empty gives none, otherwise the value plus "/".
                patientFileFolder = ConfigurationManager.AppSettings("PatientFileFolder")
                If IsNothing(patientFileFolder) = True Then
                    patientFileFolder = "PatientDocs/"
                Else
                    If String.IsNullOrEmpty(patientFileFolder) Then
                        patientFileFolder = ""
                    Else
                        patientFileFolder = patientFileFolder & "/"
                    End If
                End If

                _a_file.HRef = Weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim + "/" & dtPreReq.Rows(0)("sfilepath")
                Dim newpart As String
                newpart = ""
                hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))


                ' The filter value is the current op_Status value, so the claim grid shows files
                ' for the status now selected, for example "A" on an approved request.
                dtPreReq.DefaultView.RowFilter = "IDC_STATUS = '" & op_Status.Value & "' "
                dv = dtPreReq.DefaultView.ToTable
                If dv.Rows.Count > 0 Then
                    For n = 0 To dv.Rows.Count - 1
                        newpart = n + 1
                        dr1 = table1.NewRow()
                        dr1("SlNo") = newpart
                        dr1("sfpath") = dv.Rows(n)("filepath").ToString
                        dr1("sfilepath") = Weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim + "/" & dv.Rows(n)("filepath")
                        dr1("IQC_SLNO") = dv.Rows(n)("IQC_SLNO").ToString
                        dr1("IDN_SEQUENCE") = dv.Rows(n)("IDN_SEQUENCE").ToString

                        dr1.EndEdit()
                        table1.Rows.Add(dr1)
                    Next
                    ''check multiple files

                    Dim mtchsfilepath1 As String
                    ' As with the request grid, the first row's sfilepath becomes the link text
                    ' and the value carried forward in ViewState.
                    mtchsfilepath1 = dtPreReq.Rows(0)("sfilepath").ToString()
                    Me.ViewState("Weburlreplcd") = mtchsfilepath1
                    _a_file.InnerText = mtchsfilepath1

                    ImageFile.Visible = True
                    RunScript("$('#ImageFile').show();")
                    ' The value "4" marks for client script that claim files are present.
                    hdnCheckFileUploaded2.Value = "4"
                Else
                    _a_file.HRef = ""
                    _a_file.InnerText = ""
                    ImageFile.Visible = False
                    RunScript("$('#ImageFile').hide();")
                    hdnCheckFileUploaded2.Value = ""
                End If
            Else
                _a_file.HRef = ""
                _a_file.InnerText = ""
                ImageFile.Visible = False
                RunScript("$('#ImageFile').hide();")
                hdnCheckFileUploaded2.Value = ""
            End If
            ' When the grid already holds rows, which happens on a reload postback, its last row
            ' is appended again after the database rows.
            If gridclaimfile_list.Rows.Count > 0 Then

                ' A missing ViewState entry compares equal to both Nothing and "" in VB, so this
                ' holds only when a non-empty path is stored.
                If Me.ViewState("Weburlreplcd") <> Nothing Or Me.ViewState("Weburlreplcd") <> "" Then
                    m1 = gridclaimfile_list.Rows.Count - 1
                    Dim rw4 As DataRow = table1.NewRow()
                    ' The carried row's SlNo equals the old row count; with 3 grid rows it takes
                    ' index 2 and gets SlNo 3.
                    rw4("SlNo") = m1 + 1
                    rw4("sfpath") = CType(gridclaimfile_list.Rows(m1).FindControl("txt_cl_filename"), HtmlInputText).Value
                    rw4("sfilepath") = CType(gridclaimfile_list.Rows(m1).FindControl("hid_cl_filepath"), HtmlInputHidden).Value
                    rw4("IQC_SLNO") = CType(gridclaimfile_list.Rows(m1).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value
                    rw4("IDN_SEQUENCE") = CType(gridclaimfile_list.Rows(m1).FindControl("hidseq_cl"), HtmlInputHidden).Value
                    rw4.EndEdit()
                    table1.Rows.Add(rw4)
                End If

            End If
            ' Binding replaces the grid's rows, so the posted values read above must be copied
            ' first.
            gridclaimfile_list.DataSource = table1
            gridclaimfile_list.DataBind()

            ' Without an extension date the original request amount, date and days are shown. With
            ' one, the extension amount, date and stay days are shown instead. SaveButton_Click
            ' compares the approved amount against whichever amount lands in divLbl_ReqAmnt.
            If IsDBNull(dtPreReq.Rows(0)("INS_EXTDATE")) = True Then
                If IsDBNull(dtPreReq.Rows(0)("PreReqAmnt")) = False Then
                    divLbl_ReqAmnt.InnerText = FormatNumber(dtPreReq.Rows(0)("PreReqAmnt"), hidDecimal.Value, TriState.False, TriState.False, TriState.False)
                End If
                If IsDBNull(dtPreReq.Rows(0)("PreReqDate")) = False Then
                    divLbl_reqDate.InnerText = dtPreReq.Rows(0)("PreReqDate")
                End If
                If IsDBNull(dtPreReq.Rows(0)("NoOfDays")) = False Then
                    divLbl_NoOfDays.InnerText = dtPreReq.Rows(0)("NoOfDays")
                End If
                If IsDBNull(dtPreReq.Rows(0)("BedNo")) = False Then
                    div_BedNo.InnerText = dtPreReq.Rows(0)("BedNo")
                End If
            Else
                If IsDBNull(dtPreReq.Rows(0)("INSPRE_EXTAMT")) = False Then
                    divLbl_ReqAmnt.InnerText = FormatNumber(dtPreReq.Rows(0)("INSPRE_EXTAMT"), hidDecimal.Value, TriState.False, TriState.False, TriState.False)
                End If
                If IsDBNull(dtPreReq.Rows(0)("INS_EXTDATE")) = False Then
                    divLbl_reqDate.InnerText = dtPreReq.Rows(0)("INS_EXTDATE")
                End If
                If IsDBNull(dtPreReq.Rows(0)("INS_EXTSTAYDAY")) = False Then
                    divLbl_NoOfDays.InnerText = dtPreReq.Rows(0)("INS_EXTSTAYDAY")
                End If
                If IsDBNull(dtPreReq.Rows(0)("BedNo")) = False Then
                    div_BedNo.InnerText = dtPreReq.Rows(0)("BedNo")
                End If
            End If

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lighter reload used when the status selection changes. It refreshes the header fields and
    ''' rebuilds only the claim-file grid for the status in hdn_opstatus, then calls the client
    ''' setStatus function.
    ''' </summary>
    Private Sub LoadPageContent_opstatus()
        Try
            Dim insbll As New InsuranceBLL
            Dim dtPreReq As New DataTable
            hdnSlno.Value = Request.QueryString("ReqNo")
            hdn_patientno.Value = Request.QueryString("Pt_No")
            dtPreReq = insbll.GetInsurancePreRequest(Request.QueryString("ReqNo").ToString)

            divLbl_pId.InnerText = Request.QueryString("Pt_No").ToString & " / " & dtPreReq.Rows(0)("TYPE").ToString
            ' Unlike LoadPageContent, only the name is shown here, without the salutation.
            divLbl_PatientName.InnerText = dtPreReq.Rows(0)("PatientName")
            hdnpatyp.Value = dtPreReq.Rows(0)("TYPE").ToString

            hdn_vsc_slno.Value = ""
            If IsDBNull(dtPreReq.Rows(0)("InsDesc")) = False Then
                divLbl_InsComp.InnerText = dtPreReq.Rows(0)("InsDesc")
            End If
            hdnExtentStatus.Value = dtPreReq.Rows(0)("ExtendStatus")
            hdnPreReqStatus.Value = dtPreReq.Rows(0)("PreReqStatus")
            ' Uploading is re-enabled whenever the status changes.
            btn_upload.Enabled = True

            Dim weblink As String
            Dim dtWebLink As DataTable
            'SS-630
            Dim InsBl As New InsuranceBLL

            dtWebLink = InsBl.Getweblink()
            If IsDBNull(dtWebLink.Rows(0)(0)) = True Then
                Throw New Exception("Field HOC_WEB_IMAGEPATH in hospital table is empty")
            End If

            weblink = dtWebLink.Rows(0)(0).ToString()


            Dim patientFileFolder As String

            hidFolderName.Value = "PreApprovalRequest"

            Dim table1, dv As DataTable
            Dim dr1 As DataRow
            dv = New DataTable
            table1 = New DataTable

            Dim m, n As Integer
            n = 0
            table1.Columns.Add("SlNo")
            table1.Columns.Add("sfpath")
            table1.Columns.Add("sfilepath")
            table1.Columns.Add("IQC_SLNO")
            table1.Columns.Add("IDN_SEQUENCE")
            If IsDBNull(dtPreReq.Rows(0)("filepath")) = False Then
                ' The folder prefix is set only inside this branch, because it is used only when
                ' the request has file rows.
                patientFileFolder = ConfigurationManager.AppSettings("PatientFileFolder")
                If IsNothing(patientFileFolder) = True Then
                    patientFileFolder = "PatientDocs/"
                Else
                    If String.IsNullOrEmpty(patientFileFolder) Then
                        patientFileFolder = ""
                    Else
                        patientFileFolder = patientFileFolder & "/"
                    End If
                End If

                _a_file.HRef = weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim + "/" & dtPreReq.Rows(0)("sfilepath")
                Dim newpart As String
                newpart = ""
                hdnPreReqStatus.Value = IIf(IsNothing(Request.QueryString("Status")), "", Request.QueryString("Status"))

                ' Single quotes are doubled so the value stays one RowFilter literal; for example,
                ' O'X is filtered as 'O''X'.
                dtPreReq.DefaultView.RowFilter = "IDC_STATUS = '" & hdn_opstatus.Value.Replace("'", "''") & "' "
                dv = dtPreReq.DefaultView.ToTable
                If dv.Rows.Count > 0 Then
                    For n = 0 To dv.Rows.Count - 1
                        newpart = n + 1
                        dr1 = table1.NewRow()

                        dr1("SlNo") = newpart
                        dr1("sfpath") = dv.Rows(n)("filepath").ToString
                        dr1("sfilepath") = weblink + "/" + patientFileFolder + hdn_patientno.Value + "/" + hidFolderName.Value.Trim + "/" & dv.Rows(n)("filepath")
                        dr1("IQC_SLNO") = dv.Rows(n)("IQC_SLNO").ToString
                        dr1("IDN_SEQUENCE") = dv.Rows(n)("IDN_SEQUENCE").ToString

                        dr1.EndEdit()
                        table1.Rows.Add(dr1)
                    Next
                    ImageFile.Visible = True
                    RunScript("$('#ImageFile').show();")
                    ' Here the marker is written to the first hidden file flag, not the second one
                    ' that LoadPageContent sets for the claim grid.
                    hdnCheckFileUploaded1.Value = "3"
                Else
                    ImageFile.Visible = False
                    ImageFile.Style("display") = "normal"
                    RunScript("$('#ImageFile').hide();")
                    ImageFile.Style("display") = "normal"

                End If
            End If
            ' Same carry-forward of the last posted grid row as in LoadPageContent, controlled by
            ' the same ViewState path.
            If gridclaimfile_list.Rows.Count > 0 Then

                If Me.ViewState("Weburlreplcd") <> Nothing Or Me.ViewState("Weburlreplcd") <> "" Then
                    m = gridclaimfile_list.Rows.Count - 1
                    Dim rw4 As DataRow = table1.NewRow()
                    rw4("SlNo") = m + 1
                    rw4("sfpath") = CType(gridclaimfile_list.Rows(m).FindControl("txt_cl_filename"), HtmlInputText).Value
                    rw4("sfilepath") = CType(gridclaimfile_list.Rows(m).FindControl("hid_cl_filepath"), HtmlInputHidden).Value
                    rw4("IQC_SLNO") = CType(gridclaimfile_list.Rows(m).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value
                    rw4("IDN_SEQUENCE") = CType(gridclaimfile_list.Rows(m).FindControl("hidseq_cl"), HtmlInputHidden).Value
                    rw4.EndEdit()
                    table1.Rows.Add(rw4)
                End If

            End If
            gridclaimfile_list.DataSource = table1
            gridclaimfile_list.DataBind()

            ' Runs after the grid is rebound so the client status logic sees the new rows.
            RunScript("setStatus();")

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try


    End Sub
    ''' <summary>
    ''' Registers client script for this request. When addScriptTag is True the code is wrapped in a
    ''' jQuery ready handler. The key joins a timestamp and a random fraction, so several calls in
    ''' one request get different keys and each block is kept.
    ''' </summary>
    Private Sub RunScript(Script As String, Optional addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Puts sMessage into divMessage through a single-quoted script string, inserted as it stands.
    ''' With bAutoHide it fades out after 6000 ms; an empty message hides the box.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String

        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then
                sScript = sScript & "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(500), sScript, True)
    End Sub

    ''' <summary>
    ''' Starts the upload only when the posted form carries a file, which needs the multipart
    ''' encoding set in Page_Load.
    ''' </summary>
    Protected Sub btn_upload_Click(sender As Object, e As EventArgs) Handles btn_upload.Click
        If txt_apprfileupload.HasFile Then

            uploadfile()

        Else
            RunScript("ShowError('Warning','Please select a file to upload');")
        End If

    End Sub

    ''' <summary>
    ''' Checks the chosen file's extension against DocumentFileTypes and hands it to FileUpload. It
    ''' also records the name in hidden fields and in lblFile, so SaveButton_Click keeps the
    ''' attachment ViewState. Warnings are shown for a disallowed type or a failed upload, and
    ''' exceptions are logged.
    ''' </summary>
    Public Sub uploadfile()
        Me.ViewState("Ftypes") = ".pdf"
        Dim folderName As String
        ' Local temp folder beside the site folder, where the file is staged before the FTP
        ' transfer.
        Dim folderPath As String = Server.MapPath(".") & "\..\Documents\Temp\"
        Dim Pt() As String

        ' Splits the "number / type" header text. For example, "P1 / IP" gives Pt(0) "P1 " and
        ' Pt(1) " IP", both trimmed where used.
        Pt = divLbl_pId.InnerText.Split("/")
        folderName = "PatientDocs/" & Pt(0).Trim & "/PreApprovalRequest"

        Dim strPatientFileFolder As String = Nothing

        hidFolderName.Value = "PreApprovalRequest"
        strPatientFileFolder = ConfigurationManager.AppSettings("PatientFileFolder")
        ' In VB a missing setting compares equal to "", so missing gives "PatientDocs/", empty
        ' gives no prefix, and anything else gets a trailing "/".
        If IsNothing(strPatientFileFolder) = True AndAlso strPatientFileFolder = "" Then
            strPatientFileFolder = "PatientDocs/"
        Else
            If String.IsNullOrEmpty(strPatientFileFolder) Then
                strPatientFileFolder = ""
            Else
                strPatientFileFolder = strPatientFileFolder & "/"
            End If
        End If

        ' Remote folder for this patient, for example "PatientDocs/P1/PreApprovalRequest".
        folderName = strPatientFileFolder & Pt(0).Trim & "/" & hidFolderName.Value.Trim
        Try

            If txt_apprfileupload.HasFile Then

                If txt_apprfileupload.HasFile Then

                    Dim filename As String = txt_apprfileupload.FileName()
                    hdnClaimFile.Value = txt_apprfileupload.FileName

                    ' Only spaces are removed; underscores stay. For example, "my file_1.pdf"
                    ' becomes "myfile_1.pdf".
                    If filename.Contains(" ") Or filename.Contains("_") Then
                        filename = filename.Replace(" ", "")

                    End If

                    hdnCheckFileUploaded2.Value = "2"
                    ' A non-empty lblFile tells SaveButton_Click to keep the stored attachment
                    ' values.
                    lblFile.Value = filename

                    Dim filename1 As String = txt_apprfileupload.FileName()
                    hdnQueryAttachFile.Value = txt_apprfileupload.FileName

                    If filename1.Contains(" ") Or filename1.Contains("_") Then
                        filename1 = filename1.Replace(" ", "")
                    End If

                    Me.ViewState("filename") = filename1
                    Me.ViewState("sFileTypes") = System.Configuration.ConfigurationManager.AppSettings("DocumentFileTypes")

                    Dim strFile = Me.ViewState("sFileTypes").ToString()

                    Dim fileTypesArray = strFile.Split(",")

                    ' The extension is the text after the last "." and is matched against the
                    ' trimmed allowed types, case-sensitively. With "pdf" allowed, "scan.PDF" is
                    ' rejected. A name with no dot is compared as a whole.
                    Dim fullfile = (From type As String _
                               In fileTypesArray
                                    Where type.Trim = filename1.Substring(filename1.LastIndexOf(".") + 1).Trim And Not type = "" _
                               Select type).FirstOrDefault()

                    ' FirstOrDefault yields Nothing when nothing matches, and Nothing equals "" in
                    ' VB, so an unmatched type gets this warning.
                    If fullfile = "" Then
                        RunScript("ShowError('Warning','Uploaded file type is not allowed');")

                        Exit Sub
                    End If

                    ' The last argument is the prefix plus the patient type, for example
                    ' "PatientDocs/IP/". Success leaves through Exit Try with no message.
                    If FileUpload(txt_apprfileupload.FileName, folderPath, folderName, strPatientFileFolder & Pt(1).Trim & "/") = True Then

                        Exit Try

                    Else
                        If txt_apprfileupload.FileName <> "" Then
                            RunScript("ShowError('Warning','File upload failed');")
                        End If

                    End If
                End If

            Else
                txt_apprfileupload.Focus()
                RunScript("ShowError('Warning','File cannot be blank');")
                Exit Sub
            End If

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stages the posted file in the temp folder under a timestamped name and makes sure the remote
    ''' patient folder exists. It then sends the file by FTP with credentials from the hospital
    ''' settings, appends the new file as a grid row and records its name in ViewState "items".
    ''' Finally it deletes the staged copy. It returns True on success and False when the folder
    ''' cannot be created or any step throws.
    ''' </summary>
    Private Function FileUpload(ByVal FileName As String, ByVal sFilePath As String, folderName As String, patientfolder As String) As Boolean
        Dim insbll As New InsuranceBLL

        Try
            Dim dtWebLink As DataTable
            'SS-630

            dtWebLink = insbll.Getweblink()

            Dim settingsBl As New SettingsBLL
            Dim sdto As New HospitalSettingsDto

            sdto = settingsBl.GetHospitalSettings()
            ' Bounds 0 to 2 give three elements, so the Length check below is always true and the
            ' extension is always re-attached. A name starting with "." leaves element 0 as
            ' Nothing, so Contains throws and the method returns False.
            Dim ArrayFName(2) As String
            If FolderCreate(folderName, sdto.FtpUserName, sdto.FtpPassword, sdto.FtpImagePath, patientfolder) = True Then

                Dim position As Integer = FileName.LastIndexOf(".")
                If position > 0 Then
                    ArrayFName(0) = FileName.Substring(0, position)
                    ArrayFName(1) = FileName.Substring(position + 1)
                End If

                Dim filName As String

                filName = ArrayFName(0)
                If filName.Contains(" ") Or filName.Contains("_") Then
                    ' Spaces are removed again from the base name; the FTP and grid names use this
                    ' cleaned name without the timestamp.
                    ArrayFName(0) = filName.Replace(" ", "")
                End If
                Dim strNewFile As String = ArrayFName(0)
                If ArrayFName.Length > 1 Then
                    strNewFile = strNewFile & "." & ArrayFName(1)
                End If

                Dim fileSuffix(5) As String

                ' The parts are not zero-padded. For example, day 1 of month 12 and day 11 of
                ' month 2 both begin "112", so the temp name only roughly marks the time.
                fileSuffix(0) = DateTime.Now.Day.ToString().Trim()
                fileSuffix(1) = DateTime.Now.Month.ToString().Trim()
                fileSuffix(2) = DateTime.Now.Year.ToString().Trim()
                fileSuffix(3) = DateTime.Now.Hour.ToString().Trim()
                fileSuffix(4) = DateTime.Now.Minute.ToString().Trim()
                fileSuffix(5) = DateTime.Now.Second.ToString().Trim()


                Dim TimeExt = String.Concat(fileSuffix)

                ' The temp copy's name is the timestamp followed by the cleaned name; the same
                ' path is read, and later deleted, below.
                txt_apprfileupload.SaveAs(sFilePath & TimeExt & strNewFile)


                Dim weburl As String
                If IsDBNull(dtWebLink.Rows(0)(0)) = True Then
                    Throw New Exception("Feild HOC_WEB_IMAGEPATH in hospital table is empty")
                End If

                weburl = dtWebLink.Rows(0)(0).ToString()


                ' The link is set now so it shows the file even before the status-specific
                ' settings below.
                _a_file.HRef = weburl & "/" & folderName & "/" + strNewFile
                _a_file.InnerText = strNewFile
                _a_file.Visible = True

                Try


                    ' Create FtpWebRequest object from the Uri provided
                    Dim ftpReq As FtpWebRequest = DirectCast(WebRequest.Create(sdto.FtpImagePath.Trim + "/" + folderName + "/" + strNewFile), FtpWebRequest)

                    ' Provide the WebPermission Credintials
                    ftpReq.Method = WebRequestMethods.Ftp.UploadFile
                    ' Passive, binary mode with no kept-alive connection; the file is written to
                    ' FtpImagePath/folderName/cleaned name.
                    ftpReq.Credentials = New NetworkCredential(sdto.FtpUserName, sdto.FtpPassword)
                    ftpReq.UsePassive = True
                    ftpReq.UseBinary = True
                    ftpReq.KeepAlive = False
                    ' Read the file data
                    Dim imageFilePath As String = sFilePath & TimeExt & strNewFile
                    ' The whole temp file is read into memory with a single Read call before the
                    ' request stream opens.
                    Dim buffer As Byte()
                    Using stream As New FileStream(imageFilePath, FileMode.Open)
                        buffer = New Byte(stream.Length - 1) {}
                        stream.Read(buffer, 0, stream.Length)
                        stream.Flush()
                        stream.Close()
                    End Using

                    ' Get Stream of the file
                    ftpReq.ContentLength = buffer.Length
                    ' The ContentLength set above must match the bytes written here.
                    Using reqStream As Stream = ftpReq.GetRequestStream()
                        reqStream.Write(buffer, 0, buffer.Length)
                        reqStream.Close()
                    End Using

                    ' Get Response
                    Dim ftpResp As FtpWebResponse = DirectCast(ftpReq.GetResponse(), FtpWebResponse)
                    ftpResp.Close()
                Catch ex As WebException
                    ' On an FTP failure the staged copy is removed, the error is logged and
                    ' rethrown, so the outer catch logs it again and returns False.
                    IO.File.Delete(sFilePath & TimeExt & strNewFile)

                    Dim ftpResp As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)

                    Dim gen As New GenFunction
                    gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
                    Throw
                End Try

                If op_Status.Value = "W" Then
                    ' For "W" the attachment name is stored and the approval and query inputs are
                    ' locked again, because the upload postback does not rerun LoadPageContent.
                    Me.ViewState("FileAttachment") = strNewFile
                    Me.ViewState("Weburl") = strNewFile

                    _a_file.InnerText = strNewFile
                    txtApprovalCode.Disabled = True
                    txtAppDate.Disabled = True
                    txt_queryasked.Disabled = True
                    txt_queryreplied.Disabled = True
                    txtApprAmnt.Disabled = True
                ElseIf op_Status.Value = "Q" Or op_Status.Value = "D" Then

                    ' For "Q" and "D" the stored name and the full link point at the uploaded
                    ' file.
                    Me.ViewState("FileAttachment") = strNewFile
                    Me.ViewState("Weburl") = strNewFile
                    _a_file.InnerText = strNewFile
                    _a_file.HRef = weburl & "/" & folderName & "/" + strNewFile
                Else
                    ' For other statuses the upload controls stay visible. This relative link is
                    ' replaced by the full URL a few lines below.
                    Me.ViewState("Weburl") = strNewFile
                    txt_apprfileupload.Visible = True
                    btn_upload.Visible = True
                    ImageFile.Visible = True
                    _a_file.Visible = True
                    _a_file.HRef = folderName & "/" & strNewFile
                End If

                Dim table_1, dv As DataTable

                table_1 = New DataTable
                dv = New DataTable
                Dim mc As Integer = 0

                ' Appends "name~" to the pending-file list; a missing entry plus a string gives
                ' just the string, so the first upload yields "a.pdf~".
                Me.ViewState("items") += strNewFile & "~"
                table_1.Columns.Add("SlNo")
                table_1.Columns.Add("sfpath")
                table_1.Columns.Add("sfilepath")
                table_1.Columns.Add("IQC_SLNO")
                table_1.Columns.Add("IDN_SEQUENCE")

                ' Copies posted grid rows up to the first row with an empty IQC_SLNO. mc ends at
                ' that row's index, or at the row count when all rows are copied.
                For mc = 0 To (gridclaimfile_list.Rows.Count - 1)
                    If CType(gridclaimfile_list.Rows(mc).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value <> "" Then

                        Dim rw3 As DataRow = table_1.NewRow()
                        rw3("SlNo") = gridclaimfile_list.Rows(mc).Cells(0).Text
                        rw3("sfpath") = CType(gridclaimfile_list.Rows(mc).FindControl("txt_cl_filename"), HtmlInputText).Value
                        rw3("sfilepath") = CType(gridclaimfile_list.Rows(mc).FindControl("hid_cl_filepath"), HtmlInputHidden).Value
                        rw3("IQC_SLNO") = CType(gridclaimfile_list.Rows(mc).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value
                        rw3("IDN_SEQUENCE") = CType(gridclaimfile_list.Rows(mc).FindControl("hidseq_cl"), HtmlInputHidden).Value
                        rw3.EndEdit()
                        table_1.Rows.Add(rw3)
                    Else
                        Exit For
                    End If
                Next

                ' The new file gets SlNo mc + 1; with 2 copied rows that is 3. Its empty
                ' IDN_SEQUENCE is what btngrdreload_cl_ServerClick uses to add it to the pending
                ' list.
                table_1.Rows.Add(mc + 1, strNewFile, weburl & "/" & folderName & "/" + strNewFile, hdnSlno.Value, "")
                dv.Merge(table_1)
                gridclaimfile_list.DataSource = dv
                gridclaimfile_list.DataBind()
                ImageFile.Visible = True
                If IsDBNull(dtWebLink.Rows(0)(0)) = True Then
                    Throw New Exception("Feild HOC_WEB_IMAGEPATH in hospital table is empty")
                End If

                weburl = dtWebLink.Rows(0)(0).ToString()


                _a_file.HRef = weburl & "/" & folderName & "/" + strNewFile
                ' Deleted only after the FTP upload and the grid update succeed.
                IO.File.Delete(sFilePath & TimeExt & strNewFile)

            Else
                FileUpload = False
                Exit Function
            End If

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
            FileUpload = False
            Exit Function
        End Try
        FileUpload = True
    End Function

    ''' <summary>
    ''' Asks the FTP server to make ftpPath/folder_name. A 550 "file unavailable" reply is taken to
    ''' mean the folder already exists and counts as success. Other FTP errors are logged and return
    ''' False.
    ''' </summary>
    Private Function FolderCreate(ByVal folder_name As String, ByVal userName As String, ByVal pass As String, ByVal ftpPath As String, patientfolder As String) As Boolean
        Try
            Dim newFtpWebRequest As FtpWebRequest = DirectCast(WebRequest.Create(ftpPath + "/" + (folder_name)), FtpWebRequest)

            newFtpWebRequest.Credentials = New NetworkCredential(userName, pass)
            newFtpWebRequest.Method = WebRequestMethods.Ftp.MakeDirectory
            newFtpWebRequest.KeepAlive = False

            Dim newFtpWebResponse As FtpWebResponse = DirectCast(newFtpWebRequest.GetResponse(), FtpWebResponse)

            newFtpWebResponse.Close()
        Catch ex As WebException
            ' ex.Response holds the server's FTP status; it is closed in both branches.
            Dim resp As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If resp.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                resp.Close()
                Return True

            Else
                resp.Close()
                Dim gen As New GenFunction
                gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
                Return False
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Full reload from the database, triggered from client script through a server button.
    ''' </summary>
    Protected Sub btnreload_cl_ServerClick(sender As Object, e As EventArgs) Handles btnreload_cl.ServerClick
        LoadPageContent()

    End Sub

    ''' <summary>
    ''' Reload of the claim grid only, for the status now in hdn_opstatus.
    ''' </summary>
    Protected Sub btnreload_opstatus_ServerClick(sender As Object, e As EventArgs) Handles btnreload_opstatus.ServerClick
        LoadPageContent_opstatus()

    End Sub
    ''' <summary>
    ''' Rebuilds the claim-file grid from the posted rows. Rows without an IQC_SLNO are dropped,
    ''' SlNo is renumbered from 1, and ViewState "items" is rebuilt from rows with an empty
    ''' sequence, which are the uploads not yet saved. For example, rows a (sequence 1), b (no
    ''' sequence) and a blank row give a grid of a=1, b=2 and items "b~".
    ''' </summary>
    Protected Sub btngrdreload_cl_ServerClick(sender As Object, e As EventArgs) Handles btngrdreload_cl.ServerClick
        Dim dr1 As DataRow
        Dim dv1 As New DataTable
        Dim m As Integer
        Dim mc As Integer = 1
        m = 0
        Try
            dv1.Columns.Add("SlNo")
            dv1.Columns.Add("sfpath")
            dv1.Columns.Add("sfilepath")
            dv1.Columns.Add("IQC_SLNO")
            dv1.Columns.Add("IDN_SEQUENCE")
            ' Reset first so the pending list holds only files still present in the grid.
            Me.ViewState("items") = ""

            For m = 0 To (gridclaimfile_list.Rows.Count - 1)
                If CType(gridclaimfile_list.Rows(m).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value <> "" Then

                    dr1 = dv1.NewRow()
                    dr1("SlNo") = mc
                    dr1("sfpath") = CType(gridclaimfile_list.Rows(m).FindControl("txt_cl_filename"), HtmlInputText).Value
                    dr1("sfilepath") = CType(gridclaimfile_list.Rows(m).FindControl("hid_cl_filepath"), HtmlInputHidden).Value
                    dr1("IQC_SLNO") = CType(gridclaimfile_list.Rows(m).FindControl("hidIqcSlno_cl"), HtmlInputHidden).Value
                    dr1("IDN_SEQUENCE") = CType(gridclaimfile_list.Rows(m).FindControl("hidseq_cl"), HtmlInputHidden).Value
                    dr1.EndEdit()
                    dv1.Rows.Add(dr1)
                    If dr1("IDN_SEQUENCE") = "" Then Me.ViewState("items") += dr1("sfpath") & "~"
                    mc = mc + 1
                End If
            Next
            gridclaimfile_list.DataSource = dv1
            gridclaimfile_list.DataBind()

        Catch ex As Exception
            Dim gen As New GenFunction
            gen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Grants the approved-amount edit right: hidApprovalEdit starts as "N" and becomes "Y" when
    ''' any menu row for the session's hospital, user code and user name has CMENU_UNIQUEID
    ''' "ALLOW_APPROVED_AMOUNT". An exception is logged and leaves "N".
    ''' </summary>
    Private Sub EditDelRights()
        Try
            Dim menuBl As New MenuBLL
            Dim dt As New DataTable
            Dim n As Integer
            hidApprovalEdit.Value = "N"

            dt = menuBl.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "IN", "S", "")
            If dt.Rows.Count > 0 Then
                For n = 0 To dt.Rows.Count - 1
                    If dt.Rows(n)("CMENU_UNIQUEID").ToString = "ALLOW_APPROVED_AMOUNT" Then
                        hidApprovalEdit.Value = "Y"
                    End If
                Next
            End If
        Catch ex As Exception
            _genfn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message.ToString & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

End Class
