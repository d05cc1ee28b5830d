Public Module ModSubtitles

    ' The folder offered by the Open and Save dialogs
    Public strAppPath As String
    ' The pane in which Ctrl+F was pressed; DialogFind searches it
    Public TxtFocus As TextBox

    ' The kind of one subtitle line
    Public Enum StringSort
        Number      ' the index line of a block, digits only
        Frame       ' the timing line, 00:00:01,000 --> 00:00:04,000 (SRT) or 00:00:01 (YouTube)
        Text
    End Enum

    Public Enum FileType
        srt
        txt
    End Enum

    Public Function GetStringMark(str As String) As StringSort
        Dim strLine As String = str.Trim
        If strLine.Length <> 0 AndAlso Not strLine Like "*[!0-9]*" Then Return StringSort.Number
        If strLine Like "##:##:##*" Then Return StringSort.Frame
        Return StringSort.Text
    End Function

    ' Returns Nothing when the text gives no entry
    Public Function GetStringArray(str As String, strSeparator As String, options As StringSplitOptions) As String()
        Dim strSegArray() As String = str.Split({strSeparator}, options)
        If strSegArray.Length = 0 Then Return Nothing
        Return strSegArray
    End Function

    ' As GetStringArray, but the text lines of one block become one entry, joined with a space
    Public Function GetLongSegArray(str As String, strSeparator As String, options As StringSplitOptions) As String()
        Dim strSegArray() As String = GetStringArray(str, strSeparator, options)
        If IsNothing(strSegArray) Then Return Nothing
        Dim strSegList As New List(Of String)
        For Each strSeg As String In strSegArray
            If strSegList.Count <> 0 AndAlso GetStringMark(strSeg) = StringSort.Text AndAlso GetStringMark(strSegList.Last) = StringSort.Text Then
                strSegList(strSegList.Count - 1) &= " " & strSeg.Trim
            Else
                strSegList.Add(strSeg)
            End If
        Next
        Return strSegList.ToArray
    End Function

    Public Function GetNumString(str As String, strSeparator As String, intIndex As Integer, options As StringSplitOptions) As String
        Return str.Split({strSeparator}, options)(intIndex)
    End Function

    ' The text lines that follow the timing line strFrame in TxtBox
    Public Function GetSecondSrt(ByRef TxtBox As TextBox, strFrame As String) As String
        Dim strRet As New List(Of String)
        Dim strSegArray() As String = GetStringArray(TxtBox.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(strSegArray) Then Return ""
        Dim i As Integer = Array.IndexOf(strSegArray, strFrame) + 1
        If i = 0 Then Return ""
        While i < strSegArray.Length AndAlso GetStringMark(strSegArray(i)) = StringSort.Text
            strRet.Add(strSegArray(i))
            i += 1
        End While
        Return String.Join(vbCrLf, strRet)
    End Function

    ' Index line, timing line, the text on one line, and a blank line after each block
    Public Sub FormatSrt(ByRef TxtBox As TextBox)
        Dim strRet As String = ""
        Dim strSegArray() As String = GetLongSegArray(TxtBox.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(strSegArray) Then Exit Sub
        For Each strSeg As String In strSegArray
            strRet &= strSeg.Trim & vbCrLf
            If GetStringMark(strSeg) = StringSort.Text Then strRet &= vbCrLf
        Next
        TxtBox.Text = strRet
    End Sub

    ' Files written on Linux or Mac end their lines with a lone LF; every split uses vbCrLf
    Public Sub ProcessNewLine(ByRef TxtBox As TextBox)
        Dim strText As String = Text.RegularExpressions.Regex.Replace(TxtBox.Text, "(?<!\r)\n", vbCrLf)
        If strText <> TxtBox.Text Then TxtBox.Text = strText
    End Sub

    Public Function GetAppPath() As String
        Return My.Application.Info.DirectoryPath
    End Function

    Public Function GetPathFromString(strFileName As String) As String
        Return IO.Path.GetDirectoryName(strFileName)
    End Function

    Public Function ReadTxtFile(strFileName As String) As String
        Return IO.File.ReadAllText(strFileName, Text.Encoding.UTF8)
    End Function

    ' srt when the text holds an SRT timing line, else txt (the YouTube layout)
    Public Function GetFileType(str As String) As FileType
        If str.Contains("-->") Then Return FileType.srt
        Return FileType.txt
    End Function

    Public Sub SaveToSubTitles(ByRef TxtBox As TextBox, strExt As String)
        SaveStringToBcc(TxtBox.Text, strExt)
    End Sub

    Public Sub SaveStringToBcc(strContent As String, strExt As String)
        If strContent.Length = 0 Then Exit Sub
        strExt = strExt.TrimStart("."c)
        Using Sfd As New SaveFileDialog
            Sfd.InitialDirectory = strAppPath
            Sfd.Filter = strExt.ToUpper & " files (*." & strExt & ")|*." & strExt
            If Sfd.ShowDialog = DialogResult.OK Then
                IO.File.WriteAllText(Sfd.FileName, strContent)
            End If
        End Using
    End Sub

    ' One item of the BCC "body" array, its times in seconds
    Public Function GetBccLine(strFrame As String, strText As String) As String
        Dim strTime(1) As String
        Dim strTimeArray() As String = GetStringArray(strFrame, "-->", StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To 1
            strTime(i) = TimeSpan.ParseExact(strTimeArray(i).Trim, "hh\:mm\:ss\,fff", Globalization.CultureInfo.InvariantCulture).TotalSeconds.ToString(Globalization.CultureInfo.InvariantCulture)
        Next
        Return "{""from"":" & strTime(0) & ",""to"":" & strTime(1) & ",""location"":2,""content"":" & JsonConvert.ToString(strText) & "}"
    End Function

    Public Sub FocusTextBox(ByRef TxtBox As TextBox, intStart As Integer, intLength As Integer)
        TxtBox.Focus()
        TxtBox.Select(intStart, intLength)
        TxtBox.ScrollToCaret()
    End Sub

End Module
