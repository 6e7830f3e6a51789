Partial Class frmMapping
    Inherits System.Windows.Forms.Form

#Region "Properties"
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents rdoTwoNames As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOneName As System.Windows.Forms.RadioButton
    Friend WithEvents lblLName As System.Windows.Forms.Label
    Friend WithEvents lstFName As System.Windows.Forms.ListBox
    Friend WithEvents lblFName As System.Windows.Forms.Label
    Friend WithEvents lstLName As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstAddress As System.Windows.Forms.ListBox
    Friend WithEvents lstCity As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstState As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstZIP As System.Windows.Forms.ListBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
#End Region

#Region "Deinitialize"
    Private components As System.ComponentModel.IContainer

    ' Dispose method provided by windows forms
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Windows Form Designer generated code"
    ' This procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMapping))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.rdoTwoNames = New System.Windows.Forms.RadioButton
        Me.rdoOneName = New System.Windows.Forms.RadioButton
        Me.lblLName = New System.Windows.Forms.Label
        Me.lstFName = New System.Windows.Forms.ListBox
        Me.lblFName = New System.Windows.Forms.Label
        Me.lstLName = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstAddress = New System.Windows.Forms.ListBox
        Me.lstCity = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstState = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lstZIP = New System.Windows.Forms.ListBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Comma Separated Value Files (*.csv)|*.csv|All Files (*.*)|*.*"
        '
        'rdoTwoNames
        '
        Me.rdoTwoNames.Checked = True
        Me.rdoTwoNames.Location = New System.Drawing.Point(8, 256)
        Me.rdoTwoNames.Name = "rdoTwoNames"
        Me.rdoTwoNames.Size = New System.Drawing.Size(232, 16)
        Me.rdoTwoNames.TabIndex = 0
        Me.rdoTwoNames.TabStop = True
        Me.rdoTwoNames.Text = "Different Fields for First and Last Names"
        '
        'rdoOneName
        '
        Me.rdoOneName.Location = New System.Drawing.Point(8, 272)
        Me.rdoOneName.Name = "rdoOneName"
        Me.rdoOneName.Size = New System.Drawing.Size(232, 16)
        Me.rdoOneName.TabIndex = 1
        Me.rdoOneName.Text = "Only One Name Field"
        '
        'lblLName
        '
        Me.lblLName.Location = New System.Drawing.Point(112, 8)
        Me.lblLName.Name = "lblLName"
        Me.lblLName.Size = New System.Drawing.Size(64, 16)
        Me.lblLName.TabIndex = 8
        Me.lblLName.Text = "Last Name"
        '
        'lstFName
        '
        Me.lstFName.Location = New System.Drawing.Point(8, 24)
        Me.lstFName.Name = "lstFName"
        Me.lstFName.Size = New System.Drawing.Size(96, 225)
        Me.lstFName.TabIndex = 7
        '
        'lblFName
        '
        Me.lblFName.Location = New System.Drawing.Point(8, 8)
        Me.lblFName.Name = "lblFName"
        Me.lblFName.Size = New System.Drawing.Size(64, 16)
        Me.lblFName.TabIndex = 5
        Me.lblFName.Text = "First Name"
        '
        'lstLName
        '
        Me.lstLName.Location = New System.Drawing.Point(112, 24)
        Me.lstLName.Name = "lstLName"
        Me.lstLName.Size = New System.Drawing.Size(96, 225)
        Me.lstLName.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Street Address"
        '
        'lstAddress
        '
        Me.lstAddress.Location = New System.Drawing.Point(216, 24)
        Me.lstAddress.Name = "lstAddress"
        Me.lstAddress.Size = New System.Drawing.Size(96, 225)
        Me.lstAddress.TabIndex = 6
        '
        'lstCity
        '
        Me.lstCity.Location = New System.Drawing.Point(320, 24)
        Me.lstCity.Name = "lstCity"
        Me.lstCity.Size = New System.Drawing.Size(96, 225)
        Me.lstCity.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(320, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "City"
        '
        'lstState
        '
        Me.lstState.Location = New System.Drawing.Point(424, 24)
        Me.lstState.Name = "lstState"
        Me.lstState.Size = New System.Drawing.Size(96, 225)
        Me.lstState.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(424, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "State"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(528, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "ZIP Code"
        '
        'lstZIP
        '
        Me.lstZIP.Location = New System.Drawing.Point(528, 24)
        Me.lstZIP.Name = "lstZIP"
        Me.lstZIP.Size = New System.Drawing.Size(96, 225)
        Me.lstZIP.TabIndex = 6
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(496, 256)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(128, 32)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Text = "&Next >>"
        '
        'frmMapping
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 296)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblLName)
        Me.Controls.Add(Me.lstFName)
        Me.Controls.Add(Me.lblFName)
        Me.Controls.Add(Me.lstLName)
        Me.Controls.Add(Me.rdoTwoNames)
        Me.Controls.Add(Me.rdoOneName)
        Me.Controls.Add(Me.lstAddress)
        Me.Controls.Add(Me.lstCity)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstState)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lstZIP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(640, 328)
        Me.MinimumSize = New System.Drawing.Size(640, 328)
        Me.Name = "frmMapping"
        Me.Text = "Mail Merge"
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
