''' <summary>
''' Main window of a subtitle tool with two source boxes, TxtSrt1 and TxtSrt2, and a result box.
''' Most buttons split a box's text into entries with GetStringArray or GetLongSegArray, and
''' GetStringMark marks each entry as a number, timing (Frame) or text line. The code then walks the
''' entries by index, often with GoTo jumps, and writes the built text to the result box. strAppPath
''' holds the last opened folder and is persisted in My.Settings.SrtPath. Translation runs on a
''' worker thread that reads fields filled by BtToEn_Click and hands its output back through Invoke.
''' </summary>
Public Class FrmMain

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.Rope
        ' When no folder is saved, the one from GetAppPath becomes the open dialog's starting
        ' directory.
        strAppPath = My.Settings.SrtPath
        If strAppPath.Length = 0 Then
            strAppPath = GetAppPath()
        End If
        LinkYoutube.Links(0).LinkData = "https://video.example/subtitles-instructions"
        LinkTwitter.Links(0).LinkData = "https://social.example/subtitles-author"
        Linkpixabay.Links(0).LinkData = "https://images.example/users/icon-artist/"
        CombLanguage.SelectedIndex = 0     ' "en" is the first choice
    End Sub

    Private Sub BtOpenSrt_Click(sender As Object, e As EventArgs) Handles BtOpenSrt1.Click, BtOpenSrt2.Click
        ' Routing is by button name: a name containing "1" fills the first box, and any other
        ' handled button fills the second.
        If DirectCast(sender, Button).Name.Contains("1") Then
            ReadToTextBox(TxtSrt1)
        Else
            ReadToTextBox(TxtSrt2)
        End If
    End Sub

    Private Sub ReadToTextBox(ByRef TxtBox As TextBox)
        Ofd.InitialDirectory = strAppPath
        Ofd.Filter = "SRT files (*.srt)|*.srt"
        Ofd.FileName = ""
        If Not Ofd.ShowDialog = DialogResult.Cancel Then
            Dim strFileName As String = Ofd.FileName
            ' Save The Path Settings
            If strFileName.ToLower.Contains("srt") Then
                ' The test is a case-insensitive match anywhere in the full path, not only the
                ' extension; the folder then seeds the next dialog and is saved in the settings.
                strAppPath = GetPathFromString(strFileName)
                My.Settings.SrtPath = strAppPath
            End If
            TxtBox.Text = ReadTxtFile(strFileName)
        End If
    End Sub

    ' Only Return The Text Content
    Private Function GetTextContent(ByRef TxtBox As TextBox) As String
        Dim i As Integer = 0
        Dim strRet As String = ""
        Dim strSegArray() As String = GetStringArray(TxtBox.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(strSegArray) Then Return ""
        ' Keeps only text entries, joined by CRLF: entries 1, timing, Hello, 2, timing, World give
        ' "Hello" CRLF "World".
        While True
            ' Stops at a text entry or at the last entry; if the last entry is not text, nothing
            ' is appended and the result ends with a CRLF.
            While GetStringMark(strSegArray(i)) <> StringSort.Text
                If i < strSegArray.Length - 1 Then
                    i += 1
                Else
                    Exit While
                End If
            End While
            If GetStringMark(strSegArray(i)) = StringSort.Text Then
                strRet &= strSegArray(i)
            End If
            If i <> strSegArray.Length - 1 Then
                strRet &= vbCrLf
                i += 1
            Else
                Exit While
            End If
        End While
        Return strRet
    End Function
    Private Sub BtText_Click(sender As Object, e As EventArgs) Handles BtText.Click
        TxtResult.Text = GetTextContent(TxtSrt2)
    End Sub

    Private Sub BtFormatSRT_Click(sender As Object, e As EventArgs) Handles BtFormatSRT1.Click, BtFormatSRT2.Click
        If DirectCast(sender, Button).Name.Contains("1") Then
            FormatSrt(TxtSrt1)
        Else
            FormatSrt(TxtSrt2)
        End If
    End Sub

    Private Sub BtYouTube_Click(sender As Object, e As EventArgs) Handles BtYouTube.Click
        Dim strRet As String = ""
        Dim i As Integer = 0
        ' Builds a short form of the second box: for each block, part of its timing on one line,
        ' then its text lines, with a blank line between blocks.
        Dim strSrtArray() As String = GetStringArray(TxtSrt2.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(strSrtArray) Then Exit Sub

l1:     While GetStringMark(strSrtArray(i)) <> StringSort.Frame
            If i < strSrtArray.Length - 1 Then
                i += 1
            Else
                GoTo l2
            End If
        End While

l2:     If GetStringMark(strSrtArray(i)) = StringSort.Frame Then
            ' Of the timing line, only what GetNumString returns at index 0 with a comma separator
            ' is kept.
            strRet &= GetNumString(strSrtArray(i), ",", 0, StringSplitOptions.RemoveEmptyEntries) & vbCrLf
            ' When the timing is the last entry, i stays on it, l4 finds no text and control falls
            ' through to l5, which stops.
            If i < strSrtArray.Length - 1 Then
                i += 1
            End If
            ' l3 and l4 together loop over consecutive text entries and append each one.
            GoTo l4

l3:         strRet &= strSrtArray(i)
            If i < strSrtArray.Length - 1 Then
                strRet &= vbCrLf
            End If
            i += 1
            If i > strSrtArray.Length - 1 Then GoTo l5
l4:         If GetStringMark(strSrtArray(i)) = StringSort.Text Then
                GoTo l3
            End If
        End If

' A line break separates blocks, and scanning resumes at l1 from the first entry after this block
' unless that entry is the last one.
l5:     If i < strSrtArray.Length - 1 AndAlso i <> 0 Then
            strRet &= vbCrLf
            GoTo l1
        End If
        TxtResult.Text = strRet
    End Sub

    Private Sub BtSave_Click(sender As Object, e As EventArgs) Handles BtSaveSrt1.Click, BtSaveSrt2.Click, BtSaveResult.Click
        Dim strName As String = DirectCast(sender, Button).Name
        Select Case strName
            Case "BtSaveSrt1"
                SaveToSubTitles(TxtSrt1, ".srt")
            Case "BtSaveSrt2"
                SaveToSubTitles(TxtSrt2, ".srt")
            ' The extension comes from GetFileType on the current text rather than being fixed, so
            ' the content decides the saved type.
            Case "BtSaveResult"
                ' 用户可能修改后由youtube变为srt
                Dim strFileType As String = "." & GetFileType(TxtResult.Text).ToString
                SaveToSubTitles(TxtResult, strFileType)
        End Select
    End Sub

    Private Sub BtSwap_Click(sender As Object, e As EventArgs) Handles BtSwap.Click
        Dim strSwap As String = TxtSrt1.Text
        TxtSrt1.Text = TxtSrt2.Text
        TxtSrt2.Text = strSwap
    End Sub


    Private Sub BtMerge_Click(sender As Object, e As EventArgs) Handles BtMerge.Click
        Dim strRet As String = ""
        Dim i As Integer = 0
        If TxtSrt1.TextLength = 0 OrElse TxtSrt2.TextLength = 0 Then Exit Sub
        Dim strSrt1Array() As String = GetLongSegArray(TxtSrt1.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(strSrt1Array) Then Exit Sub
' Number and timing entries of the first box are copied as they are until a text entry is reached.
l1:     While GetStringMark(strSrt1Array(i)) <> StringSort.Text
            strRet &= strSrt1Array(i) & vbCrLf
            If i < strSrt1Array.Length - 1 Then
                i += 1
            Else
                GoTo l2
            End If
        End While

' The i <> 0 test keeps i - 1 in range. The entry before the text, in an SRT block its timing
' line, is the key GetSecondSrt uses to find the second box's text. So 1, timing, Hello yields 1,
' timing, Hello, then the second box's text for that timing.
l2:     If i <> 0 AndAlso GetStringMark(strSrt1Array(i)) = StringSort.Text Then
            strRet &= strSrt1Array(i) & vbCrLf
            strRet &= GetSecondSrt(TxtSrt2, strSrt1Array(i - 1))
            If i < strSrt1Array.Length - 1 Then
                ' A blank line separates blocks; when the text is the last entry, nothing follows
                ' it.
                strRet &= vbCrLf & vbCrLf
                i += 1
                GoTo l1
            End If
        End If
        TxtResult.Text = strRet
    End Sub

    Private Sub TxtSrt_TextChanged(sender As Object, e As EventArgs) Handles TxtSrt1.TextChanged, TxtSrt2.TextChanged, TxtResult.TextChanged
        Dim TxtBox As TextBox = sender
        ' Also runs for changes made in code, such as swap, merge and load; an emptied box, as
        ' after Clear, is skipped.
        If TxtBox.TextLength <> 0 Then
            ProcessNewLine(TxtBox)
        End If
    End Sub

    Private Sub BtCopySRT1_Click(sender As Object, e As EventArgs) Handles BtCopySRT1.Click
        SetClipboard(TxtSrt1)
    End Sub

    Private Sub BtCopySRT2_Click(sender As Object, e As EventArgs) Handles BtCopySRT2.Click
        SetClipboard(TxtSrt2)
    End Sub

    Private Sub BtCopyResult_Click(sender As Object, e As EventArgs) Handles BtCopyResult.Click
        SetClipboard(TxtResult)
    End Sub

    Private Sub SetClipboard(ByRef TxtBox As TextBox)
        ' Clipboard.SetText throws on an empty string, so empty boxes are skipped.
        If Not TxtBox.Text.Length = 0 Then
            My.Computer.Clipboard.SetText(TxtBox.Text)
        End If
    End Sub

    Private Sub Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkYoutube.LinkClicked, Linkpixabay.LinkClicked, LinkTwitter.LinkClicked
        ' The target is the LinkData set on each label's first link in FrmMain_Load.
        Process.Start(CStr(e.Link.LinkData))
    End Sub

    Private Sub TxtBox_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSrt1.KeyDown, TxtSrt2.KeyDown, TxtResult.KeyDown
        Dim TxtBox As TextBox = sender
        If e.Control Then
            If e.KeyCode = Keys.F Then
                If Not TxtBox.TextLength = 0 Then
                    ' TxtFocus records the box that had Ctrl+F before the dialog opens; a box with
                    ' no text opens no dialog.
                    TxtFocus = TxtBox
                    DialogFind.Show()
                End If
            End If
        End If
    End Sub

    Private Sub FrmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The find dialog is shown modeless, so it is closed here with the main window.
        If Not IsNothing(DialogFind) Then DialogFind.Close()
    End Sub

    Private Sub BtCheck_Click(sender As Object, e As EventArgs) Handles BtCheck.Click
        Dim i As Integer = 1
        Dim strFrame As String
        Dim strCurrent As String
        Dim bolFirstFrame As Boolean = True
        Dim bolRepeat As Boolean = False

        If TxtResult.Text.Length = 0 Then Exit Sub

        ' The result box must start with a timing entry. The check flags a timing right after
        ' another timing, or a timing equal to the previous timing.
        Dim strSegArray() As String = GetStringArray(TxtResult.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If strSegArray.Length < 2 Then Exit Sub
        If GetStringMark(strSegArray(0)) <> StringSort.Frame Then Exit Sub
        strFrame = strSegArray(0)

        While True

            ' Entry i is tested here only at i = 1 or right after a timing was handled, and
            ' bolFirstFrame is True on every pass, so a timing here means two timings in a row.
            If GetStringMark(strSegArray(i)) = StringSort.Frame And bolFirstFrame Then
                bolRepeat = True
                Exit While
            End If

            ' Timings are already caught above, so this exits once the last entry is reached;
            ' otherwise i steps on.
            If Not (GetStringMark(strSegArray(i)) <> StringSort.Frame And i < strSegArray.Length - 1) Then
                Exit While
            End If
            i += 1

            If GetStringMark(strSegArray(i)) = StringSort.Frame Then
                bolFirstFrame = True
                strCurrent = strSegArray(i)
                If strCurrent.Equals(strFrame) Then
                    bolRepeat = True
                    Exit While
                End If

                strFrame = strCurrent
                ' Stopping on a final timing keeps the next pass inside the array; otherwise the
                ' entry after the timing is checked next.
                If i >= strSegArray.Length - 1 Then Exit While
                i += 1
            End If

        End While

        If bolRepeat Then
            ' Selects 8 characters at the first occurrence of strFrame. For an equal-timing
            ' repeat, that is the earlier of the two lines.
            FocusTextBox(TxtResult, TxtResult.Text.IndexOf(strFrame), 8)
            Exit Sub
        End If
        MessageBox.Show("OK", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub BtBcc_Click(sender As Object, e As EventArgs) Handles BtBcc.Click
        ' The header ends with "[", so the first caption gets no leading comma, and "]}" closes
        ' the body when saving.
        Dim strBcc As String = "{""font_size"":0.4,""font_color"":""#FFFFFF"",""background_alpha"":0.5,""background_color"":""#9C27B0"",""Stroke"":""none"",""body"":["
        Dim i As Integer = 0
        Dim strSegArray() As String = GetLongSegArray(TxtSrt1.Text, vbCrLf, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(strSegArray) Then Exit Sub
' Number entries are skipped, and a run that ends on the last entry goes straight to l2.
l1:     While GetStringMark(strSegArray(i)) = StringSort.Number
            If i < strSegArray.Length - 1 Then
                i += 1
            Else
                GoTo l2
            End If
        End While
' A timing pairs with the entry after it: 1, timing, Hello gives one GetBccLine(timing, Hello)
' caption. A timing that is the last entry is dropped.
l2:     If GetStringMark(strSegArray(i)) = StringSort.Frame AndAlso i < strSegArray.Length - 1 Then
            i += 1
            ' A comma separates this caption from the one before it.
            If strBcc.EndsWith("}") Then strBcc &= ","
            strBcc &= GetBccLine(strSegArray(i - 1), strSegArray(i))
        End If
        ' After a caption, i points at its text, so stepping on resumes at the next block's
        ' number.
        If i <> strSegArray.Length - 1 Then
            i += 1
            GoTo l1
        End If

        SaveStringToBcc(strBcc & "]}", "bcc")

    End Sub


    ''' <summary>
    ''' strSrcSrt is written on the UI thread before the worker starts. The worker writes strRetSum
    ''' before Invoke. Each field is read only after it is filled.
    ''' </summary>
    Dim strSrcSrt As String
    Dim strRetSum As String
    ' 声明一个代理 DelegateTranslate
    Public Delegate Sub DelegateTranslate()
    ' 使用代理工作
    Private ReadOnly D_ShowTranslation As New DelegateTranslate(AddressOf ShowTranslation)

    Public Sub ShowTranslation()
        TxtSrt2.Text = strRetSum
        ' Either marker in the reply shows the box in red; any other text shows in black.
        If strRetSum.Contains("Unauthorized") Or strRetSum.Contains("54009") Then
            TxtSrt2.ForeColor = Color.Red
        Else
            TxtSrt2.ForeColor = Color.Black
        End If
        Me.Text = "Subtitles Merging" & " (" & appId & ")"
    End Sub

    Private Sub DoTranslate()
        Dim strRet As String = ""
        Dim i As Integer = 0
        Dim strSegArray() As String = GetLongSegArray(strSrcSrt, vbCrLf, StringSplitOptions.RemoveEmptyEntries)

        ' With no entries, nothing is translated and ShowTranslation is not called.
        If Not IsNothing(strSegArray) AndAlso strSegArray.Length <> 0 Then
start:      While True
                ' Non-text entries are copied as they are; GoTo start re-enters the loop at the
                ' top, like Continue While.
                If GetStringMark(strSegArray(i)) <> StringSort.Text Then
                    strRet &= strSegArray(i) & vbCrLf
                    i += 1
                    If i > strSegArray.Length - 1 Then Exit While
                    GoTo start
                End If

                If IsNothing(strSrcLanguage) Then
                    ' The language is detected from the first text entry only and reused for every
                    ' later entry while strSrcLanguage stays set.
                    strSrcLanguage = FindLanguage(strSegArray(i))
                    ' With no reply from the service the method ends without calling
                    ' ShowTranslation, so the second box keeps its old text.
                    If IsNothing(strSrcLanguage) Then GoTo 2
                    ' A "54009" reply replaces everything gathered so far, so only that reply is
                    ' shown.
                    If strSrcLanguage.Contains("54009") Then
                        strRet = strSrcLanguage
                        Exit While
                    End If
                End If

                ' 翻译这段字幕
                strRet &= TranslateNow(strSegArray(i), strSrcLanguage, strDstLanguage)

                ' After an "Unauthorized" reply, no further entries are sent; the text gathered so
                ' far is shown, reply included.
                If strRet.Contains("Unauthorized") Then Exit While

                i += 1
                If i > strSegArray.Length - 1 Then Exit While
                ' Two CRLFs follow each translated text except the last, leaving a blank line
                ' before the next block's number.
                strRet &= vbCrLf & vbCrLf
            End While
            strRetSum = strRet
            ' Invoke runs ShowTranslation on the UI thread and waits for it to finish, because
            ' this method runs on a worker thread and must not touch controls itself.
            Me.Invoke(D_ShowTranslation)
        End If
2:
    End Sub

    Private Sub BtToEn_Click(sender As Object, e As EventArgs) Handles BtToEn.Click
        ' The control values are copied into fields before the thread starts, because the worker
        ' reads strSrcSrt and strDstLanguage and never the controls.
        strSrcSrt = TxtSrt1.Text
        strDstLanguage = CombLanguage.Text
        Dim thdTranslate As New System.Threading.Thread(AddressOf DoTranslate)
        ' InitTranslate and the reset of strSrcLanguage happen before Start, so the worker detects
        ' the language again instead of reusing the last run's.
        InitTranslate()
        strSrcLanguage = Nothing    ' 仅第一次
        thdTranslate.Start()
    End Sub

    Private Sub BtToLeft_Click(sender As Object, e As EventArgs) Handles BtToLeft.Click
        ' Moving the result into the second box lets BtText, BtYouTube and merging work on it
        ' next.
        TxtSrt2.Text = TxtResult.Text
        TxtResult.Clear()
    End Sub

End Class
