Imports System.IO

''' <summary>
''' One test a job of the program, then the rules and error paths that Begin rests on.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' The single message Begin shows for any year outside the accepted range; the 2007 and 2017
    ''' cases below both expect this exact text.
    ''' </summary>
    Private Const YearMessage As String = "This utility can only be used for 2008, 2009, 2010, 2011, 2012, 2013, 2014, 2015 and 2016 submissions."

    ''' <summary>
    ''' Ui.Run sets the default instances back to Nothing after each scenario, so the first call in
    ''' a scenario gets a new window rather than one left over from an earlier test.
    ''' </summary>
    Private Shared Function MainWindow() As frmMain
        Return Global.Encryption_Utility.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>
    ''' The .enc path as frmMain builds it, joined with a backslash.
    ''' </summary>
    Private Shared Function EncFile(ByVal input As String, ByVal name As String) As String
        ' Uses a literal backslash instead of Path.Combine, so the expected path is the exact
        ' string the program builds, whatever separator the platform uses.
        Return Path.GetDirectoryName(input) & "\" & name
    End Function

    <Fact>
    Public Sub Start_OpensTheDefaultMainWindowAndItsExitButtonEndsTheProgram()
        ' Records the title, the status text and the menu and toolbar item counts once the window
        ' is shown. It then queues the Exit click with BeginInvoke, so the click runs after Shown
        ' returns and app.Run can end.
        Dim seen As String = Nothing
        Ui.Run(Sub()
                   Dim app As New Global.Encryption_Utility.My.MyApplication()
                   Dim main As frmMain = MainWindow()
                   AddHandler main.Shown, Sub()
                                              seen = String.Join("|", main.Text, main.tsStatusLbl.Text,
                                                                 main.msMainMenu.Items.Count, main.tsToolbar.Items.Count)
                                              main.BeginInvoke(New Action(AddressOf main.btnExit.PerformClick))
                                          End Sub
                   app.Run(New String() {})
               End Sub)
        ' The title, the status "Ready", two top-level menu items and four toolbar items, joined
        ' with "|".
        Assert.Equal("OBRIVO Encryption Utility|Ready|2|4", seen)
    End Sub

    <Fact>
    Public Sub Browse_PutsTheChosenDatFileInTheBoxAndCancelKeepsIt()
        ' A 2014 header that starts with "1", so the chosen file is one that Begin would accept.
        Dim chosen As String = Ui.DataFile(Ui.Hmda("2014"))
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   main.Show()
                   Dim filters As New List(Of String)
                   Dim pick As Action(Of Form) = Sub(dialog)
                                                     ' Keeps only controls whose type is exactly
                                                     ' ComboBox. The one whose text holds "*." is the
                                                     ' type filter, and the other is the file-name box
                                                     ' that receives the chosen path.
                                                     Dim boxes = dialog.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox))
                                                     filters.Add(boxes.First(Function(c) c.Text.Contains("*.")).Text)
                                                     boxes.First(Function(c) Not c.Text.Contains("*.")).Text = chosen
                                                     dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                                 End Sub
                   ' Nothing stands for the form's button, so one loop covers both the button and
                   ' the menu item. The box is cleared each time, so the assertion shows the
                   ' dialog filled it.
                   For Each browse As ToolStripItem In {Nothing, main.BrowseToolStripMenuItem}
                       main.tbInputFile.Text = ""
                       ' The answer is registered before the click because the dialog is modal:
                       ' PerformClick returns only after the timer's tick has answered it.
                       Ui.OnNextDialog("DialogForm", pick)
                       If browse Is Nothing Then main.btnBrowse.PerformClick() Else browse.PerformClick()
                       Assert.Equal(chosen, main.tbInputFile.Text)
                   Next
                   Ui.OnNextDialog("DialogForm", Sub(dialog) dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick())
                   main.tsbBrowse.PerformClick()
                   Assert.Equal(chosen, main.tbInputFile.Text)
                   ' Two entries, because only the two Open runs record a filter; the Cancel run
                   ' adds none.
                   Assert.Equal({"OBRIVO Data File (*.dat)", "OBRIVO Data File (*.dat)"}, filters)
               End Sub)
    End Sub

    <Fact>
    Public Sub Encrypt_WritesTheEncFileBesideTheInputThatDecryptsBackToItAndShowsAFailureInstead()
        Dim input As String = Ui.DataFile(Ui.Hmda("2014"))
        ' Set while the completion dialog is up. It is true only if Begin, the input box and the
        ' toolbar are all disabled at that moment.
        Dim busy As Boolean
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   Ui.Encrypt(input, AddressOf main.btnBegin.PerformClick,
                              Sub(dialog) busy = Not (main.btnBegin.Enabled Or main.tbInputFile.Enabled Or main.tsToolbar.Enabled))
                   ' After the dialog closes with OK, the status text is back to "Ready".
                   Assert.Equal("Ready", main.tsStatusLbl.Text)
               End Sub)
        Assert.True(busy)
        ' The expected name comes from the header: kind letter, ID at offset 1, agency at 11 and
        ' year at 25. For example "1", "0000012345", "7" and "2014" give H0000012345_7_2014x.enc.
        Assert.Equal(File.ReadAllBytes(input), Ui.Decrypt(EncFile(input, "H0000012345_7_2014x.enc")))

        ' A folder in the .enc file's place can't be written to: the error shows, the completion dialog doesn't.
        Dim blocked As String = Ui.DataFile(Ui.Hmda("2014"))
        ' A directory at the output path makes opening it for writing fail, so Encrypt returns
        ' False instead of writing a file.
        Directory.CreateDirectory(EncFile(blocked, "H0000012345_7_2014x.enc"))
        Dim message As String = Nothing, completed As Boolean
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   ' If the completion dialog does show, it is marked and closed with OK, so a
                   ' wrong result fails the assertion instead of leaving a window open.
                   Dim dialog As frmComplete = Global.Encryption_Utility.My.MyProject.Forms.frmComplete
                   AddHandler dialog.Shown, Sub()
                                                completed = True
                                                dialog.BeginInvoke(New Action(AddressOf dialog.btnOK.PerformClick))
                                            End Sub
                   main.Show()
                   main.tbInputFile.Text = blocked
                   Ui.OnNextDialog("MessageBoxForm", Sub(box)
                                                         message = Ui.MessageOf(box)
                                                         box.Close()
                                                     End Sub)
                   main.btnBegin.PerformClick()
                   ' Waits for both the error text and a re-enabled Begin button, so the
                   ' assertions run only after the worker has finished.
                   Ui.WaitUntil(Function() message IsNot Nothing AndAlso main.btnBegin.Enabled)
               End Sub)
        Assert.Equal("There was an error encrypting the file.", message)
        Assert.False(completed)
    End Sub

    <Fact>
    Public Sub Encrypt_StepsTheBarOncePerMillionBytes()
        ' The body is 2,100,000 bytes plus a 266-character header and CRLF, 2,100,268 bytes in
        ' all. With ChunkSize 1,000,000, the reads return 1,000,000, then 1,000,000, then 100,268,
        ' then 0, which gives three ReportProgress calls.
        Dim input As String = Ui.DataFile(Ui.Cra("2012"), 2100000)
        Dim steps As Integer
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   AddHandler main.BackgroundWorker1.ProgressChanged, Sub() steps += 1
                   ' Starts the run from the menu item so that this path is covered too.
                   Ui.Encrypt(input, AddressOf main.BeginToolStripMenuItem.PerformClick)
               End Sub)
        Assert.Equal(3, steps)
        Assert.Equal(File.ReadAllBytes(input), Ui.Decrypt(EncFile(input, "C0000067890_2_2012x.enc")))
    End Sub

    <Fact>
    Public Sub Begin_RejectsAnEmptyBoxAYearOutside2008To2016AndAnotherFirstCharacter()
        Dim otherKind As (Integer, String)() = Ui.Hmda("2014")
        ' Hmda returns a new array on each call, so changing the first character to "2" affects
        ' only this copy.
        otherKind(0) = (0, "2")
        ' The cases are an empty path, years just below and just above the range on both kinds of
        ' header, and a first character that is neither "1" nor "3".
        Dim cases As (String, String)() = {("", "You must specify a file to encrypt."),
                                           (Ui.DataFile(Ui.Hmda("2007")), YearMessage),
                                           (Ui.DataFile(Ui.Cra("2017")), YearMessage),
                                           (Ui.DataFile(otherKind), "The file selected does not seem to be a valid submission file.")}
        Dim messages As New List(Of String)
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   main.Show()
                   For Each rejected In cases
                       ' A new answer is needed for each case because each timer stops after it
                       ' handles one box.
                       Ui.OnNextDialog("MessageBoxForm", Sub(box)
                                                             messages.Add(Ui.MessageOf(box))
                                                             box.Close()
                                                         End Sub)
                       main.tbInputFile.Text = rejected.Item1
                       main.btnBegin.PerformClick()
                       ' Every rejection happens before the worker starts, so it must not be busy.
                       Assert.False(main.BackgroundWorker1.IsBusy)
                   Next
               End Sub)
        Assert.Equal(cases.Select(Function(c) c.Item2), messages)
        ' The empty-path case has no folder. Every other file sits alone in a fresh random folder,
        ' so any .enc file there would have come from this run.
        For Each rejected In cases.Skip(1)
            Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(rejected.Item1), "*.enc"))
        Next
    End Sub

    <Fact>
    Public Sub Begin_AsksBeforeOverwritingAndNoKeepsTheOldFile()
        Dim input As String = Ui.DataFile(Ui.Hmda("2016"))
        Dim output As String = EncFile(input, "H0000012345_7_2016x.enc")
        ' Known content shows whether the file was later replaced.
        File.WriteAllText(output, "old")
        Dim question As String = Nothing
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   main.Show()
                   main.tbInputFile.Text = input
                   Ui.OnNextDialog("MessageBoxForm", Sub(box)
                                                         question = Ui.MessageOf(box)
                                                         ' Setting DialogResult on a modal form closes it, so
                                                         ' the prompt returns No.
                                                         box.DialogResult = DialogResult.No
                                                     End Sub)
                   main.tsbBegin.PerformClick()
                   Assert.False(main.BackgroundWorker1.IsBusy)
                   Assert.Equal("old", File.ReadAllText(output))

                   ' The second click gets Yes to the same prompt, and Ui.Encrypt then waits for
                   ' the completion dialog.
                   Ui.OnNextDialog("MessageBoxForm", Sub(box) box.DialogResult = DialogResult.Yes)
                   Ui.Encrypt(input, AddressOf main.tsbBegin.PerformClick)
               End Sub)
        ' The prompt shows the full output path followed by the question.
        Assert.Equal(output & " already exists. Do you wish to overwrite?", question)
        Assert.Equal(File.ReadAllBytes(input), Ui.Decrypt(output))
    End Sub

    <Fact>
    Public Sub CompletionDialog_ShowsTheEmailStepsBuiltFromEachHeader()
        Dim hmdaInput As String = Ui.DataFile(Ui.Hmda("2014"))
        Dim craInput As String = Ui.DataFile(Ui.Cra("2009"))
        Dim hmdaText As String = Nothing, craText As String = Nothing
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   ' Both runs share one scenario, so they reuse the same main window and
                   ' completion dialog instances.
                   hmdaText = Ui.Encrypt(hmdaInput, AddressOf main.btnBegin.PerformClick)
                   craText = Ui.Encrypt(craInput, AddressOf main.btnBegin.PerformClick)
               End Sub)
        ' The HMDA text quotes header fields after a tab: tax ID from offset 29, LAR count from
        ' 39, name from 46, and contact name and phone from 260 and 290.
        For Each expected In {EncFile(hmdaInput, "H0000012345_7_2014x.enc"), "to hmdasub@regulator.example", "Attach the HMDA submission file",
                              "Respondent ID" & vbTab & "0000012345", "Agency Code" & vbTab & "7", "Respondent Name" & vbTab & "First Test Bank",
                              "Tax ID" & vbTab & vbTab & "12-3456789", "Contact Name" & vbTab & "Jane Doe", "Contact Phone" & vbTab & "555-555-0199",
                              "Total LAR Count" & vbTab & "0000042", "2014 HMDA, 0000012345, 7.", "(HRID_Agency_Year.ENC)", "7)"}
            Assert.Contains(expected, hmdaText)
        Next
        ' Before 2010 the CRA tax ID stands at 235.
        For Each expected In {EncFile(craInput, "C0000067890_2_2009x.enc"), "to crasub@regulator.example", "Respondent Name" & vbTab & "Second Test Bank",
                              "Tax ID" & vbTab & vbTab & "11-1111111", "Contact Name" & vbTab & "John Roe", "Contact Phone" & vbTab & "555-555-0123",
                              "2009 CRA, 0000067890, 2.", "click on the HELP button"}
            Assert.Contains(expected, craText)
        Next
        ' Only the HMDA text carries a LAR count line.
        Assert.DoesNotContain("Total LAR Count", craText)
    End Sub

    <Fact>
    Public Sub Print_PrintsTheDialogTextOverMoreThanOnePage()
        Dim printed As String = Path.Combine(Path.GetTempPath(), "Encryption Utility.txt")
        ' The stub printer writes to this file. Deleting it first ensures that the file read
        ' afterwards comes from this run.
        File.Delete(printed)
        Dim text As String = Nothing
        Ui.Run(Sub() text = Ui.Encrypt(Ui.DataFile(Ui.Hmda("2014")), Sub() MainWindow().btnBegin.PerformClick(),
                                       Sub(dialog) dialog.btnPrint.PerformClick()))
        ' Each page except the last keeps the newline written before its form feed. Joining the
        ' split pieces therefore gives the lines joined by newlines again, which should equal the
        ' dialog text.
        Dim pages As String() = File.ReadAllText(printed).Split(vbFormFeed.ToCharArray())
        ' More than one page means the text ran past the stub's 60 lines per page.
        Assert.True(pages.Length > 1)
        Assert.Equal(text, String.Concat(pages))
    End Sub

    <Fact>
    Public Sub OpenFolder_HandsTheEncFilesFolderToExplorer()
        Dim input As String = Ui.DataFile(Ui.Hmda("2014"))
        ' An explorer.exe of the test's own, first on PATH, notes the folder it was given.
        Dim bin As String = Path.GetDirectoryName(Ui.DataFile(Ui.Hmda("2014")))
        Dim shownFolder As String = Path.Combine(bin, "shown.txt")
        ' bin is a fresh folder from a second DataFile call. The script saves its first argument
        ' in shown.txt, and chmod makes it executable.
        File.WriteAllText(Path.Combine(bin, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & shownFolder & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(bin, "explorer.exe") & """").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Prepending bin to PATH lets the program find this script first when Open launches
        ' explorer. The Finally block restores PATH so that later tests are unaffected.
        Environment.SetEnvironmentVariable("PATH", bin & Path.PathSeparator & oldPath)
        Try
            Ui.Run(Sub()
                       Ui.Encrypt(input, Sub() MainWindow().btnBegin.PerformClick(), Sub(dialog) dialog.btnOpen.PerformClick())
                       ' The launch does not block the test, so it pumps messages until the script
                       ' has written its file.
                       Ui.WaitUntil(Function() File.Exists(shownFolder))
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
        ' Trim removes the newline that echo adds.
        Assert.Equal(Path.GetDirectoryName(input), File.ReadAllText(shownFolder).Trim())
    End Sub

    <Fact>
    Public Sub Help_FileBesideTheProgramHoldsTheContentsTheIndexAndTheEmailTopic()
        Dim chm As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Encryp.chm")
        Dim unpacked As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The .chm is unpacked into a fresh temp folder. Redirecting output requires
        ' UseShellExecute False.
        Process.Start(New ProcessStartInfo("extract_chmLib", """" & chm & """ """ & unpacked & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}).WaitForExit()
        Dim topics As String() = {"EncrypUsing_the_Encryption_Utility.htm", "EncrypWhat_is_my_regulatory_agencys_In.htm"}
        For Each sitemap In {"Encryp.hhc", "Encryp.hhk"}
            Dim text As String = File.ReadAllText(Path.Combine(unpacked, sitemap))
            ' Both the contents (.hhc) and the index (.hhk) must point to each topic through its
            ' Local value.
            Assert.All(topics, Sub(topic) Assert.Contains("""Local"" value=""" & topic & """", text))
        Next
        ' The second topic is the email topic, and it must list both submission addresses.
        Dim emailTopic As String = File.ReadAllText(Path.Combine(unpacked, topics(1)))
        Assert.Contains("hmdasub@regulator.example", emailTopic)
        Assert.Contains("crasub@regulator.example", emailTopic)
    End Sub

    <Fact>
    Public Sub About_ShowsTheProgramsNameAndVersionAndOKClosesIt()
        Dim seen As String = Nothing
        Ui.Run(Sub()
                   Dim main As frmMain = MainWindow()
                   Dim about As frmAbout = Global.Encryption_Utility.My.MyProject.Forms.frmAbout
                   main.Show()
                   AddHandler about.Shown, Sub()
                                               ' Records the labels when the box is shown, then
                                               ' queues OK so it closes after Shown returns.
                                               seen = about.lblProductName.Text & "|" & about.lblVersion.Text
                                               about.BeginInvoke(New Action(AddressOf about.btnOK.PerformClick))
                                           End Sub
                   main.AboutToolStripMenuItem.PerformClick()
                   ' Checked right after the click: the About box must already be closed, and the
                   ' main window must be visible with its menu enabled.
                   Assert.False(about.Visible)
                   Assert.True(main.Visible And main.msMainMenu.Enabled)
               End Sub)
        ' The version is read from the program's own assembly, the same source frmAbout uses
        ' through My.Application.Info.
        Assert.Equal("OBRIVO Encryption Utility|Version " & GetType(frmMain).Assembly.GetName().Version.ToString(), seen)
    End Sub

    <Fact>
    Public Sub Exit_MenuAndToolbarCloseTheMainWindow()
        Ui.Run(Sub()
                   ' MainWindow is called on each pass because the first exit disposes the default
                   ' instance, and the My.Forms property then creates a new one.
                   For Each exitItem In New Func(Of frmMain, ToolStripItem)() {Function(m) m.ExitToolStripMenuItem, Function(m) m.tsbExit}
                       Dim main As frmMain = MainWindow()
                       main.Show()
                       exitItem(main).PerformClick()
                       ' Exit must close the window, and closing a form shown with Show disposes
                       ' it.
                       Assert.True(main.IsDisposed)
                   Next
               End Sub)
    End Sub

End Class
