' Runs the GnuPG command-line program (gpg2.exe) on the text in the input box and shows the
' result, GnuPG's messages and a coloured status label. buttonExecute_Click writes the input to a
' fixed temp file, builds GnuPG arguments from the three mode checkboxes and the key boxes, runs
' GnuPG, and reads the result back from a second temp file. When decrypting, it matches GnuPG's
' messages against known phrases to pick the status and to store the signer's key ID in
' receivedSigKey. buttonGetPubKey_Click uses that stored ID to fetch the key and then calls
' buttonExecute_Click again. enableDisableControls and resetVisibilities keep the controls in step
' with the selected mode and clear stale results.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class MainWindow

    ''' <summary>
    ''' Key ID taken from the last decryption's GnuPG output and used by buttonGetPubKey_Click. It
    ''' holds an empty string when no ID matched.
    ''' </summary>
    Private receivedSigKey As String = ""

    ''' <summary>
    ''' Both temp file names are fixed, so each run reuses them. Input is deleted after every run
    ''' that starts GnuPG, and output is deleted after it has been read.
    ''' </summary>
    Private Sub buttonExecute_Click(sender As Object, e As EventArgs) Handles buttonExecute.Click
        Dim inFile As String = Path.GetTempPath() & "visualgpg.in"
        Dim outFile As String = Path.GetTempPath() & "visualgpg.out"
        Dim inputArgs As String

        ' Removes output left by an earlier run, so a failed GnuPG call can't show an old result
        ' as new output.
        If File.Exists(outFile) Then
            File.Delete(outFile)
        End If

        'clear information on important notices
        resetVisibilities()

        'GnuPG sign-only only correctly works with line-wrapped input
        If (ckbSign.Checked And Not ckbEncrypt.Checked) Then
            ' This replaces the text the user sees, which also raises tBoxInput_TextChanged. The
            ' same wrapped text is then what gets signed.
            tBoxInput.Text = BreakCodeLines(tBoxInput.Text, 64)
        End If

        'Write input to a temp file
        File.WriteAllText(inFile, tBoxInput.Text, System.Text.Encoding.Default)

        'initialize processing commands
        Dim p As ProcessStartInfo
        p = New System.Diagnostics.ProcessStartInfo("gpg2.exe")

        inputArgs = ""
        ' Decrypt mode ignores both key boxes. GnuPG gets only the output and input paths, e.g.
        ' --decrypt  -o "<temp>visualgpg.out" "<temp>visualgpg.in".
        If (ckbDecrypt.Checked) Then
            inputArgs = "--decrypt  -o " & QuoteArg(outFile) & " " & QuoteArg(inFile)
        Else
            ' -a asks for ASCII-armored output. The Comment insertion at the end of this method
            ' needs that text form.
            inputArgs = inputArgs & "-a "
            If (ckbEncrypt.Checked) Then
                If (ckbSign.Checked) Then
                    inputArgs = inputArgs & "-se"
                Else
                    inputArgs = inputArgs & "-e"
                End If
                ' A recipient shorter than 8 characters aborts encryption quietly: the input file
                ' is removed and no message is shown.
                If (cBoxCrypKey.Text.Length >= 8) Then
                    inputArgs = inputArgs & " -r " & QuoteArg(cBoxCrypKey.Text)
                Else 'no cipher key here, aborting
                    File.Delete(inFile)
                    Exit Sub
                End If
            ElseIf (ckbSign.Checked) Then
                inputArgs = inputArgs & "--clearsign"
            Else 'no operation selected, aborting
                Exit Sub
            End If

            'append selected key in case we earlier selected either type of signing
            If (cBoxSignKey.Text.Length >= 8) Then
                inputArgs = inputArgs & " -u " & QuoteArg(cBoxSignKey.Text)
            End If

            ' Example result for sign+encrypt: -a -se -r "<recipient>" -u "<signer>" -o "<out
            ' path>" "<in path>".
            inputArgs = inputArgs & " -o " & QuoteArg(outFile) & " " & QuoteArg(inFile)
        End If

        p.Arguments = inputArgs

        ' Redirecting stdout and stderr requires UseShellExecute to be False.
        p.UseShellExecute = False
        p.CreateNoWindow = False
        p.RedirectStandardOutput = True
        p.RedirectStandardError = True

        Dim theProcess As New System.Diagnostics.Process
        theProcess.StartInfo = p
        ' If gpg2.exe can't be started, the input file is removed before the exception is passed
        ' on to the caller.
        Try
            theProcess.Start()
        Catch
            File.Delete(inFile)
            Throw
        End Try
        Dim StandardOutput As StreamReader = theProcess.StandardOutput
        Dim StandardError As StreamReader = theProcess.StandardError

        ' GnuPG writes its status and diagnostic lines to stderr, so stderr comes first. The
        ' status checks below search this combined text.
        Dim gpgResponse As String = StandardError.ReadToEnd() & StandardOutput.ReadToEnd()

        tBoxGPGOut.Text = "GnuPG output:" & Environment.NewLine & gpgResponse

        StandardOutput.Close()
        theProcess.Close()

        tBoxOutput.Text = ""

        ' GnuPG creates the output file only when it produced a result. If it did not, the output
        ' box stays empty.
        If File.Exists(outFile) Then
            tBoxOutput.Text = File.ReadAllText(outFile, System.Text.Encoding.Default)
            File.Delete(outFile)
        End If
        File.Delete(inFile)

        ' Show key ID in case of a bad signature
        ' or unavailable public key.
        If ckbDecrypt.Checked Then
            ' The checks run in order and only the first match sets the status. A CRC error
            ' therefore hides any signature message that follows it.
            If (Regex.IsMatch(tBoxGPGOut.Text, ".*gpg: CRC error.*",
                                RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
                labelOutputStatus.Text = "CRC Error"
                labelOutputStatus.BackColor = Color.Orange
                labelOutputStatus.Visible = True

            ElseIf (Regex.IsMatch(tBoxGPGOut.Text, _
                                ".*gpg: no valid OpenPGP data found.*",
                                RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
                labelOutputStatus.Text = "Input doesn't contain OpenPGP data"
                labelOutputStatus.BackColor = Color.Orange
                labelOutputStatus.Visible = True

            ElseIf (Regex.IsMatch(tBoxGPGOut.Text, _
                                ".*gpg: decrypt_message failed: Unknown system error.*",
                                RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
                labelOutputStatus.Text = "Decrypt_message failed"
                labelOutputStatus.BackColor = Color.Orange
                labelOutputStatus.Visible = True
                'Bad signature


            ElseIf (Regex.IsMatch(tBoxGPGOut.Text, _
                                ".*gpg: BAD signature.*",
                                RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
                labelOutputStatus.Text = "BAD signature"
                labelOutputStatus.BackColor = Color.Red
                labelOutputStatus.Visible = True
                'Good signature
            Else
                ' Takes the key ID, short ("key ID 1234ABCD") or long or a fingerprint ("key
                ' 0123456789ABCDEF"); without a match it is empty. The value is kept for
                ' buttonGetPubKey, so it is set before the signature branches below.
                receivedSigKey = Regex.Match(tBoxGPGOut.Text, _
                                            ".*gpg: Signature made .* using (?:R|D)SA key (?:ID )?([0-9a-f]{8,}).*",
                                            RegexOptions.Singleline Or RegexOptions.IgnoreCase).Groups(1).Value

                ' The lazy (.*?) stops at the first closing quote, so the capture is just the
                ' quoted user ID after "from".
                Dim sigOwner As New Regex(".*gpg: Good signature from ""(.*?)"".*",
                                            RegexOptions.Singleline Or RegexOptions.IgnoreCase)

                If (sigOwner.IsMatch(tBoxGPGOut.Text)) Then
                    labelOutputStatus.Text = "Good signature" & Environment.NewLine & _
                                            "Key ID " & receivedSigKey
                    ' Because the pattern begins and ends with .* in Singleline mode, Replace
                    ' turns the whole output into the captured text. The tooltip then shows only
                    ' the user ID, e.g. Name <mail> rather than all of GnuPG's output.
                    ToolTip1.SetToolTip(labelOutputStatus, sigOwner.Replace(tBoxGPGOut.Text, "$1"))
                    labelOutputStatus.BackColor = Color.Green
                    labelOutputStatus.Visible = True

                ElseIf (Regex.IsMatch(tBoxGPGOut.Text, ".*gpg: Can't check signature: No public key.*",
                                    RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
                    labelOutputStatus.Text = "Can't check signature: we don't have the public key"
                    labelOutputStatus.BackColor = Color.Orange
                    labelOutputStatus.Visible = True

                    ' This is the only place that shows the fetch button, and it relies on
                    ' receivedSigKey set just above.
                    buttonGetPubKey.Visible = True

                ElseIf (Regex.IsMatch(tBoxGPGOut.Text, ".*gpg: encrypted with.*",
                                    RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
                    labelOutputStatus.Text = "Decrypted unsigned message"
                    labelOutputStatus.BackColor = Color.LightGreen
                    labelOutputStatus.Visible = True

                Else
                    labelOutputStatus.Text = "Unknown error"
                    labelOutputStatus.BackColor = Color.Orange
                    labelOutputStatus.Visible = True

                End If
            End If
        End If


        If (ckbSign.Checked And Not ckbEncrypt.Checked) Then
            tBoxOutput.Text = Regex.Replace(tBoxOutput.Text, _
                        "(-----BEGIN PGP SIGNATURE-----" & Environment.NewLine & "Version:.*" _
                        & Environment.NewLine & ")", "$1Comment: Using VisualGPG v" _
                        & My.Application.Info.Version.ToString() _
                        & Environment.NewLine, RegexOptions.IgnoreCase)
        ElseIf (ckbEncrypt.Checked) Then
            tBoxOutput.Text = Regex.Replace(tBoxOutput.Text, _
                        "(-----BEGIN PGP MESSAGE-----" & Environment.NewLine & "Version:.*" _
                        & Environment.NewLine & ")", "$1Comment: Using VisualGPG v" _
                        & My.Application.Info.Version.ToString() _
                        & Environment.NewLine, RegexOptions.IgnoreCase)
        End If
    End Sub

    'Wraps a value in quotes so that it reaches GnuPG as a single argument
    Private Shared Function QuoteArg(ByVal value As String) As String
        ' Doubles the backslashes in front of each quote, escapes the quote, and doubles trailing
        ' backslashes, so Windows argument parsing gives back the exact value. Example: a"b
        ' becomes "a\"b", and C:\k\ becomes "C:\k\\".
        Return """" & Regex.Replace(Regex.Replace(value, "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """"
    End Function

    ''' <summary>
    ''' Everything starts disabled, with the sign-key label texts. Each checked mode then enables
    ''' its controls, and Decrypt finally overrides the label, so any later step wins over an
    ''' earlier one. With no box checked, Execute stays disabled.
    ''' </summary>
    Private Sub enableDisableControls()
        'Do not change the order of these instructions.

        cBoxCrypKey.Enabled = False
        cBoxSignKey.Enabled = False
        buttonExecute.Enabled = False

        labSignKey.Text = "Sign key"
        ToolTip1.SetToolTip(labSignKey, "Private key to be used for signing." & Environment.NewLine _
                                            & "If left blank, GnuPG will try to sign with any available private key.")


        If (ckbEncrypt.Checked) Then
            buttonExecute.Enabled = True
            cBoxCrypKey.Enabled = True
        End If

        ' In decrypt mode the sign-key box is relabelled as the decipher key. The same combo box
        ' serves both roles.
        If (ckbSign.Checked Or ckbDecrypt.Checked) Then
            buttonExecute.Enabled = True
            cBoxSignKey.Enabled = True
            If (ckbDecrypt.Checked) Then
                cBoxSignKey.Enabled = True
                labSignKey.Text = "Decipher key"
                ToolTip1.SetToolTip(labSignKey, "Private key to be used for deciphering." & Environment.NewLine _
                                            & "If left blank, GnuPG will automatically pick the right key.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the status label, its tooltip and the fetch button, so no result from a previous
    ''' input stays on screen.
    ''' </summary>
    Private Sub resetVisibilities()
        labelOutputStatus.Text = ""
        ToolTip1.SetToolTip(labelOutputStatus, "")
        labelOutputStatus.BackColor = Color.Transparent
        labelOutputStatus.Visible = False

        buttonGetPubKey.Visible = False
    End Sub

    ''' <summary>
    ''' Sign and Encrypt can be combined, but each excludes Decrypt. Click, unlike CheckedChanged,
    ''' is not raised when the code changes Checked, so these handlers don't trigger each other.
    ''' </summary>
    Private Sub ckbSign_Click(sender As Object, e As EventArgs) Handles ckbSign.Click
        ckbDecrypt.Checked = False
        enableDisableControls()
    End Sub

    Private Sub ckbEncrypt_Click(sender As Object, e As EventArgs) Handles ckbEncrypt.Click
        ckbDecrypt.Checked = False
        enableDisableControls()
    End Sub

    Private Sub MainWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        enableDisableControls()
        resetVisibilities()
    End Sub

    ''' <summary>
    ''' Decrypt excludes both other modes.
    ''' </summary>
    Private Sub ckbDecrypt_Click(sender As Object, e As EventArgs) Handles ckbDecrypt.Click
        ckbSign.Checked = False
        ckbEncrypt.Checked = False
        enableDisableControls()
    End Sub

    ''' <summary>
    ''' Runs gpg2.exe --help to show in the GnuPG output box whether GnuPG can be started at all.
    ''' </summary>
    Private Sub buttonTest_Click(sender As Object, e As EventArgs) Handles buttonTest.Click
        Dim p As ProcessStartInfo
        p = New System.Diagnostics.ProcessStartInfo("gpg2.exe", "--help")

        'initialize processing commands
        p.UseShellExecute = False
        p.CreateNoWindow = False
        p.RedirectStandardOutput = True
        p.RedirectStandardError = True

        Dim theProcess As New System.Diagnostics.Process
        theProcess.StartInfo = p

        'Execute the newly created process
        theProcess.Start()

        'Get the output from the newly created process
        Dim StandardOutput As StreamReader = theProcess.StandardOutput
        Dim StandardError As StreamReader = theProcess.StandardError

        ' Stdout is read at the same time, so a help text larger than the pipe buffer can't block
        ' GnuPG while stderr is read to its end.
        Dim helpText = StandardOutput.ReadToEndAsync()
        Dim gpgResponse As String = StandardError.ReadToEnd() & helpText.Result

        tBoxGPGOut.Text = "GnuPG output:" & Environment.NewLine & gpgResponse

        StandardOutput.Close()
        theProcess.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.Show()
    End Sub

    ''' <summary>
    ''' End stops the application at once, without raising the form's closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        SettingsBox.Show()
    End Sub

    Private Sub buttonCopy_Click(sender As Object, e As EventArgs) Handles buttonCopy.Click
        Clipboard.Clear()
        Clipboard.SetText(tBoxOutput.Text)
    End Sub

    ''' <summary>
    ''' The output box is read-only unless the user ticks the unlock box.
    ''' </summary>
    Private Sub ckbUnlockOutput_CheckedChanged(sender As Object, e As EventArgs) Handles ckbUnlockOutput.CheckedChanged
        tBoxOutput.ReadOnly = Not ckbUnlockOutput.Checked
    End Sub

    ''' <summary>
    ''' Any edit to the input makes the shown status and fetch button stale, so they are cleared.
    ''' </summary>
    Private Sub tBoxInput_TextChanged(sender As Object, e As EventArgs) Handles tBoxInput.TextChanged
        resetVisibilities()
    End Sub

    ''' <summary>
    ''' Asks GnuPG to fetch the key stored in receivedSigKey from a key server, then decrypts and
    ''' verifies the same input again.
    ''' </summary>
    Private Sub buttonGetPubKey_Click(sender As Object, e As EventArgs) Handles buttonGetPubKey.Click
        resetVisibilities()
        labelOutputStatus.Text = "Fetching key " & receivedSigKey & "..."
        labelOutputStatus.BackColor = Color.Blue
        labelOutputStatus.Visible = True

        Dim p As ProcessStartInfo
        p = New System.Diagnostics.ProcessStartInfo("gpg2.exe", "--recv-keys " & QuoteArg(receivedSigKey))

        'initialize processing commands
        p.UseShellExecute = False
        p.CreateNoWindow = False
        p.RedirectStandardOutput = True
        p.RedirectStandardError = True

        Dim theProcess As New System.Diagnostics.Process
        theProcess.StartInfo = p

        'Execute the newly created process
        theProcess.Start()

        'Get the output from the newly created process
        Dim StandardOutput As StreamReader = theProcess.StandardOutput
        Dim StandardError As StreamReader = theProcess.StandardError

        Dim gpgResponse As String = StandardError.ReadToEnd() & StandardOutput.ReadToEnd()

        tBoxGPGOut.Text = "GnuPG output:" & Environment.NewLine & gpgResponse

        StandardOutput.Close()
        theProcess.Close()

        'If we succeeded in importing a missing key...
        If (Not Regex.IsMatch(tBoxGPGOut.Text, ".*gpg: no valid OpenPGP data found.*",
                                RegexOptions.Singleline Or RegexOptions.IgnoreCase) _
                And Regex.IsMatch(tBoxGPGOut.Text, ".*gpg: Total number processed: [1-9]{1}[0-9]*.*",
                                RegexOptions.Singleline Or RegexOptions.IgnoreCase)) Then
            'restart signature verification
            buttonExecute_Click(buttonGetPubKey, EventArgs.Empty)
        Else
            labelOutputStatus.Text = "Key " & receivedSigKey & " not found on the key server. You should probably import it manually."
            labelOutputStatus.BackColor = Color.Orange
            labelOutputStatus.Visible = True
        End If
    End Sub

    Private Sub buttonClearInput_Click(sender As Object, e As EventArgs) Handles buttonClearInput.Click
        tBoxInput.Text = ""
    End Sub

    'The followings are slightly modified versions of the functions proposed
    'in the article titled "Don't let long code lines scroll"

    Private Function BreakCodeLine(ByVal lineToCut As String, _
                         ByVal max_len As Integer) As String
        ' Cuts one line into pieces of at most max_len characters, breaking at the last space
        ' where possible. It drops the space at each break along with any spaces that start the
        ' next piece.
        Dim new_line As Long = 0
        Dim body As String = ""

        If Len(lineToCut) <= max_len Then
            Return lineToCut
        End If

        While Len(lineToCut) > max_len

            ' InStrRev searches backward from position max_len. For "aaaa bbbb cccc" with max_len
            ' 10 it finds the space at 10, which gives "aaaa bbbb" and the rest "cccc". With no
            ' space, such as "abcdefghijkl", it cuts hard after character 10, leaving "kl".
            new_line = InStrRev(lineToCut, " ", max_len)
            If new_line = 0 Then
                new_line = max_len + 1
            End If

            body = body & Mid(lineToCut, 1, new_line - 1) & Environment.NewLine

            lineToCut = LTrim(Mid(lineToCut, new_line))

        End While

        ' The rest can be empty when it was only spaces. For "abcdefghij" followed by five spaces
        ' with max_len 10, the rest trims to "", so the trailing line break is removed.
        If Len(lineToCut) > 0 Then
            body = body & lineToCut
        Else
            body = Mid(body, 1, Len(body) - Len(Environment.NewLine))
        End If

        Return body
    End Function

    Public Function BreakCodeLines(ByVal code As String, _
                         ByVal max_len As Integer) As String

        Dim i As Integer

        Dim ary() As Object
        Dim body As String = ""

        ' Only Environment.NewLine splits lines here, so a line ending in a lone line feed is
        ' treated as part of one long line.
        ary = Split(code, Environment.NewLine)

        For i = LBound(ary) To UBound(ary)

            body = body & BreakCodeLine(ary(i), max_len)

            ' Line breaks are put back only between lines, so the line count and any final empty
            ' line stay as they were.
            If i < UBound(ary) Then
                body = body & Environment.NewLine
            End If

        Next i

        Return body

    End Function

End Class
