' What the plug-in does, run the way the host runs it: a diagram in PathDiagrammer, a CPlugin, and
' MainSub driving the real dialog the way a user does, while the host calls are read from what
' the host writes.
Public Class NameParametersTests

    ''' <summary>
    ''' Both the check-box names of every parameter type and the check set for a step that ticks all
    ''' five.
    ''' </summary>
    Private Const AllTypes As String = "chkCovariances chkWeights chkVariances chkMeans chkIntercepts"
    ' Value1/Value2 of X1 X2 X3 Y Z, of the paths X1>Y X2>Y Y>Z, and of the covariances X1-X2 X1-X3 X2-X3.
    Private Const Unnamed As String = "/ v_named/ /m_named / / / w_named/ / / c_named/ /"

    ''' <summary>
    ''' PathDiagrammer writes each host call's name to standard output, so redirecting it here lets
    ''' Calls read back which host calls a run made, in order.
    ''' </summary>
    Private ReadOnly hostCalls As New StringWriter
    Private messageBoxes As Integer

    ''' <summary>
    ''' Each test starts from the same diagram with means and intercepts estimated; Load makes Y and
    ''' Z endogenous because paths point to them, so X1 to X3 carry variances and means and Y and Z
    ''' carry intercepts.
    ''' </summary>
    Public Sub New()
        Console.SetOut(hostCalls)
        PathDiagrammer.GetCheckBox("AnalysisPropertiesForm", "MeansInterceptsCheck").Checked = True
        PathDiagrammer.Load({
            "variable X1", "variable X2 v_named", "variable X3 - m_named", "variable Y", "variable Z",
            "path X1 Y", "path X2 Y w_named", "path Y Z",
            "covariance X1 X2", "covariance X1 X3 c_named", "covariance X2 X3"})
    End Sub

    ''' <summary>Calls MainSub and, each time the dialog waits for the user, runs the next step on it; a message box is closed.</summary>
    Private Function Run(plugin As CPlugin, ParamArray steps As Action(Of Form)()) As Integer
        Dim pending As New Queue(Of Action(Of Form))(steps)
        ' A step's click can show a message box, whose own loop raises Idle again; busy stops the
        ' next step from running inside the one still in progress.
        Dim busy As Boolean
        Dim onIdle As EventHandler =
            Sub(sender, e)
                Dim open = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
                ' A message box is closed and counted before any step runs, so the step after an
                ' invalid entry meets the dialog again.
                Dim message = open.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                If message IsNot Nothing Then
                    messageBoxes += 1
                    message.Close()
                    Return
                End If
                Dim dialog = open.FirstOrDefault(Function(f) f.Name = "frmNameParameters")
                ' Steps run one per Idle and only while the dialog is open; once the queue is
                ' empty the dialog waits.
                If busy OrElse dialog Is Nothing OrElse pending.Count = 0 Then Return
                busy = True
                pending.Dequeue()(dialog)
                busy = False
            End Sub
        AddHandler Application.Idle, onIdle
        Try
            ' Idle fires only in the loop that runs while MainSub's dialog is showing, so every
            ' step runs inside this call.
            Return plugin.MainSub()
        Finally
            RemoveHandler Application.Idle, onIdle
            ' A run whose dialog closed before all its steps were used fails here.
            Assert.Empty(pending)
        End Try
    End Function

    ''' <summary>A step that checks exactly the named types (all kept if Nothing), sets prefixes ("txt..=.."), and clicks the button.</summary>
    Private Shared Function Entry(checks As String, button As String, ParamArray prefixes As String()) As Action(Of Form)
        Return Sub(dialog)
                   ' With checks Nothing the loop has nothing to visit and every box keeps its
                   ' state; "" unchecks all five.
                   For Each box In If(checks Is Nothing, {}, AllTypes.Split(" "c))
                       Control(Of CheckBox)(dialog, box).Checked = checks.Split(" "c).Contains(box)
                   Next
                   For Each prefix In prefixes
                       ' "txtCovariances=" splits into the name and "", so the box is emptied.
                       Control(Of TextBox)(dialog, prefix.Split("="c)(0)).Text = prefix.Split("="c)(1)
                   Next
                   Control(Of Button)(dialog, button).PerformClick()
               End Sub
    End Function

    Private Shared Function Control(Of T As Control)(dialog As Form, name As String) As T
        ' Single throws unless exactly one control of that name exists anywhere in the dialog.
        Return CType(dialog.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Names() As String
        ' Same layout as Unnamed: Value1/Value2 of each element in load order.
        Return String.Join(" ", PathDiagrammer.PDElements.Select(Function(e) e.Value1 & "/" & e.Value2))
    End Function

    Private Function Calls() As String
        Return String.Join(" ", hostCalls.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
    End Function

    <Fact>
    Public Sub NamesEveryUnnamedParameterTypeByType()
        Assert.Equal(0, Run(New CPlugin, Entry(AllTypes, "btnOK")))
        ' Numbering is per type and skips named values: X2's v_named leaves V1 for X1 and V2 for
        ' X3, and X3's m_named leaves M1 and M2 for X1 and X2.
        Assert.Equal("V1/M1 v_named/M2 V2/m_named /I1 /I2 W1/ w_named/ W2/ C1/ c_named/ C2/", Names())
        Assert.Equal("DisplayInputPD UndoToHere DiagramRedrawDiagram UndoResume InvalidateOutput", Calls())
    End Sub

    <Fact>
    Public Sub CancelNamesNothingAndReturnsOne()
        Assert.Equal(1, Run(New CPlugin, Entry(AllTypes, "btnCancel")))
        Assert.Equal(Unnamed, Names())
        ' Cancelling leaves only the call made before the dialog opened.
        Assert.Equal("DisplayInputPD", Calls())
    End Sub

    <Fact>
    Public Sub NamesOnlyCheckedTypesAndInvalidatesOutputOnlyWhenSomethingChanged()
        Dim plugin As New CPlugin
        Run(plugin, Entry("chkWeights", "btnOK"))
        Assert.Equal("/ v_named/ /m_named / / W1/ w_named/ W2/ / c_named/ /", Names())
        Assert.EndsWith("InvalidateOutput", Calls())
        ' Cleared so that Calls reads only the second run.
        hostCalls.GetStringBuilder().Clear()
        Run(plugin, Entry("chkWeights", "btnOK"))
        ' The second run finds no unnamed weight, so InvalidateOutput is not called.
        Assert.Equal("DisplayInputPD UndoToHere DiagramRedrawDiagram UndoResume", Calls())
    End Sub

    <Fact>
    Public Sub WithoutMeansAndInterceptsTheirControlsAreDisabledAndDefaultsAreFilled()
        ' Means and intercepts are estimated and checked in a cancelled run, then no longer estimated.
        Dim plugin As New CPlugin
        ' Weights are unchecked here, and that state carries into the next run.
        Run(plugin, Entry("chkCovariances chkVariances chkMeans chkIntercepts", "btnCancel"))
        PathDiagrammer.GetCheckBox("AnalysisPropertiesForm", "MeansInterceptsCheck").Checked = False
        Dim shown As String = ""
        Run(plugin,
            Sub(dialog)
                For Each name In {"chkMeans", "chkIntercepts", "txtMeans", "txtIntercepts", "chkCovariances"}
                    shown &= Control(Of Control)(dialog, name).Enabled & " "
                Next
                For Each name In {"txtCovariances", "txtWeights", "txtVariances", "txtMeans", "txtIntercepts"}
                    shown &= Control(Of TextBox)(dialog, name).Text
                Next
            End Sub,
            Entry(Nothing, "btnOK"))
        ' The prefix boxes show C, W, V, M and I.
        Assert.Equal("False False False False True CWVMI", shown)
        ' Means and intercepts stay unnamed although still checked, and weights stay unnamed from
        ' the first run's unchecking.
        Assert.Equal("V1/ v_named/ V2/m_named / / / w_named/ / C1/ c_named/ C2/", Names())
    End Sub

    <Fact>
    Public Sub InvalidEntriesShowAMessageAndKeepTheDialogOpen()
        Assert.Equal(0, Run(New CPlugin,
            Entry("", "btnOK"),
            Entry("chkCovariances", "btnOK", "txtCovariances="),
            Entry("chkCovariances", "btnOK", "txtCovariances=w"),
            Entry("chkCovariances", "btnOK", "txtCovariances=K")))
        ' The first three entries are each refused with a message box and the dialog stays open;
        ' only K is accepted.
        Assert.Equal(3, messageBoxes)
        Assert.Equal("/ v_named/ /m_named / / / w_named/ / K1/ c_named/ K2/", Names())
    End Sub

    <Fact>
    Public Sub CheckStatesAndPrefixesCarryOverBetweenRuns()
        Dim plugin As New CPlugin
        Run(plugin, Entry("chkCovariances chkWeights", "btnOK", "txtCovariances=K"))
        PathDiagrammer.Load({"variable X", "variable Y", "path X Y", "covariance X Y"})
        Run(plugin, Entry(Nothing, "btnOK"))
        ' On the new diagram only the weight and the covariance get names, and the covariance uses
        ' the kept prefix K.
        Assert.Equal("/ / W1/ K1/", Names())
    End Sub
End Class
