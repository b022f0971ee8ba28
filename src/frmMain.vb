Public Class frmMain
    Dim fileName As String
    Friend newFileName As String

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click, BrowseToolStripMenuItem.Click, tsbBrowse.Click
        Dim ofd As New OpenFileDialog
        Dim dlgResults As DialogResult

        'Configure dialog
        ofd.Filter = "OBRIVO Data File (*.dat)|*.dat"
        ofd.Multiselect = False
        ofd.RestoreDirectory = True
        ofd.Title = "Select an OBRIVO .dat file to open:"
        dlgResults = ofd.ShowDialog

        ' Cancelling keeps any path already in the text box.
        If dlgResults = Windows.Forms.DialogResult.Cancel Then _
            Exit Sub

        'Assign selected file in dialog to field
        tbInputFile.Text = ofd.FileName

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click, ExitToolStripMenuItem.Click, tsbExit.Click
        Close()
    End Sub

    Private Sub btnBegin_Click(sender As Object, e As EventArgs) Handles btnBegin.Click, BeginToolStripMenuItem.Click, tsbBegin.Click
        ' Only an empty box is rejected here. A path that does not exist fails when the file is
        ' opened.
        If tbInputFile.Text.Length = 0 Then
            MessageBox.Show("You must specify a file to encrypt.", "E R R O R", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'The encryption will run in seperate thread from user interface
        fileName = tbInputFile.Text

        ' The file is opened here only for its first line and its length. It is closed before the
        ' worker starts.
        Dim fileIn As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim streamIn As New IO.StreamReader(fileIn)

        ' Padding to 380 keeps every Substring below in range on a short header line. The furthest
        ' read is 290 + 12 = 302. An empty file reads as a blank line.
        Dim header As String = If(streamIn.ReadLine, "").PadRight(380)
        Dim filesize As Integer = fileIn.Length
        fileIn.Close()

        'This sub routine will check user  and make sure we are only encrypting files from 2008-2016
        If header.Substring(25, 4) < "2008" Or header.Substring(25, 4) >= "2017" Then
            MessageBox.Show("This utility can only be used for 2008, 2009, 2010, 2011, 2012, 2013, 2014, 2015 and 2016 submissions.", "E R R O R", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'This sub routine will check user selection of file for encryption. If they don't upload the right file and hit encrypt this sub routine will skip over the problem.
        Dim hmdaOrCRA As String
        'The below code is referring to the data file record break
        hmdaOrCRA = header(0)
        ' The first character of the header picks the record layout. "1" uses the HMDA offsets and
        ' "3" uses the CRA offsets, and the two share only the rid, agency and year positions.
        Select Case hmdaOrCRA
            Case "1"
                newFileName = "H"
                frmComplete.HMDAorCRA = "HMDA"
                frmComplete.year = header.Substring(25, 4)
                frmComplete.rid = header.Substring(1, 10)
                frmComplete.agencyCode = header.Substring(11, 1)
                frmComplete.instName = header.Substring(46, 30).Trim
                frmComplete.taxID = header.Substring(29, 10)
                frmComplete.contactName = header.Substring(260, 30).Trim
                frmComplete.contactPhone = header.Substring(290, 12)
                frmComplete.numLoans = header.Substring(39, 7)
            Case "3"
                newFileName = "C"
                frmComplete.HMDAorCRA = "CRA"
                frmComplete.year = header.Substring(25, 4)
                frmComplete.rid = header.Substring(1, 10)
                frmComplete.agencyCode = header.Substring(11, 1)
                frmComplete.instName = header.Substring(29, 30).Trim
                ' In the CRA header the tax ID moves from 235 to 256 from 2010 on. The years
                ' compare as four-digit strings.
                If header.Substring(25, 4) < "2010" Then
                    frmComplete.taxID = header.Substring(235, 10)
                Else
                    frmComplete.taxID = header.Substring(256, 10)
                End If
                frmComplete.contactName = header.Substring(136, 30).Trim
                frmComplete.contactPhone = header.Substring(166, 12)
                frmComplete.numLoans = header.Substring(206, 7)
            Case Else
                MessageBox.Show("The file selected does not seem to be a valid submission file.", "E R R O R", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        'The input is verified - proceed to encrypt file
        newFileName = newFileName & frmComplete.rid & "_" & frmComplete.agencyCode & "_" & frmComplete.year & "x.enc"

        'Move .enc file to same folder as .dat
        If IO.Path.GetDirectoryName(fileName).EndsWith("\") Then
            ' For a root folder, GetDirectoryName already ends in a backslash, so no second one is
            ' added. For example, C:\data\a.dat with rid 0000012345, agency 1 and year 2014 gives
            ' C:\data\H0000012345_1_2014x.enc.
            newFileName = IO.Path.GetDirectoryName(fileName) & newFileName
        Else
            newFileName = IO.Path.GetDirectoryName(fileName) & "\" & newFileName
        End If

        'This sub routine will check user selection of file for encryption. 
        'If the .enc file already exist, it will inform user about replacing the file or cancel out
        If IO.File.Exists(newFileName) Then
            Dim warningResult As DialogResult = MessageBox.Show(newFileName & " already exists. Do you wish to overwrite?", "W A R N I N G", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Answering No starts nothing, and the existing file is left untouched.
            If warningResult = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' The quotient is rounded when it is stored in the Integer Maximum, so 2,500,000 /
        ' 1,000,000 gives 2.5, which is stored as 2. Each progress report adds one step, so the
        ' bar fills by chunk count, not by percentage.
        ToolStripProgressBar1.Maximum = filesize / classEncryptor.ChunkSize
        ToolStripProgressBar1.Enabled = True
        tsStatusLbl.Text = "Encrypting..."

        ' Inputs stay disabled until RunWorkerCompleted. A second Begin would call RunWorkerAsync
        ' while the worker is busy, and the worker reads fileName and newFileName as they are.
        btnBegin.Enabled = False
        btnBrowse.Enabled = False
        tbInputFile.Enabled = False
        tsToolbar.Enabled = False
        MainMenuStrip.Enabled = False

        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub tsbHelpContents_Click(sender As Object, e As EventArgs) Handles tsbHelpContents.Click
        Help.ShowHelp(Me, Application.StartupPath & "\Encryp.chm", HelpNavigator.TableOfContents)
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

        'This will call the encryption class to write and encrypt the file
        Dim returnValue As Boolean = classEncryptor.Encrypt(fileName, newFileName, worker)

        'Display error message if returned false
        If returnValue = False Then
            MessageBox.Show("There was an error encrypting the file.", "E R R O R", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        e.Result = returnValue

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' This runs on the UI thread. The completion dialog is shown only when the file was
        ' encrypted, and the controls are enabled again only after it closes. A False result has
        ' had its message from DoWork; an exception from DoWork gets the same message here.
        If e.Error IsNot Nothing Then
            MessageBox.Show("There was an error encrypting the file.", "E R R O R", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf e.Result Then
            frmComplete.ShowDialog(Me)
        End If

        tsStatusLbl.Text = "Ready"
        ToolStripProgressBar1.Value = 0

        btnBegin.Enabled = True
        btnBrowse.Enabled = True
        tbInputFile.Enabled = True
        tsToolbar.Enabled = True
        MainMenuStrip.Enabled = True

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' Step is 1, so ReportProgress values are ignored and only the number of calls counts.
        ToolStripProgressBar1.PerformStep()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContentsToolStripMenuItem.Click
        Help.ShowHelp(Me, Application.StartupPath & "\Encryp.chm", HelpNavigator.TableOfContents)
    End Sub

    Private Sub SearchForHelpOnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SearchForHelpOnToolStripMenuItem.Click
        Help.ShowHelp(Me, Application.StartupPath & "\Encryp.chm", HelpNavigator.KeywordIndex)
    End Sub

    Private Sub WhereToSendEmailToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WhereToSendEmailToolStripMenuItem.Click
        Help.ShowHelp(Me, Application.StartupPath & "\Encryp.chm", HelpNavigator.Topic, "EncrypWhat_is_my_regulatory_agencys_In.htm")
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub
End Class
