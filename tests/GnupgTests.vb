Imports System.Text.RegularExpressions

''' <summary>
''' The jobs that run GnuPG (stubs/gpg2.exe first on PATH), driven through the main window.
''' </summary>
<Collection("GUI")>
Public Class GnupgTests

    ''' <summary>
    ''' At 64 characters this line is over the margin. Keeping "running" on the first line would
    ''' make that line exactly 64 characters, so the sign test expects the break before it.
    ''' </summary>
    Private Const LongLine As String = "The quick brown fox jumps over the lazy dog and keeps on running far beyond the margin of sixty-four characters"
    ''' <summary>
    ''' This is the collection fixture that xUnit shares across the "GUI" collection. Its Home is
    ''' set as GNUPGHOME, so every GnuPG run these tests start uses Alice's keyring.
    ''' </summary>
    Private ReadOnly keys As Keyring

    Public Sub New(keys As Keyring)
        Me.keys = keys
    End Sub

    ''' <summary>The temp file that the program writes the input box to for GnuPG.</summary>
    Private Shared ReadOnly InputFile As String = Path.GetTempPath() & "visualgpg.in"

    Private Shared ReadOnly CommentHeader As String = "Version: .*" & vbLf & "Comment: Using VisualGPG v" &
        Regex.Escape(GetType(VisualGPG.MainWindow).Assembly.GetName().Version.ToString()) & vbLf

    ''' <summary>Ticks the given mode boxes, puts the text in the input box and presses Execute.</summary>
    Private Shared Sub Execute(w As VisualGPG.MainWindow, input As String, ParamArray modes As CheckBox())
        ' Each click toggles its box and raises its handlers, so the modes are ticked in the order
        ' given. Passing a box that is already ticked would untick it.
        For Each mode In modes
            UI.Click(mode)
        Next
        ' The text is set directly after the modes, so the window's own reaction to input changes
        ' happens before Execute.
        w.tBoxInput.Text = input
        UI.Click(w.buttonExecute)
    End Sub

    ''' <summary>The text encrypted to the user's own key, signed too when asked.</summary>
    Private Shared Function Encrypted(text As String, Optional sign As Boolean = False) As String
        ' The cipher key is Alice's e-mail, matching UserKey, so the user's own secret key can
        ' later decrypt the result through Verdict.
        Using w = UI.Open()
            w.cBoxCrypKey.Text = "alice@example.org"
            If sign Then UI.Click(w.ckbSign)
            Execute(w, text, w.ckbEncrypt)
            Return w.tBoxOutput.Text
        End Using
    End Function

    ''' <summary>The text clear-signed through the window with the user's own key.</summary>
    Private Shared Function SignedByUser(text As String) As String
        ' The sign key box is left as the window opens it.
        Using w = UI.Open()
            Execute(w, text, w.ckbSign)
            Return w.tBoxOutput.Text
        End Using
    End Function

    ''' <summary>
    ''' The window is returned open, so its verdict can be read. The caller owns it and must dispose
    ''' it, which every use here does with Using.
    ''' </summary>
    Private Shared Function Verdict(input As String) As VisualGPG.MainWindow
        Dim w = UI.Open()
        Execute(w, input, w.ckbDecrypt)
        Return w
    End Function

    <Fact>
    Public Sub SignRewrapsInputAndClearSignsWithCommentHeader()
        Using w = UI.Open()
            w.cBoxSignKey.Text = keys.UserKey
            Execute(w, LongLine, w.ckbSign)
            Assert.Equal("The quick brown fox jumps over the lazy dog and keeps on" & vbLf &
                         "running far beyond the margin of sixty-four characters", w.tBoxInput.Text)
            Assert.StartsWith("-----BEGIN PGP SIGNED MESSAGE-----", w.tBoxOutput.Text)
            Assert.Matches("-----BEGIN PGP SIGNATURE-----" & vbLf & CommentHeader, w.tBoxOutput.Text)
            Assert.StartsWith("GnuPG output:", w.tBoxGPGOut.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SignKeyIsHandedToGnupg()
        Using w = UI.Open()
            ' A key ID the user's keyring is not expected to hold. GnuPG's refusal should reach
            ' the GnuPG pane and leave the output empty.
            w.cBoxSignKey.Text = "0BADC0DE"
            Execute(w, "text", w.ckbSign)
            Assert.Contains("secret key not available", w.tBoxGPGOut.Text)
            Assert.Equal("", w.tBoxOutput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EncryptWritesMessageWithCommentHeader()
        Assert.Matches("-----BEGIN PGP MESSAGE-----" & vbLf & CommentHeader, Encrypted("secret"))
    End Sub

    <Fact>
    Public Sub CipherKeyShorterThanEightCharactersRunsNothing()
        Using w = UI.Open()
            w.cBoxCrypKey.Text = "alice"
            Execute(w, "secret", w.ckbEncrypt)
            Assert.Equal("", w.tBoxGPGOut.Text)
            Assert.Equal("", w.tBoxOutput.Text)
            Assert.False(File.Exists(InputFile))
        End Using
    End Sub

    <Fact>
    Public Sub GnupgThatCannotStartLeavesNoInputFile()
        ' With PATH empty, gpg2.exe cannot be found, so starting it throws. The test expects the
        ' input file to be gone even so.
        WithPath("", Sub()
                         Using w = UI.Open()
                             Assert.ThrowsAny(Of Exception)(Sub() Execute(w, "secret", w.ckbSign))
                             Assert.False(File.Exists(InputFile))
                         End Using
                     End Sub)
    End Sub

    ''' <summary>Runs the action with PATH set to the given folders.</summary>
    Private Shared Sub WithPath(folders As String, action As Action)
        ' The old PATH is kept so the Finally can restore it even when the action's assertions
        ' throw. Otherwise later tests would lose the stub gpg2.exe.
        Dim path = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", folders)
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    <Fact>
    Public Sub SignedAndEncryptedMessageDecryptsToGoodSignature()
        Dim message = Encrypted("signed secret", sign:=True)
        Assert.Matches("-----BEGIN PGP MESSAGE-----" & vbLf & CommentHeader, message)
        Using w = Verdict(message)
            Assert.Equal("signed secret", w.tBoxOutput.Text)
            ' UserKey is the last eight hex digits of the key ID that Keyring.GenerateKey reads,
            ' which is the short form the label is expected to show.
            Assert.Equal("Good signature" & vbLf & "Key ID " & keys.UserKey, w.labelOutputStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub VerifyGoodSignatureShowsKeyIdAndSigner()
        Using w = Verdict(SignedByUser("Hello"))
            ' The clear-signed text may come back with a trailing line break, so it is trimmed
            ' before comparing.
            Assert.Equal("Hello", w.tBoxOutput.Text.TrimEnd())
            Assert.True(w.labelOutputStatus.Visible)
            Assert.Equal("Good signature" & vbLf & "Key ID " & keys.UserKey, w.labelOutputStatus.Text)
            Assert.Equal("Alice Tester <alice@example.org>", w.ToolTip1.GetToolTip(w.labelOutputStatus))
            Assert.Contains("gpg: Good signature from", w.tBoxGPGOut.Text)

            ' Editing the input hides the old verdict.
            w.tBoxInput.AppendText(" ")
            ' AppendText changes the input, and the verdict label is expected to hide at once.
            Assert.False(w.labelOutputStatus.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DecryptUnsignedMessage()
        Using w = Verdict(Encrypted("unsigned secret"))
            Assert.Equal("unsigned secret", w.tBoxOutput.Text)
            Assert.Equal("Decrypted unsigned message", w.labelOutputStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub VerifyFailuresGetTheirVerdicts()
        Dim signed = SignedByUser("Hello")
        ' Changing one letter of the signed text keeps the armor intact but breaks the signature.
        Using w = Verdict(signed.Replace("Hello", "Hallo"))
            Assert.Equal("BAD signature", w.labelOutputStatus.Text)
        End Using
        ' In multiline mode this matches the armor checksum line: "=" and four characters alone on
        ' a line. The replacement is expected to yield a CRC verdict.
        Using w = Verdict(Regex.Replace(signed, "(?m)^=....$", "=AAAA"))
            Assert.Equal("CRC Error", w.labelOutputStatus.Text)
        End Using
        Using w = Verdict("just some text")
            Assert.Equal("Input doesn't contain OpenPGP data", w.labelOutputStatus.Text)
        End Using
        ' UnsentKey's public key lives only in the other keyring and was never sent, so the user
        ' cannot check it and is offered the fetch button.
        Using w = Verdict(keys.SignedBy(keys.UnsentKey, "Hello"))
            Assert.Equal("Can't check signature: we don't have the public key", w.labelOutputStatus.Text)
            Assert.True(w.buttonGetPubKey.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub GetPublicKeyImportsAndReverifies()
        ' SentKey was sent to the local key server when Keyring was built, so the button can
        ' import it and verify again.
        Using w = Verdict(keys.SignedBy(keys.SentKey, "from Bob"))
            UI.Click(w.buttonGetPubKey)
            Assert.Equal("Good signature" & vbLf & "Key ID " & keys.SentKey, w.labelOutputStatus.Text)
            Assert.Equal("from Bob", w.tBoxOutput.Text.TrimEnd())
        End Using

        ' Again with the long key IDs that gpg.conf can ask for.
        keys.Forget(keys.SentKey)
        ' Forget removed the key imported above, so the button has to fetch it again.
        Dim conf = Path.Combine(keys.Home, "gpg.conf")
        ' With keyid-format long, GnuPG reports 16 hex digits. The label should then show 8 more
        ' digits before the short SentKey.
        File.WriteAllText(conf, Keyring.Conf & "keyid-format long" & vbLf)
        Try
            Using w = Verdict(keys.SignedBy(keys.SentKey, "from Bob"))
                UI.Click(w.buttonGetPubKey)
                Assert.Matches("^Good signature\nKey ID [0-9A-F]{8}" & keys.SentKey & "$", w.labelOutputStatus.Text)
            End Using
        Finally
            ' The shared gpg.conf is restored even if the check fails, so later tests see the
            ' default short IDs.
            File.WriteAllText(conf, Keyring.Conf)
        End Try
    End Sub

    <Fact>
    Public Sub GetPublicKeyMissingFromKeyServer()
        Using w = Verdict(keys.SignedBy(keys.UnsentKey, "from Carol"))
            UI.Click(w.buttonGetPubKey)
            Assert.Equal("Key " & keys.UnsentKey & " not found on the key server. You should probably import it manually.",
                         w.labelOutputStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TestButtonShowsGnupgHelp()
        Using w = UI.Open()
            UI.Click(w.buttonTest)
            Assert.StartsWith("GnuPG output:", w.tBoxGPGOut.Text)
            Assert.Contains("--decrypt", w.tBoxGPGOut.Text)
        End Using

        ' Again with a help text larger than the pipe's buffer, from a gpg2.exe that gives up after 10 s.
        Dim folder = Commands.Run("mktemp", "-d").Trim()
        ' The stub prints exactly 100000 bytes of "--decrypt" lines, more than a pipe buffer
        ' holds. The program must keep reading while GnuPG writes, and timeout ends the stub after
        ' 10 s either way.
        File.WriteAllText(Path.Combine(folder, "gpg2.exe"), "#!/bin/sh" & vbLf & "exec timeout 10 sh -c 'yes -- --decrypt 2>/dev/null | head -c 100000'" & vbLf)
        ' The script must be executable for the program to start it as gpg2.exe.
        Commands.Run("chmod", "+x " & folder & "/gpg2.exe")
        ' The folder comes first so its stub wins. /usr/bin and /bin stay so the script finds sh,
        ' timeout, yes and head.
        WithPath(folder & ":/usr/bin:/bin", Sub()
                                                Using w = UI.Open()
                                                    UI.Click(w.buttonTest)
                                                    ' "GnuPG output:" is 13 characters, so with one more
                                                    ' character and the 100000 bytes the pane should
                                                    ' hold 100014.
                                                    Assert.Equal("GnuPG output:".Length + 1 + 100000, w.tBoxGPGOut.Text.Length)
                                                End Using
                                            End Sub)
        Directory.Delete(folder, True)
    End Sub

End Class
