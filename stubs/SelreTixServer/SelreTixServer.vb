' STAND-IN for the vendor's SOAP web service SelreTixWebService (src/SelreTixWebService/Reference.vb),
' which src/app.config points at http://127.0.0.1:18080/SelreTixWebService.asmx. It answers both
' operations, SelreTixApplicationInterface(oDataSet) and SelreTixProductErrorLogging(sProductId,
' sErrorMessage, sPassword) (SOAP 1.1, document/literal, namespace http://tempuri.org/), with an
' empty <OperationResponse/>, and appends each call it receives to a file: the first argument, else
' SelreTixServer.log in the current folder. One line per call: time, operation, then each value
' (for the DataSet, its data as the diffgram's inner XML).
' Start: mono SelreTixServer.exe [logfile]
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Module modSelreTixServer
    Private Const cPrefix As String = "http://127.0.0.1:18080/"
    Private Const cSoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const cDiffgramNs As String = "urn:schemas-microsoft-com:xml-diffgram-v1"

    Sub Main(ByVal sArgs() As String)
        Dim sLogFile As String = If(sArgs.Length > 0, sArgs(0), "SelreTixServer.log")
        Dim oListener As New HttpListener
        oListener.Prefixes.Add(cPrefix)
        oListener.Start()
        Console.WriteLine("SelreTixServer listening on " & cPrefix & ", calls go to " & Path.GetFullPath(sLogFile))
        Do
            Dim oContext As HttpListenerContext = oListener.GetContext()
            Try
                Dim oRequest As New XmlDocument
                oRequest.Load(oContext.Request.InputStream)
                Dim oBody As XmlElement = CType(oRequest.GetElementsByTagName("Body", cSoapNs)(0), XmlElement)
                Dim oOperation As XmlElement = CType(oBody.SelectSingleNode("*"), XmlElement)
                Dim sLine As New StringBuilder(Format(Now, "yyyy.MM.dd HH:mm:ss") & " " & oOperation.LocalName)
                For Each oParameter As XmlElement In oOperation.SelectNodes("*")
                    Dim oDiffgram As XmlNode = oParameter.GetElementsByTagName("diffgram", cDiffgramNs)(0)
                    sLine.Append(" " & oParameter.LocalName & "=" & If(oDiffgram Is Nothing, oParameter.InnerText, oDiffgram.InnerXml))
                Next
                File.AppendAllText(sLogFile, sLine.ToString & vbLf)
                Reply(oContext, 200, "<" & oOperation.LocalName & "Response xmlns=""http://tempuri.org/"" />")
            Catch ex As Exception
                Reply(oContext, 500, "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>")
            End Try
        Loop
    End Sub

    Private Sub Reply(ByVal oContext As HttpListenerContext, ByVal iStatus As Integer, ByVal sBody As String)
        Dim oBytes() As Byte = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & cSoapNs & """><soap:Body>" & sBody & "</soap:Body></soap:Envelope>")
        oContext.Response.StatusCode = iStatus
        oContext.Response.ContentType = "text/xml; charset=utf-8"
        oContext.Response.ContentLength64 = oBytes.Length
        oContext.Response.OutputStream.Write(oBytes, 0, oBytes.Length)
        oContext.Response.Close()
    End Sub
End Module
