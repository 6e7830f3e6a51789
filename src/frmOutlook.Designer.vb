Option Explicit On 


Partial Class frmOutlook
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
    Friend WithEvents lstFolders As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lstCategories As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOutlook))
        Me.lstFolders = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lstCategories = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstFolders
        '
        Me.lstFolders.CheckOnClick = True
        Me.lstFolders.HorizontalScrollbar = True
        Me.lstFolders.Location = New System.Drawing.Point(8, 24)
        Me.lstFolders.Name = "lstFolders"
        Me.lstFolders.Size = New System.Drawing.Size(232, 349)
        Me.lstFolders.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the contact folders you wish to use."
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(288, 352)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "&Next >>"
        '
        'lstCategories
        '
        Me.lstCategories.Location = New System.Drawing.Point(248, 80)
        Me.lstCategories.Name = "lstCategories"
        Me.lstCategories.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCategories.Size = New System.Drawing.Size(136, 264)
        Me.lstCategories.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(248, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 64)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "If you want to restrict the contacts to certain categories, select them below. " & _
        " Otherwise, leave this blank."
        '
        'frmOutlook
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 384)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstCategories)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstFolders)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(400, 416)
        Me.MinimumSize = New System.Drawing.Size(400, 416)
        Me.Name = "frmOutlook"
        Me.Text = "Mail Merge"
        Me.ResumeLayout(False)

    End Sub

End Class
