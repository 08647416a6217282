''' <summary>
''' Temporary GnuPG keyrings made with gpg1: the user's own (set as GNUPGHOME, so every GnuPG
''' run of the program uses it) and another person's, whose signer keys the user lacks. The
''' sent key is on the local key server (stubs/keyserver), the unsent one is not.
''' </summary>
Public Class Keyring
    Implements IDisposable

    Public ReadOnly Home As String = NewHome()
    Public ReadOnly OtherHome As String = NewHome()
    Public ReadOnly UserKey As String = GenerateKey(Home, "Alice Tester", "alice@example.org")
    Public ReadOnly SentKey As String = GenerateKey(OtherHome, "Bob Sender", "bob@example.org")
    Public ReadOnly UnsentKey As String = GenerateKey(OtherHome, "Carol Keeper", "carol@example.org")

    Public Sub New()
        Gpg(OtherHome, "--send-keys " & SentKey)
        Environment.SetEnvironmentVariable("GNUPGHOME", Home)
    End Sub

    ''' <summary>The text clear-signed in the other keyring by the given key.</summary>
    Public Function SignedBy(key As String, text As String) As String
        Return Gpg(OtherHome, "-a --clearsign -u " & key, text)
    End Function

    ''' <summary>The gpg.conf of both keyrings.</summary>
    Public Const Conf As String = "emit-version" & vbLf & "keyserver hkp://127.0.0.1:11371" & vbLf

    ''' <summary>Deletes the public key from the user's keyring.</summary>
    Public Sub Forget(key As String)
        Gpg(Home, "--yes --delete-keys " & key)
    End Sub

    Private Shared Function NewHome() As String
        ' mktemp makes the folder private, as GnuPG wants its home.
        Dim home = Commands.Run("mktemp", "-d").Trim()
        File.WriteAllText(Path.Combine(home, "gpg.conf"), Conf)
        Return home
    End Function

    Private Shared Function GenerateKey(home As String, name As String, email As String) As String
        Gpg(home, "--gen-key", "Key-Type: RSA" & vbLf & "Key-Length: 1024" & vbLf & "Name-Real: " & name & vbLf &
                               "Name-Email: " & email & vbLf & "Expire-Date: 0" & vbLf & "%commit" & vbLf)
        Dim pub = Gpg(home, "--with-colons --list-keys " & email).Split({vbLf}, StringSplitOptions.None).First(Function(l) l.StartsWith("pub:"))
        Return pub.Split(":"c)(4).Substring(8)
    End Function

    Private Shared Function Gpg(home As String, arguments As String, Optional input As String = "") As String
        Return Commands.Run("gpg1", "--homedir """ & home & """ --batch " & arguments, input)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Home, True)
        Directory.Delete(OtherHome, True)
    End Sub

End Class

''' <summary>
''' The tests that open windows or run GnuPG: one at a time, as the program uses fixed temp files.
''' </summary>
<CollectionDefinition("GUI")>
Public Class GuiCollection
    Implements ICollectionFixture(Of Keyring)
End Class
