' Stand-in (stubs/WebStore), not the maker's MRCPIAPIV2 service: answers only the operations the
' program calls, from what they are sent, and keeps what is sent in the data folder named on the
' command line.
'   License always answers False: nothing is ever licensed here.
'   Ping answers "Pong" (or the text of ping-reply.txt in the data folder).
'   Version answers the text of version-reply.txt in the data folder, else nothing: no newer version
'   is offered, and the version check, which needs "true", refuses.
'   Logging appends the entry sent to logging.log; CustContactExportFileUpload keeps the file sent
'   in uploads/ and notes it in uploads.log.
Public Class MrcpService

    Private ReadOnly folder As String

    Public Sub New(ByVal folder As String)
        Me.folder = folder
        Directory.CreateDirectory(folder)
    End Sub

    Public Function Handle(ByVal path As String, ByVal request As XElement, ByVal header As XElement) As XElement
        Dim operation As String = request.Name.LocalName
        Select Case operation
            Case "License"
                Return Reply(operation, "false")
            Case "Ping"
                Return Reply(operation, FileAnswer("ping-reply.txt", "Pong"))
            Case "Version"
                Return Reply(operation, FileAnswer("version-reply.txt", ""))
            Case "Logging"
                Dim values = request.Descendants().Where(Function(e) Not e.HasElements).Select(Function(e) e.Name.LocalName & "=" & e.Value)
                File.AppendAllText(IO.Path.Combine(folder, "logging.log"), DateTime.UtcNow.ToString("o") & " " & String.Join(" | ", values) & Environment.NewLine)
                Return New XElement(Tempuri + "LoggingResponse")
            Case "CustContactExportFileUpload"
                Dim bytes As Byte() = Convert.FromBase64String(If(Field(request, "f"), ""))
                Dim uploads As String = IO.Path.Combine(folder, "uploads")
                Directory.CreateDirectory(uploads)
                Dim stored As String = IO.Path.Combine(uploads, DateTime.UtcNow.ToString("yyyyMMddHHmmssfff") & ".bin")
                File.WriteAllBytes(stored, bytes)
                File.AppendAllText(IO.Path.Combine(folder, "uploads.log"), DateTime.UtcNow.ToString("o") & " " & IO.Path.GetFileName(stored) & " webkey=" & Field(request, "webkey") & " regkey=" & Field(request, "regkey") & " fileName=" & If(Field(request, "fileName"), "").Replace(vbCr, "").Replace(vbLf, " ") & Environment.NewLine)
                Return Reply(operation, bytes.Length & " bytes received")
            Case Else
                Throw New Soap.ClientFault("unknown operation " & operation)
        End Select
    End Function

    ' The text of the answer file in the data folder, or the default when there is none.
    Private Function FileAnswer(ByVal name As String, ByVal answer As String) As String
        Dim answerFile As String = IO.Path.Combine(folder, name)
        Return If(File.Exists(answerFile), File.ReadAllText(answerFile).Trim(), answer)
    End Function

End Class
