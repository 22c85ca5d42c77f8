' Stand-in for the host program: the diagram on screen and the calls that a plug-in makes of the host.
' Each call but GetCheckBox writes its name to standard output; only DiagramRedrawDiagram does more.
Public Class PathDiagrammer
    Public Shared ReadOnly PDElements As New List(Of PDElement)
    Friend Shared MainWindow As MainForm
    Friend Shared ReadOnly AnalysisProperties As Form = NewAnalysisPropertiesForm()

    ''' <summary>
    ''' Replaces the diagram with the elements of a diagram file, one a line: "variable NAME",
    ''' "path FROM TO" or "covariance NAME NAME", then Value1 and Value2 where named ("-" for
    ''' none). Lines starting with # are comments. A variable that a path points to is endogenous.
    ''' </summary>
    Public Shared Sub Load(lines As IEnumerable(Of String))
        PDElements.Clear()
        For Each line In lines
            Dim words = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length = 0 OrElse words(0).StartsWith("#") Then Continue For
            Dim nNames = If(words(0) = "variable", 1, 2)
            If Array.IndexOf({"variable", "path", "covariance"}, words(0)) < 0 OrElse words.Length <= nNames Then
                Throw New FormatException("Not a diagram element: " & line)
            End If
            Dim values = words.Skip(1 + nNames).Select(Function(w) If(w = "-", "", w)).ToArray()
            PDElements.Add(New PDElement(words(0), words.Skip(1).Take(nNames).ToArray(), values))
        Next
        For Each path In PDElements.Where(Function(e) e.IsPath())
            For Each variable In PDElements.Where(Function(e) e.Kind = "variable" AndAlso e.Names(0) = path.Names(1))
                variable.Endogenous = True
            Next
        Next
    End Sub

    Public Shared Sub DisplayInputPD()
        Console.WriteLine("DisplayInputPD")
    End Sub

    Public Shared Sub UndoToHere()
        Console.WriteLine("UndoToHere")
    End Sub

    Public Shared Sub UndoResume()
        Console.WriteLine("UndoResume")
    End Sub

    Public Shared Sub DiagramRedrawDiagram()
        Console.WriteLine("DiagramRedrawDiagram")
        If MainWindow IsNot Nothing Then MainWindow.ShowElements()
    End Sub

    Public Shared Sub InvalidateOutput()
        Console.WriteLine("InvalidateOutput")
    End Sub

    ''' <summary>Returns the check box of that name on the host's form of that name.</summary>
    Public Shared Function GetCheckBox(formName As String, checkBoxName As String) As CheckBox
        Dim hostForm = {AnalysisProperties}.First(Function(f) f.Name = formName)
        Return CType(hostForm.Controls(checkBoxName), CheckBox)
    End Function

    Private Shared Function NewAnalysisPropertiesForm() As Form
        Dim propertiesForm As New Form With {.Name = "AnalysisPropertiesForm", .Text = "Analysis Properties",
            .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(260, 80)}
        propertiesForm.Controls.Add(New CheckBox With {.Name = "MeansInterceptsCheck",
            .Text = "Estimate means and intercepts", .Location = New Point(12, 12), .AutoSize = True})
        Dim closeButton As New Button With {.Text = "Close", .DialogResult = DialogResult.OK, .Location = New Point(170, 45)}
        propertiesForm.Controls.Add(closeButton)
        propertiesForm.AcceptButton = closeButton
        propertiesForm.CancelButton = closeButton
        Return propertiesForm
    End Function
End Class
