''' <summary>
''' Signs and sends requests to an online translation service named in the settings, and turns its
''' JSON replies into text. InitTranslate must run before any request, because GetReply builds each
''' request from the address, app id and key that it loads. FindLanguage and TranslateNow both go
''' through GetReply and give one of three results. They return Nothing when no reply came, the
''' error code and message when the reply has a nonzero error_code, and otherwise the field they ask
''' for.
''' </summary>
Public Module ModTranslate

    Public appId As String
    Public strSrcLanguage As String
    Public strDstLanguage As String
    Private strAppKey As String
    Private strTranslateUrl As String
    Private ReadOnly rndSalt As New Random

    ' The service's address and account come from the settings (MergeSubtitles.exe.config)
    Public Sub InitTranslate()
        appId = My.Settings.AppId
        strAppKey = My.Settings.AppKey
        strTranslateUrl = My.Settings.TranslateUrl
    End Sub

    ' Asks the service; Nothing when no reply could be had
    Private Function GetReply(strApi As String, strText As String, strParams As String) As JObject
        ' A new random salt for each request makes the sign differ even for the same text, and the
        ' same salt string goes into both the sign and the query.
        Dim strSalt As String = rndSalt.Next().ToString
        Dim strSign As String
        Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
            ' The sign is the lowercase hex MD5 of app id, unescaped text, salt and key, in that
            ' order; the key is never put in the URL, so the service must rebuild this string to
            ' check it.
            strSign = BitConverter.ToString(md5.ComputeHash(Text.Encoding.UTF8.GetBytes(appId & strText & strSalt & strAppKey))).Replace("-", "").ToLower
        End Using
        Try
            Using client As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                ' The text and app id are escaped, but strParams is appended exactly as given.
                Return JObject.Parse(client.DownloadString(strTranslateUrl & strApi & "?q=" & Uri.EscapeDataString(strText) & strParams & "&appid=" & Uri.EscapeDataString(appId) & "&salt=" & strSalt & "&sign=" & strSign))
            End Using
        Catch ex As Exception
            ' Any failure, whether in the connection, the download or the JSON parsing, becomes
            ' Nothing.
            Return Nothing
        End Try
    End Function

    ' The detected language code; on an error reply its code and message
    Public Function FindLanguage(strText As String) As String
        Dim jsonRet As JObject = GetReply("language", strText, "")
        If IsNothing(jsonRet) Then Return Nothing
        ' Val turns a missing error_code into 0, so a success reply without that field is not
        ' taken for an error.
        If Val(jsonRet.Value(Of String)("error_code")) <> 0 Then Return jsonRet.Value(Of String)("error_code") & " " & jsonRet.Value(Of String)("error_msg")
        Return jsonRet("data").Value(Of String)("src")
    End Function

    ' The translated text; on an error reply its code and message
    Public Function TranslateNow(strSrc As String, strFrom As String, strTo As String) As String
        Dim jsonRet As JObject = GetReply("translate", strSrc, "&from=" & strFrom & "&to=" & strTo)
        If IsNothing(jsonRet) Then Return Nothing
        If Val(jsonRet.Value(Of String)("error_code")) <> 0 Then Return jsonRet.Value(Of String)("error_code") & " " & jsonRet.Value(Of String)("error_msg")
        ' Each trans_result item holds one translated line in dst; items "a" and "b" give "a",
        ' CRLF, "b".
        Return String.Join(vbCrLf, jsonRet("trans_result").Select(Function(jsonItem) jsonItem.Value(Of String)("dst")))
    End Function

End Module
