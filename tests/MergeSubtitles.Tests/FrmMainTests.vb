' The form is driven as the program joins it: shown, its panes filled, its buttons clicked.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The constructor shows a new FrmMain and Dispose closes it, so each test starts from a fresh
''' form; tests run one at a time because they share the clipboard, My.Settings and the open forms.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' Two SRT blocks of one text line each, with no trailing line break; tests make variants with
    ''' Replace, so "Hello", "World" and "01,000" must each occur only once.
    ''' </summary>
    Const strSrt As String = "1" & vbCrLf & "00:00:01,000 --> 00:00:04,000" & vbCrLf & "Hello" & vbCrLf & vbCrLf &
                             "2" & vbCrLf & "00:00:05,500 --> 00:00:06,000" & vbCrLf & "World"
    Private ReadOnly frm As New FrmMain

    Public Sub New()
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
    End Sub

    <Fact>
    Sub Load_SetsIconLanguageAndLinks()
        Dim msForm As New IO.MemoryStream, msRope As New IO.MemoryStream
        frm.Icon.Save(msForm)
        My.Resources.Rope.Save(msRope)
        ' The icon and the Rope resource are compared as the bytes they write when saved.
        Assert.Equal(msRope.ToArray, msForm.ToArray)
        Assert.Equal("en", frm.CombLanguage.Text)
        For Each lnk As LinkLabel In {frm.LinkYoutube, frm.LinkTwitter, frm.Linkpixabay}
            ' Each link carries its target in the data of its first link, and that target must
            ' begin with the https scheme.
            Assert.StartsWith("https://", CStr(lnk.Links(0).LinkData))
        Next
    End Sub

    <Fact>
    Sub Format_PutsTextOfBlockOnOneLine()
        ' Block 1 gets two text lines and every blank line is removed, so Format must join the
        ' lines and also restore the blank line after each block, the last block included.
        frm.TxtSrt1.Text = strSrt.Replace("Hello", "Hello" & vbCrLf & "there").Replace(vbCrLf & vbCrLf, vbCrLf)
        frm.BtFormatSRT1.PerformClick()
        Assert.Equal(strSrt.Replace("Hello", "Hello there") & vbCrLf & vbCrLf, frm.TxtSrt1.Text)
    End Sub

    <Fact>
    Sub Merge_PutsPane2TextUnderPane1Text()
        Dim strMerged As String = strSrt.Replace("Hello", "Hello" & vbCrLf & "你好").Replace("World", "World" & vbCrLf & "世界")
        Dim strSrt2 As String = strSrt.Replace("Hello", "你好").Replace("World", "世界")
        frm.TxtSrt1.Text = strSrt
        frm.TxtSrt2.Text = strSrt2
        frm.BtMerge.PerformClick()
        Assert.Equal(strMerged, frm.TxtResult.Text)
        frm.TxtSrt2.Clear()
        frm.BtMerge.PerformClick()
        ' When pane 2 is empty, merging leaves the previous result in place.
        Assert.Equal(strMerged, frm.TxtResult.Text)
        ' A block of two text lines in pane 1, and an index line with no block after it
        frm.TxtSrt1.Text = strSrt.Replace("Hello", "Hello" & vbCrLf & "there") & vbCrLf & vbCrLf & "3"
        frm.TxtSrt2.Text = strSrt2
        frm.BtMerge.PerformClick()
        ' The two text lines of block 1 are joined before the pane 2 line goes under them, and the
        ' lone index line "3" comes through with a line break after it.
        Assert.Equal(strMerged.Replace("Hello", "Hello there") & vbCrLf & vbCrLf & "3" & vbCrLf, frm.TxtResult.Text)
    End Sub

    <Fact>
    Sub Text_KeepsOnlyTextLines()
        frm.TxtSrt2.Text = strSrt
        frm.BtText.PerformClick()
        ' Only the text lines remain, joined by CRLF with no break after the last.
        Assert.Equal("Hello" & vbCrLf & "World", frm.TxtResult.Text)
    End Sub

    <Fact>
    Sub YouTube_GivesTimestampsAndText()
        ' Each start time is cut to whole seconds, so 00:00:05,500 becomes 00:00:05, and blocks
        ' are separated by a blank line.
        Dim strYouTube As String = "00:00:01" & vbCrLf & "Hello" & vbCrLf & vbCrLf & "00:00:05" & vbCrLf & "World"
        frm.TxtSrt2.Text = strSrt
        frm.BtYouTube.PerformClick()
        Assert.Equal(strYouTube, frm.TxtResult.Text)
        ' An index line with text and no timing, then one with nothing after it: clicked on another
        ' thread, so that a hang fails the test
        frm.TxtSrt2.Text = strSrt & vbCrLf & vbCrLf & "3" & vbCrLf & "No timing" & vbCrLf & vbCrLf & "4"
        Dim thdClick As New Threading.Thread(Sub() frm.BtYouTube.PerformClick()) With {.IsBackground = True}
        thdClick.Start()
        ' Join waits at most 10000 ms and returns False if the click has not returned by then.
        Assert.True(thdClick.Join(10000))
        ' The two extra index lines add only a blank line to the result.
        Assert.Equal(strYouTube & vbCrLf & vbCrLf, frm.TxtResult.Text)
    End Sub

    <Fact>
    Sub Check_SelectsRepeatedTiming()
        frm.TxtResult.Text = "00:00:01" & vbCrLf & "A" & vbCrLf & vbCrLf & "00:00:05" & vbCrLf & "B" & vbCrLf & vbCrLf & "00:00:05" & vbCrLf & "C"
        frm.BtCheck.PerformClick()
        ' The first repeated "00:00:05" is selected: "00:00:01" plus CRLF is 10 characters, "A"
        ' plus CRLF makes 13, and the blank line makes 15, where the 8-character timing starts.
        Assert.Equal(15, frm.TxtResult.SelectionStart)
        Assert.Equal(8, frm.TxtResult.SelectionLength)
    End Sub

    ' Clicks the button, and saves as the given file in the Save dialog that it shows
    Private Sub ClickAndSaveAs(btn As Button, strFile As String)
        Dim tmrSave As New Timer With {.Interval = 300}
        AddHandler tmrSave.Tick, Sub()
                                     ' While only the main form is open the Save dialog has not
                                     ' appeared yet, so the timer checks again every 300 ms.
                                     If Application.OpenForms.Count = 1 Then Exit Sub
                                     tmrSave.Stop()
                                     Dim frmSave As Form = Application.OpenForms(1)
                                     For Each ctl As Control In frmSave.Controls
                                         ' The empty combo box is taken to be the file name box.
                                         If TypeOf ctl Is ComboBox AndAlso ctl.Text = "" Then ctl.Text = strFile
                                     Next
                                     frmSave.AcceptButton.PerformClick()
                                 End Sub
        tmrSave.Start()
        ' PerformClick blocks while the modal dialog runs, and the timer still ticks inside the
        ' dialog's message loop.
        btn.PerformClick()
    End Sub

    <Fact>
    Sub Bcc_SavesCaptionsWithSecondsAndEscapedText()
        ' German culture writes 1,5, so the expected 1.5 shows that the seconds are written
        ' culture-invariantly.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".bcc")
        ' A block of two text lines, and an index line with no block after it
        frm.TxtSrt1.Text = strSrt.Replace("01,000", "01,500").Replace("Hello", "Say ""hi""" & vbCrLf & "there") & vbCrLf & vbCrLf & "3"
        ClickAndSaveAs(frm.BtBcc, strFile)
        Assert.EndsWith("""body"":[{""from"":1.5,""to"":4,""location"":2,""content"":""Say \""hi\"" there""},{""from"":5.5,""to"":6,""location"":2,""content"":""World""}]}",
                        IO.File.ReadAllText(strFile))
        IO.File.Delete(strFile)
    End Sub

    <Fact>
    Sub SwapAndToLeft_MoveText()
        frm.TxtSrt1.Text = "one"
        frm.TxtSrt2.Text = "two"
        frm.BtSwap.PerformClick()
        Assert.Equal({"two", "one"}, {frm.TxtSrt1.Text, frm.TxtSrt2.Text})
        frm.TxtResult.Text = "three"
        frm.BtToLeft.PerformClick()
        ' Moving left puts the result into pane 2 and empties the result pane.
        Assert.Equal({"three", ""}, {frm.TxtSrt2.Text, frm.TxtResult.Text})
    End Sub

    <Fact>
    Sub Copy_PutsPaneOnClipboard()
        frm.TxtResult.Text = strSrt
        frm.BtCopyResult.PerformClick()
        Assert.Equal(strSrt, Clipboard.GetText())
    End Sub

    <Fact>
    Sub Pane_TurnsLoneLineFeedsIntoCrLf()
        frm.TxtSrt1.Text = strSrt.Replace(vbCrLf, vbLf)
        ' No button is clicked: setting the pane's text is enough to turn each lone LF into CRLF.
        Assert.Equal(strSrt, frm.TxtSrt1.Text)
    End Sub

    <Fact>
    Sub GetFileType_TellsSrtFromYouTube()
        Assert.Equal(FileType.srt, GetFileType(strSrt))
        ' Text with no "-->" is taken as the YouTube layout.
        Assert.Equal(FileType.txt, GetFileType("00:00:01" & vbCrLf & "Hello"))
    End Sub

    <Fact>
    Sub FindNext_SelectsNextMatchIgnoringCase()
        frm.TxtSrt1.Text = "one two One two"
        ' Ctrl+F in the pane, as the key handler gets it
        GetType(FrmMain).GetMethod("TxtBox_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(frm, {frm.TxtSrt1, New KeyEventArgs(Keys.Control Or Keys.F)})
        ' After Ctrl+F, the default DialogFind instance searches TxtSrt1.
        My.Forms.DialogFind.TxtFind.Text = "one"
        My.Forms.DialogFind.BtFindNext.PerformClick()
        Assert.Equal({0, 3}, {frm.TxtSrt1.SelectionStart, frm.TxtSrt1.SelectionLength})
        My.Forms.DialogFind.BtFindNext.PerformClick()
        ' The second search starts at 0 + 3 = 3, so it finds "One" at 8 even though that match is
        ' capitalized.
        Assert.Equal({8, 3}, {frm.TxtSrt1.SelectionStart, frm.TxtSrt1.SelectionLength})
    End Sub

    ' Points the settings at a free loopback port, and starts the stand-in there when asked
    Private Function PointAtService(bolStart As Boolean) As Process
        ' Port 0 lets the system choose a free port, which is read and then released so that the
        ' service can bind to it.
        Dim tcpFree As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tcpFree.Start()
        My.Settings("TranslateUrl") = "http://127.0.0.1:" & CType(tcpFree.LocalEndpoint, Net.IPEndPoint).Port & "/"
        tcpFree.Stop()
        My.Settings("AppId") = "testid"
        My.Settings("AppKey") = "testkey"
        ' With nothing listening on that port, each request fails to connect.
        If Not bolStart Then Return Nothing
        Dim prcService As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TranslateService.exe") & """ " &
            My.Settings.TranslateUrl & " testid testkey") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        ' Reading the first output line waits until the service prints that it is listening, so no
        ' request is sent too early.
        prcService.StandardOutput.ReadLine()
        Return prcService
    End Function

    ' Clicks Translate and waits, at most the given seconds, for pane 2 to change
    Private Sub Translate(strText As String, intSeconds As Integer)
        frm.TxtSrt1.Text = strText
        frm.TxtSrt2.Text = "old"
        frm.BtToEn.PerformClick()
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        While frm.TxtSrt2.Text = "old" AndAlso Now < dtEnd
            ' DoEvents lets the form handle the update of pane 2 while this thread waits for the
            ' change or the deadline.
            Application.DoEvents()
        End While
    End Sub

    <Fact>
    Sub Translate_ShowsTranslationOrServiceError()
        Dim prcService As Process = PointAtService(True)
        Try
            Translate(strSrt.Replace("Hello", "你好").Replace("World", "世界"), 20)
            ' Each translated line is marked with the target language, the timing lines are kept,
            ' and the text stays black.
            Assert.Equal(strSrt.Replace("Hello", "[en] 你好").Replace("World", "[en] 世界"), frm.TxtSrt2.Text)
            Assert.Equal(Color.Black, frm.TxtSrt2.ForeColor)
            ' After a translation, the window title ends with the app id in parentheses.
            Assert.EndsWith("(testid)", frm.Text)
            ' Pane 1 ends with an index line with no block after it
            Translate(strSrt & vbCrLf & vbCrLf & "3", 20)
            ' The lone index line "3" is kept, followed by CRLF.
            Assert.Equal(strSrt.Replace("Hello", "[en] Hello").Replace("World", "[en] World") & vbCrLf & vbCrLf & "3" & vbCrLf, frm.TxtSrt2.Text)
            Translate(strSrt.Replace("Hello", "♪ ♪"), 20)
            ' "♪ ♪" has no letters, so language detection fails with code 54009, which is shown in
            ' red in pane 2.
            Assert.StartsWith("54009", frm.TxtSrt2.Text)
            Assert.Equal(Color.Red, frm.TxtSrt2.ForeColor)
            ' With a key that differs from the service's, the sign no longer matches and the reply
            ' is "Unauthorized user".
            My.Settings("AppKey") = "wrongkey"
            Translate(strSrt, 20)
            Assert.Contains("Unauthorized", frm.TxtSrt2.Text)
            Assert.Equal(Color.Red, frm.TxtSrt2.ForeColor)
        Finally
            ' An empty input line ends the service's Console.ReadLine wait, so the process stops
            ' listening and exits.
            prcService.StandardInput.WriteLine()
            prcService.WaitForExit()
        End Try
    End Sub

    <Fact>
    Sub Translate_WithNoServiceKeepsPane2()
        PointAtService(False)
        Translate(strSrt, 3)
        ' The connection fails, so pane 2 still holds "old" after 3 seconds.
        Assert.Equal("old", frm.TxtSrt2.Text)
        ' The test host swallows the worker thread's exceptions: its run again, on this thread
        GetType(FrmMain).GetMethod("DoTranslate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
    End Sub

End Class
