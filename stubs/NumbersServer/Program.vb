' Stands in for the numbers server (http://numbers.example/checkcodes...), which can't be had here.
' It answers the passcode checks of frmDownloadProgress.ValidatePasscodes from accounts.xml.
' Arguments (optional): listener prefix (default http://numbers.example/), data file path.
Module Program
    Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://numbers.example/")
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.xml"))
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Numbers server stand-in listening on " & prefix & " with " & dataFile)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim result As String = "404"
            Dim bytes As Byte() = {}
            If context.Request.RawUrl.Contains("checkcodes") Then
                Dim answer As XmlDocument = CheckCodes(context.Request.QueryString, dataFile)
                result = answer.DocumentElement.Item("status").InnerText
                bytes = Encoding.UTF8.GetBytes(answer.OuterXml)
                context.Response.ContentType = "text/xml"
            Else
                context.Response.StatusCode = 404
            End If
            Console.WriteLine(context.Request.HttpMethod & " " & context.Request.RawUrl & " -> " & result)
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        Loop
    End Sub

    ' Takes h and g from the query, URL-decoded as a web server does.
    Function CheckCodes(query As Collections.Specialized.NameValueCollection, dataFile As String) As XmlDocument
        Dim response As New XmlDocument
        Dim root As XmlElement = response.AppendChild(response.CreateElement("response"))
        Dim status As XmlElement = root.AppendChild(response.CreateElement("status"))
        status.InnerText = "ERROR"
        Try
            Dim chairperson As String = DecryptAES(query("h"), "CHAIR_KEY_HERE__", "CHAIR_IV_HERE___")
            Dim participant As String = DecryptAES(query("g"), "GUEST_KEY_HERE__", "GUEST_IV_HERE___")
            Dim data As New XmlDocument
            data.Load(dataFile)
            For Each entry As XmlElement In data.DocumentElement.SelectNodes("entry")
                If entry.GetAttribute("chairperson") = chairperson And entry.GetAttribute("participant") = participant Then
                    status.InnerText = "OK"
                    For Each child As XmlNode In entry.SelectNodes("*")
                        root.AppendChild(response.ImportNode(child, True))
                    Next
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Missing or undecodable codes get the ERROR answer.
        End Try
        Return response
    End Function

    ' The reverse of frmDownloadProgress.EncryptAES.
    Function DecryptAES(base64 As String, key As String, iv As String) As String
        Dim aes As New AesManaged
        aes.Key = Encoding.UTF8.GetBytes(key)
        aes.Mode = CipherMode.CBC
        aes.Padding = PaddingMode.PKCS7
        aes.IV = Encoding.UTF8.GetBytes(iv)
        Dim cipherBytes As Byte() = Convert.FromBase64String(base64)
        Return Encoding.UTF8.GetString(aes.CreateDecryptor.TransformFinalBlock(cipherBytes, 0, cipherBytes.Length))
    End Function
End Module
