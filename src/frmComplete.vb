''' <summary>
''' Shows the final instructions for e-mailing an encrypted submission file. The caller fills the
''' Friend fields, and when the form is first shown the Shown handler builds one long instruction
''' text in msg and puts it in msgArea. The wording depends on HMDAorCRA, which picks the
''' destination mailbox, whether a loan count line appears and which closing section is added. The
''' Print button sends the same msg text through an ActiveReports report, so all instruction wording
''' lives only in the Shown handler. The other buttons open the help file, open the folder holding
''' frmMain.newFileName, or close the form.
''' </summary>
Public Class frmComplete

    ''' <summary>
    ''' Holds the text built in the Shown handler so btnPrint_Click can print exactly what is
    ''' displayed; it stays Nothing until Shown has run.
    ''' </summary>
    Private msg As String     'global variable to allow for subs to use

    ''' <summary>
    ''' Expected to be "HMDA" or "CRA"; it drives every branch in the Shown handler and is copied
    ''' into the message and the subject line.
    ''' </summary>
    Friend HMDAorCRA As String
    Friend year As String
    Friend rid As String
    Friend agencyCode As String
    Friend instName As String
    Friend taxID As String
    Friend contactName As String
    Friend contactPhone As String
    Friend numLoans As String


    ''' <summary>
    ''' Runs once, when the form first appears, so the Friend fields must be set before Show is
    ''' called; changing them later does not update msgArea or the printed text.
    ''' </summary>
    Private Sub frmComplete_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        msg = "The encrypted file has been successfully prepared for submission over the Internet. The path to locate the encrypted file for submission is:" &
            Environment.NewLine
        ' frmMain.newFileName is read at the moment the form is shown, so frmMain must already
        ' have set the path of the encrypted file.
        msg &= frmMain.newFileName &
            Environment.NewLine & Environment.NewLine

        ' Any value other than "HMDA" or "CRA" matches neither case, so the address stays empty
        ' and steps 1 and 5 print with a blank destination.
        Dim regulatorMail As String = ""

        Select Case HMDAorCRA
            Case "HMDA"
                regulatorMail = "hmdasub@regulator.example"
            Case "CRA"
                regulatorMail = "crasub@regulator.example"
        End Select

        msg &= "Complete the following steps to ensure a successful Internet transmission:" &
           Environment.NewLine &
           Environment.NewLine
        msg &= "1)" & vbTab & "Access your Internet e-mail and prepare a message" &
            Environment.NewLine
        msg &= vbTab & "to " & regulatorMail & " for data submission." &
            Environment.NewLine &
           Environment.NewLine

        ' The program name is inserted as given, so the instructions name the same kind of
        ' submission that was chosen earlier.
        msg &= "2)" & vbTab & "Attach the " & HMDAorCRA & " submission file to the e-mail message." &
            Environment.NewLine &
                Environment.NewLine

        msg &= vbTab & "The file location and name is: " &
            frmMain.newFileName &
            Environment.NewLine &
            Environment.NewLine

        msg &= vbTab & "ONLY attach and e-mail the file with the .enc file extension." &
            Environment.NewLine &
            vbTab & "An electronic Internet submission file that is not prepared" &
            Environment.NewLine &
            vbTab & "using this software WILL NOT be accepted by your regulator" &
            Environment.NewLine &
            vbTab & "as compliant.  You will be required to resubmit your data if an" &
            Environment.NewLine &
            vbTab & "invalid, noncompliant submissoin format is used for electronic" &
            Environment.NewLine &
            vbTab & "submission." &
            Environment.NewLine &
            Environment.NewLine

        msg &= "3)" & vbTab & "Type the following text in the body of the e-mail:" &
            Environment.NewLine

        ' Each body line is a tab-separated label and value; "Tax ID" gets two tabs because the
        ' label is short, which lines its value up under the longer labels.
        msg &= Environment.NewLine & vbTab & "Respondent ID" & vbTab &
              rid
        msg &= Environment.NewLine & vbTab & "Agency Code" & vbTab &
              agencyCode
        msg &= Environment.NewLine & vbTab & "Respondent Name" & vbTab &
              instName

        msg &= Environment.NewLine & vbTab & "Tax ID" & vbTab & vbTab &
              taxID
        msg &= Environment.NewLine & vbTab & "Contact Name" & vbTab &
              contactName
        msg &= Environment.NewLine & vbTab & "Contact Phone" & vbTab &
              contactPhone
        ' Only HMDA submissions list a loan count; for CRA, numLoans is ignored even if it is set.
        If HMDAorCRA = "HMDA" Then
            msg &= Environment.NewLine & vbTab & "Total LAR Count" & vbTab &
                  numLoans
        End If

        msg &= Environment.NewLine &
           Environment.NewLine & "4)" & vbTab & "Type the following text in the subject line of the e-mail:"

        ' Builds the required subject line from year, program, respondent ID and agency code; for
        ' example year "2020", "HMDA", rid "123" and agencyCode "7" give "2020 HMDA, 123, 7.".
        msg &= Environment.NewLine & vbTab &
            year & " " & HMDAorCRA & ", " &
            rid & ", " & agencyCode & "." &
            Environment.NewLine &
            Environment.NewLine

        msg &= "5)" & vbTab & "Once the above steps are completed, send the e-mail message" &
            Environment.NewLine &
            vbTab & "with the attached encrypted file to " & regulatorMail & "." &
            Environment.NewLine &
            Environment.NewLine

        msg &= "6)" & vbTab & "Upon receipt of your submission, you will receive an automatic" &
            Environment.NewLine &
            vbTab & "response via e-mail. If you do not receive a reply within 48 hours," &
            Environment.NewLine &
            vbTab & "please resend the file.  This automatic response ONLY confirms" &
            Environment.NewLine &
            vbTab & "that we successfully received your e-mail message; it DOES NOT" &
            Environment.NewLine &
            vbTab & "confirm that a compliant encrypted file"

        ' The first letter of HMDAorCRA starts the file name pattern, so "HMDA" shows
        ' "(HRID_Agency_Year.ENC)"; Substring throws if HMDAorCRA is empty or Nothing.
        msg &= Environment.NewLine & vbTab & "(" &
            HMDAorCRA.Substring(0, 1) & "RID_Agency_Year.ENC) was attached. To ensure that your"
        msg &= Environment.NewLine & vbTab & "submission is marked as on time, promptly respond to all"
        msg &= Environment.NewLine & vbTab & "correspondence regarding " & HMDAorCRA & " processing."

        msg &= Environment.NewLine & Environment.NewLine
        ' Only an exact "CRA" takes this branch; every other value, including an unrecognized one,
        ' falls through to the HMDA steps in the Else part.
        If HMDAorCRA = "CRA" Then
            msg &= vbTab & "NOTE: If you do not receive a reply within 48 hours," & Environment.NewLine &
            vbTab & "please resend the file."

            msg &= Environment.NewLine & Environment.NewLine

            msg &= "Please follow these instructions carefully. An electronic Internet submission file that is not prepared using this software WILL NOT be accepted by your regulator.  You will be required to resubmit your data if an invalid submission format is used for electronic submission."

            msg &= Environment.NewLine & Environment.NewLine

            msg &= "For additional information regarding the requirements on transmitting your CRA submission via Internet, click on the HELP button."

        Else
            'begin hmda
            msg &= "7)" & vbTab & "The following information highlights the action that is required" &
                Environment.NewLine &
                vbTab & "to be taken on your HMDA data submission.  If a compliant file" &
                Environment.NewLine &
                vbTab & "was successfully received and processed, expect the following:"

            msg &= Environment.NewLine & Environment.NewLine

            ' Sub-items use a tab plus nine spaces, and their continuation lines add eight more
            ' spaces, so wrapped text lines up under the first word after the numeral; this only
            ' looks aligned in a fixed-width font.
            msg &= vbTab & "a)" & Space(6) & "Your institution’s HMDA data file will be processed and an" &
                Environment.NewLine &
                vbTab & Space(9) & "Edit Report will be sent via e-mail or fax.  Once the Edit" &
                Environment.NewLine &
                vbTab & Space(9) & "Report is received by your institution, the following actions" &
                Environment.NewLine &
                vbTab & Space(9) & "are required" &
                Environment.NewLine

            msg &= vbTab & Space(9) & "i." & Space(6) & "Review the entire edit report, including all" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "supplemental reports (if applicable) and follow the" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "instructions in the letter. " &
                Environment.NewLine

            msg &= vbTab & Space(9) & "ii." & Space(5) & "Verify all edits for data accuracy." &
                Environment.NewLine

            msg &= vbTab & Space(9) & "iii." & Space(4) & "Verify the Institution Register Summary." &
                Environment.NewLine

            msg &= vbTab & Space(9) & "iv." & Space(5) & "Sign and FAX the Confirmation Sheet and" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "supplemental reports (if applicable) to" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "555-555-0100." &
                Environment.NewLine

            msg &= vbTab & Space(9) & "v." & Space(6) & "Your institution’s HMDA submission is NOT" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "COMPLETE until the signed Confirmation Sheet" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "and supplemental reports (if applicable) are" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "received successfully." &
                Environment.NewLine &
                Environment.NewLine

            ' This note sits between items v and vi, so the numbering continues after it.
            msg &= vbTab & "NOTE: Supplemental reports include the Summary of Q595 Edit" &
                Environment.NewLine &
                vbTab & "Report, the Macro Quality Edit Report and the Q029 Micro Edit" &
                Environment.NewLine &
                vbTab & "Report." &
                Environment.NewLine &
                Environment.NewLine

            msg &= vbTab & Space(9) & "vi." & Space(5) & "If data are reported incorrectly, correct your" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "institution’s HMDA file and submit a complete" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "resubmission. For guidance on sending a complete" &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "resubmission, reference the HMDA FAQs," &
                Environment.NewLine &
                vbTab & Space(9) & Space(8) & "http://www.ffiec.gov/hmda/faqtech.htm#srs7." &
                Environment.NewLine &
                Environment.NewLine

            msg &= vbTab & "b)" & Space(6) & "If your institution DOES NOT RECEIVE an Edit Report" &
                Environment.NewLine &
                vbTab & Space(9) & "via e-mail or fax within 7- 10 business days following your" &
                Environment.NewLine &
                vbTab & Space(9) & "submission, e-mail HMDAHELP@regulator.example" &
                Environment.NewLine &
                vbTab & Space(9) & "(HMDASUB@regulator.example is for data submission only)." &
                Environment.NewLine &
                vbTab & Space(9) & "In the subject heading of the e-mail type 'Outstanding Edit" &
                Environment.NewLine &
                vbTab & Space(9) & "Report' and your institution's HMDA reporting ID, agency" &
                Environment.NewLine &
                vbTab & Space(9) & "code and state location." &
                Environment.NewLine &
                Environment.NewLine

            msg &= vbTab & "c)" & Space(6) & "Institutions are encouraged to review the FFIEC HMDA" &
                Environment.NewLine &
                vbTab & Space(9) & "Internet resources for answers to HMDA questions prior" &
                Environment.NewLine &
                vbTab & Space(9) & "to sending inquiries to HMDAHELP@regulator.example." &
                Environment.NewLine &
                vbTab & Space(9) & "HMDA resource information can be found at" &
                Environment.NewLine &
                vbTab & Space(9) & "http://www.ffiec.gov/hmda/faq.htm and" &
                Environment.NewLine &
                vbTab & Space(9) & "http://www.ffiec.gov/hmda/timeline.htm."

        End If
        ' The whole text is assigned once at the end; every step above only appends to msg.
        msgArea.Text = msg
    End Sub

    ''' <summary>
    ''' Closing the form does not clear the Friend fields or msg.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()  'close the form and exit
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' A new report is created on every click, so earlier prints share no state with later
        ' ones.
        Dim rpt As New rptInstructions
        ' The text must be set before Run, because Run renders the report pages from the current
        ' field values.
        rpt.tbMessage.Value = msg
        rpt.Run()
        ' Naming the document after Run gives the print job a readable name in the print queue.
        rpt.Document.Name = "Encryption Utility"
        ' Sends the rendered document to printing through the ActiveReports print extension.
        GrapeCity.ActiveReports.PrintExtension.Print(rpt.Document)

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        ' Opens Encryp.chm from the program's startup folder at its table of contents, so the help
        ' file must be installed next to the executable.
        Help.ShowHelp(Me, Application.StartupPath & "\Encryp.chm",
                      HelpNavigator.TableOfContents)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' FileInfo is used only to get the folder of the encrypted file; the file itself is not
        ' opened or checked.
        Dim fi As New System.IO.FileInfo(frmMain.newFileName)
        ' Starts Windows Explorer on that folder so the user can find the .enc file to attach to
        ' the e-mail.
        Process.Start("explorer.exe", fi.DirectoryName)
    End Sub

End Class
'end form
