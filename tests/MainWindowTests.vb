''' <summary>
''' Drives MainWindow through its controls as a user does: clicks, typing, menus.
''' </summary>
<Collection("GUI")>
Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsWindowWithExecuteDisabledAndVerdictHidden()
        ' A fresh window has no mode ticked, so Execute is off and no verdict or fetch button
        ' shows.
        Using w = UI.Open()
            Assert.True(w.Visible)
            Assert.False(w.buttonExecute.Enabled)
            Assert.False(w.labelOutputStatus.Visible)
            Assert.False(w.buttonGetPubKey.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ModeBoxesExcludeDecryptAndEnableTheirKeyBoxes()
        Using w = UI.Open()
            UI.Click(w.ckbSign)
            Assert.True(w.buttonExecute.Enabled)
            Assert.True(w.cBoxSignKey.Enabled)
            Assert.False(w.cBoxCrypKey.Enabled)

            ' Decrypt excludes Sign and reuses the sign key box under the label "Decipher key".
            UI.Click(w.ckbDecrypt)
            Assert.False(w.ckbSign.Checked)
            Assert.Equal("Decipher key", w.labSignKey.Text)
            Assert.True(w.cBoxSignKey.Enabled)

            ' Encrypt excludes Decrypt, which gives the box back its "Sign key" label and leaves
            ' it disabled.
            UI.Click(w.ckbEncrypt)
            Assert.False(w.ckbDecrypt.Checked)
            Assert.Equal("Sign key", w.labSignKey.Text)
            Assert.True(w.cBoxCrypKey.Enabled)
            Assert.False(w.cBoxSignKey.Enabled)

            ' Sign was unticked by Decrypt and Decrypt by Encrypt, so unticking Encrypt leaves no
            ' mode and Execute is disabled again.
            UI.Click(w.ckbEncrypt)
            Assert.False(w.buttonExecute.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersion()
        Using w = UI.Open()
            UI.Click(w.AboutToolStripMenuItem)
            ' OpenForm finds the About box by its class name and fails unless exactly one is
            ' visible.
            Dim about = UI.OpenForm("AboutBox")
            Dim version = GetType(VisualGPG.MainWindow).Assembly.GetName().Version.ToString()
            Assert.Contains("VisualGPG", about.Text)
            Assert.Contains(about.Controls.Cast(Of Control)(), Function(c) c.Text = "Version " & version)
            about.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HiddenSettingsMenuOpensSettingsWindow()
        Using w = UI.Open()
            ' The menu item is not available to the user, but raising its OnClick directly still
            ' opens the settings window.
            Assert.False(w.SettingsToolStripMenuItem.Available)
            UI.Click(w.SettingsToolStripMenuItem)
            UI.OpenForm("SettingsBox").Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClearButtonEmptiesInput()
        Using w = UI.Open()
            w.tBoxInput.Text = "some text"
            UI.Click(w.buttonClearInput)
            Assert.Equal("", w.tBoxInput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnlockMakesOutputEditableWhileTicked()
        Using w = UI.Open()
            Assert.True(w.tBoxOutput.ReadOnly)
            UI.Click(w.ckbUnlockOutput)
            Assert.False(w.tBoxOutput.ReadOnly)
            UI.Click(w.ckbUnlockOutput)
            Assert.True(w.tBoxOutput.ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsOutputOnClipboard()
        Using w = UI.Open()
            ' The output box is read-only, but setting Text from code still works.
            w.tBoxOutput.Text = "copied text"
            UI.Click(w.buttonCopy)
            Assert.Equal("copied text", Clipboard.GetText())
        End Using
    End Sub

End Class
