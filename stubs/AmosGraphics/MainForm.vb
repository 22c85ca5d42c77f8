' Stand-in for the host program: its start and main window. It loads a diagram file and a plug-in
' DLL named on the command line, lists the diagram's elements and offers each plug-in class in the
' Plugins menu.
Public Class MainForm
    Inherits Form

    Private ReadOnly elementList As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    <STAThread>
    Public Shared Sub Main(args As String())
        PathDiagrammer.Load(File.ReadAllLines(args(0)))
        Application.Run(New MainForm(Assembly.LoadFrom(args(1))))
    End Sub

    Public Sub New(pluginAssembly As Assembly)
        Text = "Path diagram"
        ClientSize = New Size(480, 360)
        elementList.Columns.Add("Element", 240)
        elementList.Columns.Add("Value1", 110)
        elementList.Columns.Add("Value2", 110)
        Dim menu As New MenuStrip With {.ShowItemToolTips = True}
        Dim plugins As New ToolStripMenuItem("&Plugins")
        menu.Items.Add(plugins)
        menu.Items.Add("&Analysis Properties", Nothing, Sub() PathDiagrammer.AnalysisProperties.ShowDialog(Me))
        ' Each plug-in class is created once; every click on its item calls MainSub on that instance.
        For Each pluginType In pluginAssembly.GetExportedTypes().Where(Function(t) GetType(IPlugin).IsAssignableFrom(t) AndAlso Not t.IsAbstract)
            Dim plugin = CType(Activator.CreateInstance(pluginType), IPlugin)
            plugins.DropDownItems.Add(plugin.Name(), Nothing, Sub() plugin.MainSub()).ToolTipText = plugin.Description()
        Next
        Controls.Add(elementList)
        Controls.Add(menu)
        MainMenuStrip = menu
        PathDiagrammer.MainWindow = Me
        ShowElements()
    End Sub

    Friend Sub ShowElements()
        elementList.Items.Clear()
        For Each element In PathDiagrammer.PDElements
            elementList.Items.Add(New ListViewItem({element.Label, element.Value1, element.Value2}))
        Next
    End Sub
End Class
