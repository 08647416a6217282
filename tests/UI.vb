Imports System.Reflection

''' <summary>
''' Opens the main window and clicks its controls the way a mouse click reaches them.
''' </summary>
Friend Module UI

    Function Open() As VisualGPG.MainWindow
        Dim w As New VisualGPG.MainWindow()
        w.Show()
        Application.DoEvents()
        Return w
    End Function

    ''' <summary>Raises the control's own OnClick, as a mouse click does (a check box toggles first).</summary>
    Sub Click(target As Object)
        target.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing) _
            .Invoke(target, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>The open, visible form of the given class name.</summary>
    Function OpenForm(name As String) As Form
        Dim found = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Name = name AndAlso f.Visible).ToList()
        Assert.Single(found)
        Return found(0)
    End Function

End Module
