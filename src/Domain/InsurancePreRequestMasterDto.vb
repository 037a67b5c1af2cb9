Namespace Cylaza.Mediware.CAS.Domain
    Public Class InsurancePreRequestMasterDto
        ''' <summary>
        ''' Request number as text; the SQL casts it to int.
        ''' </summary>
        Public Property InsurancePreReqSlNo As String
        ''' <summary>
        ''' Stored as iqc_module of the queries log entry.
        ''' </summary>
        Public Property Type As String
        ''' <summary>
        ''' Amount as text; pre_request stores an empty amount as null.
        ''' </summary>
        Public Property ApprovedAmnt As String
        Public Property ApprovedDate As Date
        Public Property ApprovedUser As String
        Public Property ApproveCode As String
        Public Property ApproveRemarks As String
        Public Property ExtendesStatus As String
        Public Property EditUser As String
        Public Property DoctorCode As String
        Public Property PatientNo As String
        ''' <summary>
        ''' File names, each followed by ~, recorded with the new status.
        ''' </summary>
        Public Property Ins_SendFilePath As String
        Public Property Ins_ApprFilePath As String
        Public Property Ins_Send_Remarks As String
        Public Property Ins_queryAsked As String
        Public Property Ins_queryReplied As String
        Public Property Ins_queryAskTo As String
    End Class
End Namespace
