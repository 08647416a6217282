''' <summary>
''' Declares a public class that currently defines no members or behavior.
''' </summary>
Public Class SettingsBox

End Class
