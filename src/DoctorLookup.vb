'The doctors whose names hold the typed text (term), as JSON [{name, code}], for the Declared By box of the Death Details page.
'Registered in web.config as /EMR/DoctorLookup.ashx.
Public Class DoctorLookup
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim doctors As New List(Of Dictionary(Of String, String))
        For Each row As DataRow In Cylaza.Mediware.CAS.Domain.GetTable("SELECT do_name, do_code FROM doctors WHERE do_name ILIKE '%' || @p0 || '%' ORDER BY do_name", context.Request("term")).Rows
            doctors.Add(New Dictionary(Of String, String) From {{"name", row("do_name")}, {"code", row("do_code")}})
        Next
        context.Response.ContentType = "application/json"
        context.Response.Write(New Script.Serialization.JavaScriptSerializer().Serialize(doctors))
    End Sub

End Class
