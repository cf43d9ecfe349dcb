''' <summary>
''' Batch-extracts the preview bitmaps stored in SOLIDWORKS drawing, part and assembly files and
''' saves them as image files, driven either by the form's controls or by command-line switches. The
''' load handler applies the switches, fills the input and output folders and creates the document
''' manager, which must exist before any file is read. cmdProcess_Click checks the settings and
''' hands off to FindFile, which walks the input folder and calls LoadPreview for each matching
''' file. LoadPreview reads the bitmap into the Preview control and calls SavePreview, and WiteFail
''' writes a .FAIL.TXT note for each failure. All of them share the limit counter, and when it
''' reaches zero the form switches to list-only mode.
''' </summary>
Public Class SWImage

    Dim swClassFact As SolidWorks.Interop.swdocumentmgr.SwDMClassFactory
    Dim swDocMgr As SolidWorks.Interop.swdocumentmgr.SwDMApplication
    ''' <summary>
    ''' Number of images that may still be saved. It is set to 10 at load and lowered by SavePreview
    ''' only when FullVersion is False; at zero, saving and failure notes both stop.
    ''' </summary>
    Dim limit As Integer
    ''' <summary>
    ''' Input and output folders, kept with a trailing separator so subfolders and file names can be
    ''' appended directly; empty means not chosen yet.
    ''' </summary>
    Dim InputDir As String = ""
    Dim OutputDir As String = ""
    ''' <summary>
    ''' Set True only when unlock.txt sits beside the executable.
    ''' </summary>
    Dim FullVersion As Boolean = False

    ''' <summary>
    ''' Applies command-line switches to the form's controls, then creates the document manager. A
    ''' +name switch checks a box and -name clears it, a bare format name picks the save format, and
    ''' process requests an unattended run.
    ''' </summary>
    Private Sub SWImage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        Try
            Dim automateme As Boolean = False
            For Each Argument As String In My.Application.CommandLineArgs
                ' Switches are matched in lower case with quotes removed, so "+RDS" and +rds
                ' behave the same; folder arguments are lower-cased too.
                Dim ccmd As String = Trim(LCase(Argument)).Replace("""", "")

                Select Case ccmd

                    Case "+rds", "-rds"
                        ' Only the sign character decides the state; for example, -rds clears
                        ' chkSubs, which FindFile uses to decide whether to recurse.
                        chkSubs.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "+mids", "-mids"
                        ChkMIDS.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "+slddrw", "-slddrw"
                        chkslddrw.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "+sldprt", "-sldprt"
                        chksldprt.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "+sldasm", "-sldasm"
                        chksldasm.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "+ftf", "-ftf"
                        chkFail.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "+dc", "-dc"
                        ChkDate.Checked = IIf(Microsoft.VisualBasic.Left(ccmd, 1) = "+", True, False)

                    Case "bmp"
                        ' This text is both appended to output file names and mapped to an
                        ' ImageFormat by SavePreview.
                        saveas.Text = "BMP"

                    Case "jpg"
                        saveas.Text = "JPG"

                    Case "png"
                        saveas.Text = "PNG"

                    Case "gif"
                        saveas.Text = "GIF"

                    Case "tif"
                        saveas.Text = "TIF"

                    Case "process"
                        automateme = True

                End Select


                ' An argument starting with ">" sets the input folder. Every ">" in it is removed,
                ' and a trailing folder separator is added so file names can be appended directly.
                If Microsoft.VisualBasic.Left(ccmd, 1) = ">" Then
                    InputDir = ccmd.Replace(">", "")
                    If Not InputDir.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                        InputDir += System.IO.Path.DirectorySeparatorChar
                    End If
                End If

                ' Handled like the input folder, with "<" marking the output folder; for example,
                ' <c:\out becomes c:\out\.
                If Microsoft.VisualBasic.Left(ccmd, 1) = "<" Then
                    OutputDir = ccmd.Replace("<", "")
                    If Not OutputDir.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                        OutputDir += System.IO.Path.DirectorySeparatorChar
                    End If
                End If

            Next

            ' When no folder was given, the labels keep their designer text and colour.
            If InputDir.Length > 0 Then
                LabInputDir.Text = InputDir
                LabInputDir.ForeColor = Color.Black
            End If
            If OutputDir.Length > 0 Then
                LabOutput.Text = OutputDir
                LabOutput.ForeColor = Color.Black
            End If

            ' The counter starts at 10 on every run; the unlock file only stops SavePreview from
            ' lowering it.
            limit = 10
            If System.IO.File.Exists(Application.StartupPath + "\unlock.txt") Then
                FullVersion = True
                Me.Text = "Batch Export SOLIDWORKS Preview Bitmap Image [Full]"
            End If

            'Get the registration key
            Dim regKey As String = "<LICENSEE>:swdocmgr_general-<LICENSE_KEY>,"
            ' Entries are joined with commas and passed as one string to GetApplication.
            regKey += "swdocmgr_previews-<LICENSE_KEY>,"
            regKey += "swdocmgr_dimxpert-<LICENSE_KEY>,"
            regKey += "swdocmgr_geometry-<LICENSE_KEY>,"
            regKey += "swdocmgr_xml-<LICENSE_KEY>,"
            regKey += "swdocmgr_tessellation-<LICENSE_KEY>"

            'Create the object
            swClassFact = CreateObject("SwDocumentMgr.SwDMClassFactory")
            swDocMgr = swClassFact.GetApplication(regKey)

            ' No file can be read without the document manager, so the form closes instead of
            ' staying open.
            If (swClassFact Is Nothing Or swDocMgr Is Nothing) Then
                MsgBox("The required solidworks install files are not found. (DocMgr)")
                Me.Close()
                Exit Sub
            End If

            ' This runs only after the document manager exists, because processing needs swDocMgr.
            ' The handler is called directly, as PerformClick does nothing before the form is shown.
            ' It runs the whole batch before the form closes.
            If automateme Then
                cmdProcess_Click(cmdProcess, System.EventArgs.Empty)
                Me.Close()
            End If

        Catch ex As Exception
            ' Any exception during start-up also closes the form.
            MsgBox("Init Error: " & ex.Message)
            Status.Text = "Error: " & ex.Message
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Drops the document manager references when the form closes.
    ''' </summary>
    Private Sub SWImage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        swDocMgr = Nothing
        swClassFact = Nothing
    End Sub

    ''' <summary>
    ''' Loads one file's preview into Preview and, unless the form is only listing, saves it.
    ''' Alwaysload True, used by the txtOut double-click, loads even in list-only mode or past the
    ''' limit; saving still needs list-only off and limit above zero. Returns False on any failure.
    ''' </summary>
    Private Function LoadPreview(passfull As String, Alwaysload As Boolean) As Boolean

        Try

            If chkListOnly.Checked And Not Alwaysload Then Return True

            ' The previous bitmap is disposed before it is replaced, so images do not pile up
            ' during a batch.
            If Not IsNothing(Preview.Image) Then Preview.Image.Dispose()
            Preview.Image = Nothing

            ' When this is reached during a batch, list-only mode is turned on, so later files are
            ' only listed.
            If limit <= 0 And Not Alwaysload Then
                chkListOnly.Checked = True
                Status.Text = "Your demo limit has been reached... (10) images have been saved."
                Return False
            End If

            If Not System.IO.File.Exists(passfull) Then
                WiteFail(passfull, "File Not Found: ")
                Return False
            End If

            Dim retval As SolidWorks.Interop.swdocumentmgr.SwDmDocumentOpenError
            Dim swDoc As SolidWorks.Interop.swdocumentmgr.SwDMDocument13
            ' An unknown document type lets drawings, parts and assemblies open through the same
            ' call. The retval code is not inspected; a Nothing result is the only failure signal
            ' used.
            swDoc = swDocMgr.GetDocument(passfull, SolidWorks.Interop.swdocumentmgr.SwDmDocumentType.swDmDocumentUnknown, True, retval)

            If IsNothing(swDoc) Then
                WiteFail(passfull, "File Load Error: ")
                Return False
            End If

            Dim thumbObj As Object
            Dim swPreviewError As SolidWorks.Interop.swdocumentmgr.SwDmPreviewError
            ' swPreviewError is not checked; success is judged only by whether Preview.Image ends
            ' up Nothing.
            thumbObj = swDoc.GetPreviewBitmap(swPreviewError)
            Preview.Image = PictureDispConverter.Convert(thumbObj)
            thumbObj = Nothing
            ' The document is closed before the image is checked, so it is released whether or not
            ' a preview was found.
            swDoc.CloseDoc()
            swDoc = Nothing

            If IsNothing(Preview.Image) Then
                WiteFail(passfull, "Preview Read Error: ")
                Return False
            End If

            ' A failed save is reported by a note file, but the method still returns True because
            ' the preview itself loaded.
            If Not chkListOnly.Checked And limit > 0 Then
                If Not SavePreview(passfull) Then
                    WiteFail(passfull, "File Save Error: ")
                End If
            End If

            Return True

        Catch ex As Exception
            Status.Text = "Error: " & ex.Message
            Preview.Image = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes a one-line note for a failed file, for example &lt;output&gt;a.sldprt.FAIL.TXT for
    ''' c:\in\a.sldprt. It runs only when not listing, when failure notes are enabled and while the
    ''' limit is above zero.
    ''' </summary>
    Private Sub WiteFail(passfull As String, passError As String)
        Try

            If Not chkListOnly.Checked And chkFail.Checked And limit > 0 Then
                Dim returnTXT As String = OutputDir & System.IO.Path.GetFileName(passfull) & ".FAIL.TXT"
                If ChkMIDS.Checked Then
                    ' The relative subfolder is found by removing the input folder from the file's
                    ' folder in lower case. For example, input c:\in\ and file c:\in\sub\a.sldprt
                    ' give sub\, so the note lands in <output>sub\.
                    Dim fromdir As String = (System.IO.Path.GetDirectoryName(passfull) & System.IO.Path.DirectorySeparatorChar).ToLower.Replace(InputDir.ToLower, "").Trim
                    returnTXT = OutputDir & fromdir & System.IO.Path.GetFileName(passfull) & ".FAIL.TXT"
                    If Not System.IO.Directory.Exists(OutputDir & fromdir) Then
                        MkDir(OutputDir & fromdir)
                    End If
                End If
                ' The note holds the error prefix followed by the full path, e.g. "File Not Found:
                ' c:\in\a.sldprt".
                System.IO.File.WriteAllText(returnTXT, passError & passfull)
            End If

        Catch ex As Exception
            Status.Text = "Error: " & ex.Message

        End Try
    End Sub

    ''' <summary>
    ''' Saves the image in Preview in the chosen format and charges it against the limit. Returns
    ''' True when nothing is loaded and False only when an exception occurs.
    ''' </summary>
    Private Function SavePreview(passfull As String) As Boolean

        Try

            If Not IsNothing(Preview.Image) Then

                ' BMP stays the format when the text matches none of the five names.
                Dim imfo As System.Drawing.Imaging.ImageFormat = System.Drawing.Imaging.ImageFormat.Bmp
                If saveas.Text = "BMP" Then imfo = System.Drawing.Imaging.ImageFormat.Bmp
                If saveas.Text = "GIF" Then imfo = System.Drawing.Imaging.ImageFormat.Gif
                If saveas.Text = "JPG" Then imfo = System.Drawing.Imaging.ImageFormat.Jpeg
                If saveas.Text = "PNG" Then imfo = System.Drawing.Imaging.ImageFormat.Png
                If saveas.Text = "TIF" Then imfo = System.Drawing.Imaging.ImageFormat.Tiff

                ' The format is appended to the full source name, for example a.sldprt with PNG
                ' gives a.sldprt.PNG, so sources that differ only by extension do not overwrite
                ' each other.
                Dim returnPIC As String = OutputDir & System.IO.Path.GetFileName(passfull) + "." & saveas.Text
                If ChkMIDS.Checked Then
                    ' Uses the same mirrored-subfolder rule as WiteFail.
                    Dim fromdir As String = (System.IO.Path.GetDirectoryName(passfull) & System.IO.Path.DirectorySeparatorChar).ToLower.Replace(InputDir.ToLower, "").Trim
                    returnPIC = OutputDir & fromdir & System.IO.Path.GetFileName(passfull) & "." & saveas.Text
                    If Not System.IO.Directory.Exists(OutputDir & fromdir) Then
                        MkDir(OutputDir & fromdir)
                    End If
                End If

                Dim DoSave As Boolean = True
                ' With date checking on, an existing image at least as new as its source is kept.
                ' For example, a source written yesterday and an image written today means no
                ' save.
                If ChkDate.Checked Then
                    If System.IO.File.Exists(returnPIC) Then
                        If System.IO.File.Exists(passfull) Then
                            If System.IO.File.GetLastWriteTime(passfull) <= System.IO.File.GetLastWriteTime(returnPIC) Then
                                DoSave = False
                            End If
                        End If
                    End If
                End If

                If DoSave Then
                    Preview.Image.Save(returnPIC, imfo)
                End If

                ' The count drops whenever the image file exists afterwards, so images kept by the
                ' date check also use up the limit.
                If System.IO.File.Exists(returnPIC) Then
                    If Not FullVersion Then
                        limit -= 1
                    End If
                    ' In the full version limit stays at 10, so this branch does not fire.
                    If limit <= 0 Then
                        chkListOnly.Checked = True
                        MsgBox("Your demo limit has been reached." & vbCr & "(10) images have been saved.", , "Demo Limit")
                    End If
                End If

            End If

            Return True

        Catch ex As Exception
            Status.Text = "Error: " & ex.Message
            Preview.Image = Nothing
            Return False
        End Try

    End Function

    Private Sub cmdSelInput_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelInput.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            InputDir = FolderBrowserDialog1.SelectedPath
            ' A trailing separator is added, matching the command-line handling, so later
            ' concatenation works.
            If Not InputDir.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                InputDir += System.IO.Path.DirectorySeparatorChar
            End If
            LabInputDir.Text = InputDir
            LabInputDir.ForeColor = Color.Black
        End If
    End Sub

    Private Sub cmdSelOutput_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelOutput.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            OutputDir = FolderBrowserDialog1.SelectedPath
            If Not OutputDir.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
                OutputDir += System.IO.Path.DirectorySeparatorChar
            End If
            LabOutput.Text = OutputDir
            LabOutput.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Finds the line under the caret in txtOut and, if it names a drawing, part or assembly, loads
    ''' that file through LoadPreview with Alwaysload set.
    ''' </summary>
    Private Sub txtOut_DoubleClick(sender As Object, e As System.EventArgs) Handles txtOut.DoubleClick
        Try
            If txtOut.Text.Trim.Length = 0 Then Exit Sub

            Dim temps As String = txtOut.Text
            Dim pos As Double = txtOut.SelectionStart
            temps = Microsoft.VisualBasic.Left(txtOut.Text, pos)
            ' pos becomes the position of the last CRLF before the caret, or 0 on the first line;
            ' the text after it starts the clicked line.
            pos = InStrRev(temps, vbCrLf)
            temps = Microsoft.VisualBasic.Right(txtOut.Text, Len(txtOut.Text) - pos)
            Dim slen As Double
            ' slen is the position of the next CRLF in that remainder, or the remainder's whole
            ' length on the last line.
            slen = InStr(temps, vbCrLf)
            If slen = 0 Then slen = Len(temps)
            temps = Mid(txtOut.Text, IIf(pos = 0, 1, pos), slen)
            ' Leftover CR and LF characters from the slice are removed so only the path remains.
            temps = Replace(temps, vbCr, "")
            temps = Replace(temps, vbLf, "")
            txtOut.SelectionStart = pos
            txtOut.SelectionLength = slen

            temps = UCase(temps)
            ' InStr returns a position, and Or on these positions is nonzero when any of the three
            ' extensions occurs in the line.
            If InStr(temps, ".SLDDRW") Or InStr(temps, ".SLDASM") Or InStr(temps, ".SLDPRT") Then
                LoadPreview(temps, True)
            End If

        Catch ex As Exception
            Status.Text = "Error: " & ex.Message

        End Try

    End Sub

    Private Sub About_Click(sender As System.Object, e As System.EventArgs) Handles About.Click
        System.Diagnostics.Process.Start("www.vendor.example")
    End Sub

    ''' <summary>
    ''' Checks the limit and the required folders, then runs the whole scan on the UI thread;
    ''' Finally restores the button and cursor even after an error.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click

        Try

            Preview.Image = Nothing

            If limit <= 0 And Not chkListOnly.Checked Then
                MsgBox("Your demo limit has been reached." & vbCr & "(10) images have been saved.", , "Demo Limit")
                Exit Sub
            End If

            If Len(InputDir) = 0 Then
                MsgBox("Specify Input Directory.")
                Exit Sub
            End If

            ' An output folder is required only when images will be saved.
            If Len(OutputDir) = 0 And Not chkListOnly.Checked Then
                MsgBox("Specify Output Directory.")
                Exit Sub
            End If

            txtOut.Clear()
            lstOut.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            ' Focus moves off the button before the button is disabled.
            cmdSelInput.Focus()
            cmdProcess.Enabled = False
            Status.Text = "Processing..."

            Call FindFile(InputDir)

            Status.Text = "Process complete."

        Catch ex As Exception
            Status.Text = "Error: " & ex.Message

        Finally
            cmdProcess.Enabled = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Processes the files of one folder first, then each subfolder in turn when chkSubs is
    ''' checked. It returns at once when the limit is used up and saving is on.
    ''' </summary>
    Private Sub FindFile(sFol As String)
        If limit <= 0 And Not chkListOnly.Checked Then Exit Sub

        Dim sSubFol As String
        For Each sFile As String In System.IO.Directory.GetFiles(sFol)
            ' And binds tighter than Or, so each extension is paired with its own checkbox; Right
            ' with 7 takes the extension including the dot.
            If Microsoft.VisualBasic.Right(sFile, 7).ToLower = ".slddrw" And chkslddrw.Checked Or
                Microsoft.VisualBasic.Right(sFile, 7).ToLower = ".sldprt" And chksldprt.Checked Or
                Microsoft.VisualBasic.Right(sFile, 7).ToLower = ".sldasm" And chksldasm.Checked Then
                txtOut.AppendText(sFile.ToUpper & vbCrLf)
                lstOut.Items.Add(sFile)

                Call LoadPreview(sFile, False)

            End If
            ' DoEvents keeps the window repainting and lets other events run during the long
            ' synchronous scan.
            Application.DoEvents()
        Next
        If chkSubs.Checked Then
            For Each sFol In System.IO.Directory.GetDirectories(sFol)
                sSubFol = sFol
                Application.DoEvents()
                ' The limit check at the top of each recursive call stops further descent once
                ' saving has run out.
                Call FindFile(sSubFol)
            Next
        End If
    End Sub

End Class
