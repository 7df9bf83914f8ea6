Namespace Cylaza.Mediware.CAS.Core

    'A patient's death entry, as the Death Details page saves it
    Public Class DeathDetailsDto
        Public Property DrSlno As Integer
        Public Property PatientNo As String
        Public Property IpNo As String
        Public Property IPOP As String
        ''' <summary>
        ''' Time of death, stored in drd_death; DrdDate goes to drd_date.
        ''' </summary>
        Public Property DRDDeathDate As DateTime
        Public Property DrdDate As DateTime
        Public Property DeclareDocCode As String
        Public Property AdDocCode As String
        Public Property DRCType As String
        Public Property AnticedentCause As String
        Public Property UnderlyingCause As String
        ''' <summary>
        ''' Source of the entry, kept in drc_datafrom.
        ''' </summary>
        Public Property DataFrom As String
        Public Property UserCode As String
    End Class

End Namespace
