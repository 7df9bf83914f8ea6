Namespace Cylaza.Mediware.CAS.Domain

    Public Class DischargeSummaryBLL

        'Records the transfer serial number and the doctor on the admission's discharge summary
        Public Function UpdateTrslno(ByVal TrSlno As String, ByVal IpNo As String, ByVal DoCode As String) As Boolean
            Return Execute("UPDATE discharge_summary SET tr_slno = @p0, do_code = @p2 WHERE ip_no = @p1", TrSlno, IpNo, DoCode) > 0
        End Function

        'The page reads with Mode ""
        Public Function GetDischargeSummary(ByVal IpNo As String, ByVal CvSlno As String, ByVal TrSlno As String, ByVal Mode As String) As DataTable
            Return GetTable("SELECT * FROM discharge_summary WHERE ip_no = @p0 AND cv_slno = @p1 AND tr_slno = @p2", IpNo, CvSlno, TrSlno)
        End Function

    End Class

End Namespace
