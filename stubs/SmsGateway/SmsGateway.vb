' Stand-in for the SMS gateway behind Send_sms (src/General_Class.Sms.vb). No SMS gateway can be had
' here, so this console program takes its place: it listens on the address of the SmsGateway
' setting in the program's config file (http://127.0.0.1:port/...?to={0}&text={1}) and, for each
' request, appends a line "number<TAB>text" (the query's to and text) to a file, then answers 200.
' It makes the file when it starts listening, so a script can wait for it.
'
'   mono SmsGateway.exe <the program's .exe.config> <messages file>

Module SmsGateway

    Sub Main(ByVal args As String())
        Dim config As Configuration = ConfigurationManager.OpenMappedExeConfiguration(New ExeConfigurationFileMap With {.ExeConfigFilename = args(0)}, ConfigurationUserLevel.None)
        Dim address As New Uri(String.Format(config.AppSettings.Settings("SmsGateway").Value, "", ""))
        Dim listener As New HttpListener
        listener.Prefixes.Add(address.GetLeftPart(UriPartial.Authority) & "/")
        listener.Start()
        File.AppendAllText(args(1), "")
        Console.WriteLine("SMS gateway stand-in on " & address.GetLeftPart(UriPartial.Authority) & ", writing to " & args(1))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            File.AppendAllText(args(1), context.Request.QueryString("to") & vbTab & context.Request.QueryString("text") & vbLf)
            context.Response.Close()
        Loop
    End Sub

End Module
