Partial Class frmNameParameters
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtCovariances As System.Windows.Forms.TextBox
    Friend WithEvents chkCovariances As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeights As System.Windows.Forms.CheckBox
    Friend WithEvents txtWeights As System.Windows.Forms.TextBox
    Friend WithEvents chkVariances As System.Windows.Forms.CheckBox
    Friend WithEvents txtVariances As System.Windows.Forms.TextBox
    Friend WithEvents chkMeans As System.Windows.Forms.CheckBox
    Friend WithEvents txtMeans As System.Windows.Forms.TextBox
    Friend WithEvents chkIntercepts As System.Windows.Forms.CheckBox
    Friend WithEvents txtIntercepts As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtCovariances = New System.Windows.Forms.TextBox
        Me.chkCovariances = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkWeights = New System.Windows.Forms.CheckBox
        Me.txtWeights = New System.Windows.Forms.TextBox
        Me.chkVariances = New System.Windows.Forms.CheckBox
        Me.txtVariances = New System.Windows.Forms.TextBox
        Me.chkMeans = New System.Windows.Forms.CheckBox
        Me.txtMeans = New System.Windows.Forms.TextBox
        Me.chkIntercepts = New System.Windows.Forms.CheckBox
        Me.txtIntercepts = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtCovariances
        '
        Me.txtCovariances.Location = New System.Drawing.Point(40, 40)
        Me.txtCovariances.Name = "txtCovariances"
        Me.txtCovariances.Size = New System.Drawing.Size(64, 20)
        Me.txtCovariances.TabIndex = 0
        Me.txtCovariances.Text = ""
        '
        'chkCovariances
        '
        Me.chkCovariances.Location = New System.Drawing.Point(120, 40)
        Me.chkCovariances.Name = "chkCovariances"
        Me.chkCovariances.Size = New System.Drawing.Size(144, 24)
        Me.chkCovariances.TabIndex = 1
        Me.chkCovariances.Text = "&Covariances"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Prefix"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(120, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Parameters"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkWeights
        '
        Me.chkWeights.Location = New System.Drawing.Point(120, 72)
        Me.chkWeights.Name = "chkWeights"
        Me.chkWeights.Size = New System.Drawing.Size(144, 24)
        Me.chkWeights.TabIndex = 5
        Me.chkWeights.Text = "&Regression weights"
        '
        'txtWeights
        '
        Me.txtWeights.Location = New System.Drawing.Point(40, 72)
        Me.txtWeights.Name = "txtWeights"
        Me.txtWeights.Size = New System.Drawing.Size(64, 20)
        Me.txtWeights.TabIndex = 4
        Me.txtWeights.Text = ""
        '
        'chkVariances
        '
        Me.chkVariances.Location = New System.Drawing.Point(120, 104)
        Me.chkVariances.Name = "chkVariances"
        Me.chkVariances.Size = New System.Drawing.Size(144, 24)
        Me.chkVariances.TabIndex = 7
        Me.chkVariances.Text = "&Variances"
        '
        'txtVariances
        '
        Me.txtVariances.Location = New System.Drawing.Point(40, 104)
        Me.txtVariances.Name = "txtVariances"
        Me.txtVariances.Size = New System.Drawing.Size(64, 20)
        Me.txtVariances.TabIndex = 6
        Me.txtVariances.Text = ""
        '
        'chkMeans
        '
        Me.chkMeans.Location = New System.Drawing.Point(120, 136)
        Me.chkMeans.Name = "chkMeans"
        Me.chkMeans.Size = New System.Drawing.Size(144, 24)
        Me.chkMeans.TabIndex = 9
        Me.chkMeans.Text = "&Means"
        '
        'txtMeans
        '
        Me.txtMeans.Location = New System.Drawing.Point(40, 136)
        Me.txtMeans.Name = "txtMeans"
        Me.txtMeans.Size = New System.Drawing.Size(64, 20)
        Me.txtMeans.TabIndex = 8
        Me.txtMeans.Text = ""
        '
        'chkIntercepts
        '
        Me.chkIntercepts.Location = New System.Drawing.Point(120, 168)
        Me.chkIntercepts.Name = "chkIntercepts"
        Me.chkIntercepts.Size = New System.Drawing.Size(144, 24)
        Me.chkIntercepts.TabIndex = 11
        Me.chkIntercepts.Text = "&Intercepts"
        '
        'txtIntercepts
        '
        Me.txtIntercepts.Location = New System.Drawing.Point(40, 168)
        Me.txtIntercepts.Name = "txtIntercepts"
        Me.txtIntercepts.Size = New System.Drawing.Size(64, 20)
        Me.txtIntercepts.TabIndex = 10
        Me.txtIntercepts.Text = ""
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(42, 208)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 32)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(162, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'frmNameParameters
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkIntercepts)
        Me.Controls.Add(Me.txtIntercepts)
        Me.Controls.Add(Me.chkMeans)
        Me.Controls.Add(Me.txtMeans)
        Me.Controls.Add(Me.chkVariances)
        Me.Controls.Add(Me.txtVariances)
        Me.Controls.Add(Me.chkWeights)
        Me.Controls.Add(Me.txtWeights)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkCovariances)
        Me.Controls.Add(Me.txtCovariances)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmNameParameters"
        Me.Text = "Amos Graphics"
        Me.ResumeLayout(False)

    End Sub

End Class
