Namespace Cylaza.Mediware.CAS.Domain

    Public Class IPDischargeBLL

        'Mode "": the signed-in user holds the discharge summary open where nobody does; Mode "C": releases that user's hold.
        'Returns the holder (USER_OPEN, UserName), no row where nobody holds it
        Public Function CheckDSOpenUser(ByVal PtNo As String, ByVal IpNo As String, ByVal CvSlno As String, ByVal Mode As String) As DataTable
            Dim UserCode As Object = HttpContext.Current.Session("UserCode")
            If Mode = "C" Then
                Execute("UPDATE discharge_summary SET user_open = NULL WHERE ip_no = @p1 AND cv_slno = @p2 AND user_open = @p3", PtNo, IpNo, CvSlno, UserCode)
            Else
                Execute("UPDATE discharge_summary d SET user_open = @p3 FROM ip_admission a WHERE a.ip_no = d.ip_no AND a.pt_no = @p0 AND d.ip_no = @p1 AND d.cv_slno = @p2 AND d.user_open IS NULL", PtNo, IpNo, CvSlno, UserCode)
            End If
            Return GetTable("SELECT d.user_open, u.user_name AS username FROM discharge_summary d JOIN ip_admission a ON a.ip_no = d.ip_no JOIN users u ON u.user_code = d.user_open " &
                            "WHERE a.pt_no = @p0 AND d.ip_no = @p1 AND d.cv_slno = @p2", PtNo, IpNo, CvSlno)
        End Function

    End Class

End Namespace
