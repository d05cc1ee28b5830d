' Stand-in for the online translation service that MergeSubtitles' Translate button calls.
' It answers "language" and "translate" as that service does, checks the sign, and detects the
' language from the script of the letters; it cannot translate, so "dst" is the text marked
' with the target language, e.g. "[en] 你好".
' Usage: mono TranslateService.exe http://127.0.0.1:8750/ APPID KEY   (Enter stops it)
Module Program

    Sub Main(args As String())
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(args(0))
        listener.Start()
        Dim thServe As New Threading.Thread(Sub() Serve(listener, args(1), args(2))) With {.IsBackground = True}
        thServe.Start()
        Console.WriteLine("Listening on " & args(0))
        ' With no console to read from, it runs until its process ends.
        If IsNothing(Console.ReadLine()) Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        listener.Stop()
    End Sub

    Private Sub Serve(listener As Net.HttpListener, strAppId As String, strKey As String)
        While listener.IsListening
            Dim ctx As Net.HttpListenerContext = listener.GetContext()
            Dim strQuery As Specialized.NameValueCollection = ctx.Request.QueryString
            Dim strText As String = strQuery("q")
            Dim strLanguage As String = FindScript(strText)
            Dim objReply As Object
            If strQuery("appid") <> strAppId OrElse strQuery("sign") <> GetSign(strAppId & strText & strQuery("salt") & strKey) Then
                objReply = New With {.error_code = "52003", .error_msg = "Unauthorized user"}
            ElseIf ctx.Request.Url.AbsolutePath.EndsWith("/translate") Then
                objReply = New With {.from = strQuery("from"), .to = strQuery("to"),
                    .trans_result = {New With {.src = strText, .dst = "[" & strQuery("to") & "] " & strText}}}
            ElseIf IsNothing(strLanguage) Then
                objReply = New With {.error_code = "54009", .error_msg = "Unable to detect language"}
            Else
                objReply = New With {.error_code = 0, .data = New With {.src = strLanguage}}
            End If
            Dim bytReply() As Byte = Text.Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(objReply))
            ctx.Response.ContentType = "application/json; charset=utf-8"
            ctx.Response.OutputStream.Write(bytReply, 0, bytReply.Length)
            ctx.Response.Close()
        End While
    End Sub

    Private Function GetSign(str As String) As String
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            Return BitConverter.ToString(md5.ComputeHash(Text.Encoding.UTF8.GetBytes(str))).Replace("-", "").ToLower
        End Using
    End Function

    ' The language of the first script found, in this order; Nothing when the text has no letters
    Private Function FindScript(str As String) As String
        Dim strScripts(,) As String = {{"jp", "\p{IsHiragana}|\p{IsKatakana}"}, {"kor", "\p{IsHangulSyllables}|\p{IsHangulJamo}"},
            {"zh", "\p{IsCJKUnifiedIdeographs}"}, {"th", "\p{IsThai}"}, {"ru", "\p{IsCyrillic}"}, {"en", "\p{L}"}}
        For i As Integer = 0 To strScripts.GetUpperBound(0)
            If Text.RegularExpressions.Regex.IsMatch(str, strScripts(i, 1)) Then Return strScripts(i, 0)
        Next
        Return Nothing
    End Function

End Module
