Namespace Cylaza.Mediware.CAS.Domain

    Public Class DischargeDiagnosisBLL

        'The in-patient admission, its Admitdate as text dd/MM/yyyy hh:mm:ss tt
        Public Function GetIPadmissDischarge(ByVal IpNo As String) As DataTable
            Return GetTable("SELECT ip_no, pt_no, to_char(admit_date, 'DD/MM/YYYY HH12:MI:SS AM') AS admitdate FROM ip_admission WHERE ip_no = @p0", IpNo)
        End Function

    End Class

End Namespace
