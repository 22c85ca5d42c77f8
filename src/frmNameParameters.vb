Imports System.Windows.Forms

Partial Public Class frmNameParameters

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The prefixes are set only the first time the form is shown. The dialog is hidden rather than
    ''' disposed, so prefixes typed later are kept on later runs.
    ''' </summary>
    Private Sub frmNameParameters_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged is raised each time the dialog is shown or hidden. Only showings are
        ' handled, and the prefixes are set only the first time.
        If Not Visible Then Return
        Static bLoaded As Boolean
        If Not bLoaded Then
            txtCovariances.Text = "C"
            txtWeights.Text = "W"
            txtVariances.Text = "V"
            txtMeans.Text = "M"
            txtIntercepts.Text = "I"
        End If
        bLoaded = True
        ' Means and intercepts exist only when the analysis estimates them, so their controls
        ' follow that analysis property each time the form is shown.
        Dim bMeansInterceptsCheckState As Boolean = AmosGraphics.PathDiagrammer.GetCheckBox("AnalysisPropertiesForm", "MeansInterceptsCheck").Checked
        txtMeans.Enabled = bMeansInterceptsCheckState
        txtIntercepts.Enabled = bMeansInterceptsCheckState
        chkMeans.Enabled = bMeansInterceptsCheckState
        chkIntercepts.Enabled = bMeansInterceptsCheckState
    End Sub

    ''' <summary>
    ''' Rules: at least one box is checked, every checked type has a prefix, and all five prefixes
    ''' differ, ignoring case.
    ''' </summary>
    Private Function IsValid() As Boolean
        If chkCovariances.CheckState = CheckState.Unchecked AndAlso chkWeights.CheckState = CheckState.Unchecked AndAlso chkVariances.CheckState = CheckState.Unchecked AndAlso chkMeans.CheckState = CheckState.Unchecked AndAlso chkIntercepts.CheckState = CheckState.Unchecked Then
            MsgBox("Please make sure that at least one checkbox is checked, or press Escape.")
            IsValid = False
        ElseIf chkCovariances.CheckState = CheckState.Checked AndAlso txtCovariances.Text = "" Then
            MsgBox("Please enter a prefix for names of covariances.")
            IsValid = False
        ElseIf chkWeights.CheckState = CheckState.Checked AndAlso txtWeights.Text = "" Then
            MsgBox("Please enter a prefix for names of regression weights.")
            IsValid = False
        ElseIf chkVariances.CheckState = CheckState.Checked AndAlso txtVariances.Text = "" Then
            MsgBox("Please enter a prefix for names of variances.")
            IsValid = False
        ElseIf chkMeans.CheckState = CheckState.Checked AndAlso txtMeans.Text = "" Then
            MsgBox("Please enter a prefix for names of means.")
            IsValid = False
        ElseIf chkIntercepts.CheckState = CheckState.Checked AndAlso txtIntercepts.Text = "" Then
            MsgBox("Please enter a prefix for names of intercepts.")
            IsValid = False
        Else
            ' Lower-casing makes "c" and "C" count as the same prefix.
            Dim sPrefix(4) As String
            sPrefix(0) = LCase(txtCovariances.Text)
            sPrefix(1) = LCase(txtWeights.Text)
            sPrefix(2) = LCase(txtVariances.Text)
            sPrefix(3) = LCase(txtMeans.Text)
            sPrefix(4) = LCase(txtIntercepts.Text)
            Dim i As Integer

            ' Each prefix is compared with every earlier one, 10 pairs in all. Unchecked and
            ' disabled types are included.
            For i = 1 To 4
                Dim j As Integer
                For j = 0 To i - 1
                    If sPrefix(i) = sPrefix(j) Then
                        MsgBox("Please use distinct prefixes for each parameter type.")
                        IsValid = False
                        Exit Function
                    End If
                Next j
            Next i
            IsValid = True
        End If
    End Function

    ''' <summary>
    ''' An invalid entry leaves the dialog open so it can be corrected.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If IsValid() Then
            DialogResult = DialogResult.OK
            Hide()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Hide()
    End Sub
End Class
