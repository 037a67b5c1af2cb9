Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Reads the document store settings of the first hospital by code.
    ''' </summary>
    Public Class SettingsBLL
        ' The hospital's FTP store of documents.
        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' Rows(0) throws when the hospital table is empty.
            Dim row As DataRow = New ClassDbFunctions().GetDataTable("SELECT hoc_ftp_path, hoc_ftp_user, hoc_ftp_password FROM hospital ORDER BY ho_code LIMIT 1").Rows(0)
            ' ToString turns null columns into empty strings.
            Return New HospitalSettingsDto With {.FtpImagePath = row("hoc_ftp_path").ToString(), .FtpUserName = row("hoc_ftp_user").ToString(), .FtpPassword = row("hoc_ftp_password").ToString()}
        End Function
    End Class
End Namespace
