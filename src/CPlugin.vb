Imports System.Windows.Forms

Imports AmosGraphics
Public Class CPlugin
    Implements AmosGraphics.IPlugin

    ''' <summary>
    ''' This one form instance is shared by every MainSub call, so check states and prefixes carry
    ''' over between runs.
    ''' </summary>
    Private f As New frmNameParameters

    'This is the main plug-in routine.
    'Return a value of 0 from MainSub to indicate that AmosGraphics should act as if
    'your plug-in routine were successful; 1 to indicate that AmosGraphics should
    'act as if the command were cancelled. 
    Public Function MainSub() As Integer Implements AmosGraphics.IPlugin.MainSub

        ' Each type numbers from 1 on its own, e.g. two unnamed covariances and one unnamed path
        ' give C1, C2 and W1.
        Dim nCovariances As Integer = 0
        Dim oElement As AmosGraphics.PDElement
        Dim nIntercepts As Integer = 0
        Dim nMeans As Integer = 0
        Dim nVariances As Integer = 0
        Dim nWeights As Integer = 0
        Dim bUpdateStructureNeeded As Boolean

        ' The input diagram is shown so the model being named is the one on screen.
        AmosGraphics.PathDiagrammer.DisplayInputPD()

        If f.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return 1
        bUpdateStructureNeeded = False

        'Set an Undo bookmark
        AmosGraphics.PathDiagrammer.UndoToHere()

        ' The Finally block always resumes undo after the bookmark, even if renaming throws.
        Try
            For Each oElement In AmosGraphics.PathDiagrammer.PDElements
                If oElement.IsCovariance() Then
                    If f.chkCovariances.CheckState = CheckState.Checked Then
                        ' Only empty names are filled, and an existing name never advances the
                        ' counter.
                        If oElement.Value1 = "" Then
                            nCovariances = nCovariances + 1
                            oElement.Value1 = f.txtCovariances.Text & CStr(nCovariances)
                            bUpdateStructureNeeded = True

                        End If
                    End If
                End If
                If oElement.IsPath() Then
                    If f.chkWeights.CheckState = CheckState.Checked Then
                        If oElement.Value1 = "" Then
                            nWeights = nWeights + 1
                            oElement.Value1 = f.txtWeights.Text & CStr(nWeights)
                            bUpdateStructureNeeded = True

                        End If
                    End If
                End If
                ' Exogenous variables keep their variance in Value1 and their mean in Value2.
                ' Endogenous variables keep their intercept in Value2. A disabled means or intercepts box
                ' (not estimated) names nothing, even when it stays checked from an earlier run.
                If oElement.IsExogenousVariable Then
                    If f.chkVariances.CheckState = CheckState.Checked Then
                        If oElement.Value1 = "" Then
                            nVariances = nVariances + 1
                            oElement.Value1 = f.txtVariances.Text & CStr(nVariances)
                            bUpdateStructureNeeded = True

                        End If
                    End If
                    If f.chkMeans.Enabled AndAlso f.chkMeans.CheckState = CheckState.Checked Then
                        If oElement.Value2 = "" Then
                            nMeans = nMeans + 1
                            oElement.Value2 = f.txtMeans.Text & CStr(nMeans)
                            bUpdateStructureNeeded = True
                        End If
                    End If
                End If
                If oElement.IsEndogenousVariable Then
                    If f.chkIntercepts.Enabled AndAlso f.chkIntercepts.CheckState = CheckState.Checked Then
                        If oElement.Value2 = "" Then
                            nIntercepts = nIntercepts + 1
                            oElement.Value2 = f.txtIntercepts.Text & CStr(nIntercepts)
                            bUpdateStructureNeeded = True
                        End If
                    End If
                End If
            Next
            ' This redraw is skipped if the loop throws.
            AmosGraphics.PathDiagrammer.DiagramRedrawDiagram()

        Finally
            AmosGraphics.PathDiagrammer.UndoResume()
            'mark data as invalid if something has changed
            If bUpdateStructureNeeded Then
                AmosGraphics.PathDiagrammer.InvalidateOutput()
            End If
        End Try
    End Function

    Public Function Name() As String Implements AmosGraphics.IPlugin.Name
        Name = "Name Parameters"
    End Function

    Public Function Description() As String Implements AmosGraphics.IPlugin.Description
        Description = "Name the parameters in the model"
    End Function

End Class
