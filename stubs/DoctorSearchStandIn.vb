' Stand-in for the larger program's doctor search: it filters Doctors.txt (hospital code, doctor code,
' name on each line) by the hospital code and the typed text, and answers [{label, value}] as JSON.
Imports System.IO
Imports System.Web
Imports System.Web.Script.Serialization

Public Class DoctorSearchStandIn
    Implements IHttpHandler

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim term As String = If(context.Request.QueryString("term"), "")
        Dim doctors As New List(Of Object)
        For Each line As String In File.ReadAllLines(Path.Combine(HttpRuntime.BinDirectory, "Doctors.txt"))
            Dim fields() As String = line.Split(","c)
            If fields.Length = 3 AndAlso fields(0) = context.Request.QueryString("HoCode") AndAlso
               fields(2).IndexOf(term, StringComparison.OrdinalIgnoreCase) >= 0 Then
                doctors.Add(New With {.label = fields(2), .value = fields(1)})
            End If
        Next
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(doctors))
    End Sub
End Class
