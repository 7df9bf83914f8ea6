Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Reads, saves and cancels an admission's death entries through DataAccess; a cancelled entry
    ''' keeps its row with drc_cancel 'Y', and the read, the edit and the cancel here only match
    ''' rows still marked 'N'.
    ''' </summary>
    Public Class DeathDetailsBLL

        ''' <summary>
        ''' The left join adds the declaring doctor's name, so an entry whose doctor code matches no
        ''' doctor still comes back, with a null docname.
        ''' </summary>
        Public Function GetDeathDetail(ByVal PtNo As String, ByVal IpNo As String) As DataTable
            Return GetTable("SELECT d.dr_slno, d.drd_death, doc.do_name AS docname, d.drc_decdocode, d.drc_type, d.drc_antecedent_cause, d.drc_underlying_cause, d.drc_datafrom " &
                            "FROM death_details d LEFT JOIN doctors doc ON doc.do_code = d.drc_decdocode WHERE d.pt_no = @p0 AND d.ip_no = @p1 AND d.drc_cancel = 'N'", PtNo, IpNo)
        End Function

        'Mode "N" enters a new death entry, Mode "E" changes entry DrSlno
        Public Function SaveDeath(ByVal Dto As Core.DeathDetailsDto, ByVal Mode As String) As Boolean
            Dim Sql As String
            ' An edit whose entry was cancelled meanwhile matches no row, so SaveDeath returns
            ' False.
            If Mode = "E" Then
                Sql = "UPDATE death_details SET pt_no = @p1, ip_no = @p2, ipop = @p3, drd_death = @p4, drd_date = @p5, drc_decdocode = @p6, ad_docode = @p7, drc_type = @p8, " &
                      "drc_antecedent_cause = @p9, drc_underlying_cause = @p10, drc_datafrom = @p11, user_code = @p12 WHERE dr_slno = @p0 AND drc_cancel = 'N'"
            Else
                ' The insert sets neither dr_slno nor drc_cancel, and the bound @p0 goes unused
                ' here.
                Sql = "INSERT INTO death_details (pt_no, ip_no, ipop, drd_death, drd_date, drc_decdocode, ad_docode, drc_type, drc_antecedent_cause, drc_underlying_cause, drc_datafrom, user_code) " &
                      "VALUES (@p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)"
            End If
            With Dto
                Return Execute(Sql, .DrSlno, .PatientNo, .IpNo, .IPOP, .DRDDeathDate, .DrdDate, .DeclareDocCode, .AdDocCode, .DRCType, .AnticedentCause, .UnderlyingCause, .DataFrom, .UserCode) > 0
            End With
        End Function

        'Takes the patient's entry DrSlno away, recording who did
        Public Function DeleteDeathEntry(ByVal DrSlno As Integer, ByVal PtNo As String, ByVal UserCode As String, ByVal DeathDate As DateTime) As Boolean
            ' The row stays and is only marked cancelled with the user; a second delete of the
            ' same entry matches no row and returns False.
            Return Execute("UPDATE death_details SET drc_cancel = 'Y', cancel_user = @p2 WHERE dr_slno = @p0 AND pt_no = @p1 AND drc_cancel = 'N'", DrSlno, PtNo, UserCode) > 0
        End Function

    End Class

End Namespace
