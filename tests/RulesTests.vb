Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

' The rules of the data and helper classes that the jobs rest on.
Public Class RulesTests
    ''' <summary>
    ''' A fresh instance, so a fresh Db.Reset, comes before each test, because the tests change
    ''' shared rows (status, hoc_decimal, user_menu) that would otherwise carry over into the next
    ''' test.
    ''' </summary>
    Public Sub New()
        Db.Reset()
    End Sub

    <Fact>
    Public Sub GetInsurancePreRequest_GivesOneRowPerDocument_AndOneRowForARequestWithout()
        Dim bll As New InsuranceBLL()
        ' Request 1 has two documents and gives two rows, referral before estimate; row 1 still
        ' has referral.txt in sfilepath, so sfilepath is not that row's own filepath.
        Dim withDocuments As DataTable = bll.GetInsurancePreRequest("1")
        Assert.Equal({"referral.txt", "estimate.txt"}, withDocuments.Rows.Cast(Of DataRow)().Select(Function(r) r("filepath").ToString()))
        Assert.Equal("referral.txt", withDocuments.Rows(1)("sfilepath"))
        ' Request 3 has no documents, yet it still yields one row, with both file columns null.
        Dim without As DataTable = bll.GetInsurancePreRequest("3")
        Assert.Equal(1, without.Rows.Count)
        Assert.True(IsDBNull(without.Rows(0)("filepath")) AndAlso IsDBNull(without.Rows(0)("sfilepath")))
    End Sub

    <Fact>
    Public Sub UpdateInsurencePreRequest_RecordsTheFilesAfterTheRequestsOwn_AndListsThemOnTheLogEntry()
        Dim dto As New InsurancePreRequestMasterDto With {.InsurancePreReqSlNo = "5", .Type = "P", .EditUser = "ADMIN",
            .Ins_queryReplied = "Both attached", .Ins_queryAskTo = "D", .Ins_SendFilePath = "a.txt~b.txt~"}
        ' The trailing "~" in "a.txt~b.txt~" adds no third file; the two files take sequences 3
        ' and 4 after the existing ones, with status D from Ins_queryAskTo.
        Call New InsuranceBLL().UpdateInsurencePreRequest(dto, "Reply")
        Assert.Equal("a.txt D 3|b.txt D 4", Db.Scalar("SELECT filepath || ' ' || idc_status || ' ' || idn_sequence FROM pre_request_doc WHERE prereq_slno = 5 AND idn_sequence > 2 ORDER BY idn_sequence"))
        ' The REP log entry lists the same files joined by commas.
        Assert.Equal("a.txt,b.txt", Db.Scalar("SELECT filepath FROM pre_request_query WHERE prereq_slno = 5 AND type = 'REP' AND query = 'Both attached'"))
        Assert.Equal("D", Db.Scalar("SELECT status FROM pre_request WHERE prereq_slno = 5"))
    End Sub

    <Fact>
    Public Sub UpdateInsurencePreRequest_RefusesAnUnknownDecision()
        Dim dto As New InsurancePreRequestMasterDto With {.InsurancePreReqSlNo = "1", .EditUser = "ADMIN"}
        ' An unknown decision must throw before anything is written, so request 1 keeps status P.
        Assert.Throws(Of ArgumentException)(Sub() Call New InsuranceBLL().UpdateInsurencePreRequest(dto, "Approved"))
        Assert.Equal("P", Db.Scalar("SELECT status FROM pre_request WHERE prereq_slno = 1"))
    End Sub

    <Fact>
    Public Sub GetUserMenuData_GivesTheRightsOfThatUserInThatHospitalAndModule()
        ' These CLERK rights are for hospital H02 or module OP, so CLERK gets none in H01/IN,
        ' while ADMIN gets one row there.
        Db.Execute("INSERT INTO hospital (ho_code, hoc_name) VALUES ('H02', 'Other'); INSERT INTO user_menu VALUES ('H02', 'CLERK', 'IN', 'ALLOW_APPROVED_AMOUNT'), ('H01', 'CLERK', 'OP', 'ALLOW_APPROVED_AMOUNT')")
        Dim menu As New MenuBLL()
        Assert.Equal(1, menu.GetUserMenuData("H01", "ADMIN", "Asha Admin", "IN", "S", "").Rows.Count)
        Assert.Equal(0, menu.GetUserMenuData("H01", "CLERK", "Carl Clerk", "IN", "S", "").Rows.Count)
    End Sub

    <Fact>
    Public Sub ConvertToDate_TakesOnlyTheGivenFormat()
        Dim result As Date
        Assert.True(New GenFunction().ConvertToDate("16/12/2026", result, "dd/MM/yyyy"))
        Assert.Equal(New Date(2026, 12, 16), result)
        ' Read as dd/MM/yyyy, "12/31/2026" has month 31, so the parse fails.
        Assert.False(New GenFunction().ConvertToDate("12/31/2026", result, "dd/MM/yyyy"))
    End Sub

    <Fact>
    Public Sub Amounts_TakeTheHospitalsDecimals_TwoWhenItHasNone()
        Db.Execute("UPDATE hospital SET hoc_decimal = 3")
        Assert.Equal("1500.000", Site.ValueOf(New Site().Open(1, "PT0001"), "divLbl_ReqAmnt"))
        ' Zero decimals falls back to two places, so 1500 shows as 1500.00 rather than 1500.
        Db.Execute("UPDATE hospital SET hoc_decimal = 0")
        Assert.Equal("1500.00", Site.ValueOf(New Site().Open(1, "PT0001"), "divLbl_ReqAmnt"))
    End Sub
End Class
