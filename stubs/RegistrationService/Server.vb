' Stand-in for the registration web service of the program's maker, which cannot be had. It serves
' the operations of the part's Service proxy over SOAP 1.1 (document/literal, wrapped, namespace
' http://tempuri.org/) on loopback, on the port given as the first argument. Reports are recorded a
' line each in the log file named by the second argument (registration.log by default).
Imports System.Net
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Serialization

Module Server
    Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const ServiceNamespace As String = "http://tempuri.org/"

    Sub Main(ByVal args() As String)
        Operations.LogFile = If(args.Length > 1, args(1), "registration.log")
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:" & args(0) & "/")
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on port " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(context))
        Loop
    End Sub

    ''' <summary>
    ''' Calls the operation that the envelope's body names with the parameters that it carries, and
    ''' writes the return value and the ByRef parameters back with XmlSerializer.
    ''' </summary>
    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim response As HttpListenerResponse = context.Response
        Try
            Dim request As New XmlDocument()
            request.Load(context.Request.InputStream)
            Dim body As XmlElement = request.GetElementsByTagName("Body", SoapNamespace).Cast(Of XmlElement)().Single()
            Dim call_ As XmlElement = body.ChildNodes.OfType(Of XmlElement)().Single()
            Dim operation As MethodInfo = GetType(Operations).GetMethod(call_.LocalName, BindingFlags.Public Or BindingFlags.Static)
            If operation Is Nothing Then Throw New InvalidOperationException("Unknown operation " & call_.LocalName)
            Dim parameters() As ParameterInfo = operation.GetParameters()
            Dim values(parameters.Length - 1) As Object
            For i As Integer = 0 To parameters.Length - 1
                Dim element As XmlElement = call_(parameters(i).Name, ServiceNamespace)
                If element IsNot Nothing AndAlso Not parameters(i).ParameterType.IsByRef Then
                    values(i) = Read(element, parameters(i).ParameterType)
                End If
            Next
            Dim result As Object = operation.Invoke(Nothing, values)

            response.ContentType = "text/xml; charset=utf-8"
            Using writer As XmlWriter = XmlWriter.Create(response.OutputStream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
                writer.WriteStartElement("soap", "Envelope", SoapNamespace)
                writer.WriteStartElement("Body", SoapNamespace)
                writer.WriteStartElement(operation.Name & "Response", ServiceNamespace)
                If operation.ReturnType IsNot GetType(Void) Then Write(writer, operation.Name & "Result", operation.ReturnType, result)
                For i As Integer = 0 To parameters.Length - 1
                    If parameters(i).ParameterType.IsByRef Then Write(writer, parameters(i).Name, parameters(i).ParameterType.GetElementType(), values(i))
                Next
                writer.WriteEndDocument()
            End Using
        Catch ex As Exception
            Dim fault As Exception = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
            response.StatusCode = 500
            response.ContentType = "text/xml; charset=utf-8"
            Using writer As XmlWriter = XmlWriter.Create(response.OutputStream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
                writer.WriteStartElement("soap", "Envelope", SoapNamespace)
                writer.WriteStartElement("Body", SoapNamespace)
                writer.WriteStartElement("Fault", SoapNamespace)
                writer.WriteElementString("faultcode", "soap:Server")
                writer.WriteElementString("faultstring", fault.Message)
                writer.WriteEndDocument()
            End Using
        Finally
            response.Close()
        End Try
    End Sub

    Private Function Read(ByVal element As XmlElement, ByVal type As Type) As Object
        Dim root As New XmlRootAttribute(element.LocalName) With {.Namespace = ServiceNamespace}
        Using reader As New XmlNodeReader(element)
            Return New XmlSerializer(type, root).Deserialize(reader)
        End Using
    End Function

    Private Sub Write(ByVal writer As XmlWriter, ByVal name As String, ByVal type As Type, ByVal value As Object)
        Dim root As New XmlRootAttribute(name) With {.Namespace = ServiceNamespace}
        Call New XmlSerializer(type, root).Serialize(writer, value)
    End Sub
End Module
