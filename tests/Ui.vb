Imports System.IO
Imports System.Threading

''' <summary>
''' Drives the program's forms as the program does: on one UI thread of their own, through their
''' default instances, with modal boxes answered from a timer on that thread.
''' </summary>
Friend Module Ui

    ' Mono posts every BackgroundWorker completion to the thread that made the first
    ' WindowsFormsSynchronizationContext, so all the tests share one UI thread.
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim thread As New Thread(Sub()
                                     SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                     For Each scenario In work.GetConsumingEnumerable()
                                         scenario()
                                     Next
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        Return thread
    End Function

    ''' <summary>
    ''' Runs scenario on the UI thread, then drops the default instances that it used, and rethrows
    ''' its failure.
    ''' </summary>
    Sub Run(ByVal scenario As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             scenario()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         With Global.Encryption_Utility.My.MyProject.Forms
                             .frmMain = Nothing
                             .frmComplete = Nothing
                             .frmAbout = Nothing
                         End With
                         done.Set()
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("A window stayed open.")
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Pumps messages until done is true.
    ''' </summary>
    Sub WaitUntil(ByVal done As Func(Of Boolean))
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until done()
            If clock.Elapsed.TotalSeconds > 60 Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Hands the next modal window of that type (Mono's MessageBoxForm or the file dialog's
    ''' DialogForm) to answer once it opens.
    ''' </summary>
    Sub OnNextDialog(ByVal typeName As String, ByVal answer As Action(Of Form))
        Dim poll As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
                                  If box Is Nothing Then Exit Sub
                                  poll.Stop()
                                  answer(box)
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' The message that a Mono message box shows.
    ''' </summary>
    Function MessageOf(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box))
    End Function

    Function Hmda(ByVal year As String) As (Integer, String)()
        Return {(0, "1"), (1, "0000012345"), (11, "7"), (25, year), (29, "12-3456789"), (39, "0000042"),
                (46, "First Test Bank"), (260, "Jane Doe"), (290, "555-555-0199")}
    End Function

    ''' <summary>
    ''' A CRA header with a tax ID at both places that the year chooses between.
    ''' </summary>
    Function Cra(ByVal year As String) As (Integer, String)()
        Return {(0, "3"), (1, "0000067890"), (11, "2"), (25, year), (29, "Second Test Bank"), (136, "John Roe"),
                (166, "555-555-0123"), (206, "0000017"), (235, "11-1111111"), (256, "98-7654321")}
    End Function

    ''' <summary>
    ''' Writes a .dat file in a new folder: a header line with the fields at their offsets, then
    ''' bodyLength bytes of records.
    ''' </summary>
    Function DataFile(ByVal fields As (Integer, String)(), Optional ByVal bodyLength As Integer = 100) As String
        Dim header As Char() = Space(380).ToCharArray()
        For Each field In fields
            field.Item2.CopyTo(0, header, field.Item1, field.Item2.Length)
        Next
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim fileName As String = Path.Combine(folder, "submission.dat")
        File.WriteAllText(fileName, New String(header).TrimEnd() & vbCrLf & New String("9"c, bodyLength))
        Return fileName
    End Function

    ''' <summary>
    ''' Puts fileName into the main window's box, clicks trigger and waits until the completion
    ''' dialog has been shown, handed to onShown and closed with OK, and the inputs are enabled again.
    ''' Returns the dialog's text.
    ''' </summary>
    Function Encrypt(ByVal fileName As String, ByVal trigger As Action, Optional ByVal onShown As Action(Of frmComplete) = Nothing) As String
        Dim main As frmMain = Global.Encryption_Utility.My.MyProject.Forms.frmMain
        Dim dialog As frmComplete = Global.Encryption_Utility.My.MyProject.Forms.frmComplete
        Dim text As String = Nothing
        Dim failure As Exception = Nothing
        Dim shown As EventHandler = Sub()
                                        text = dialog.msgArea.Text
                                        Try
                                            onShown?.Invoke(dialog)
                                        Catch ex As Exception
                                            failure = ex
                                        End Try
                                        ' OK is clicked once Shown is over, as a user would.
                                        dialog.BeginInvoke(New Action(AddressOf dialog.btnOK.PerformClick))
                                    End Sub
        main.Show()
        main.tbInputFile.Text = fileName
        AddHandler dialog.Shown, shown
        trigger()
        WaitUntil(Function() text IsNot Nothing AndAlso main.btnBegin.Enabled)
        RemoveHandler dialog.Shown, shown
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return text
    End Function

    ''' <summary>
    ''' Decrypts an .enc file with the program's key and the IV in front of it.
    ''' </summary>
    Function Decrypt(ByVal encFile As String) As Byte()
        Dim data As Byte() = File.ReadAllBytes(encFile)
        Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            aes.Key = classEncryptor.key
            aes.IV = data.Take(16).ToArray()
            Return aes.CreateDecryptor().TransformFinalBlock(data, 16, data.Length - 16)
        End Using
    End Function

End Module
