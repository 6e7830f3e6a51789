Partial Class frmPrint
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
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents txtReturnAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblReturn As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnUnselectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents lstContacts As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents btnReturnFont As System.Windows.Forms.Button
    Friend WithEvents btnAddressFont As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoNum10Envelope As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPostcard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPostcardSheet As System.Windows.Forms.RadioButton
    Friend WithEvents rdoQtrFold As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrint))
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.btnReturnFont = New System.Windows.Forms.Button
        Me.txtReturnAddress = New System.Windows.Forms.TextBox
        Me.lblReturn = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnUnselectAll = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.lstContacts = New System.Windows.Forms.CheckedListBox
        Me.lblSelect = New System.Windows.Forms.Label
        Me.btnAddressFont = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoQtrFold = New System.Windows.Forms.RadioButton
        Me.rdoPostcardSheet = New System.Windows.Forms.RadioButton
        Me.rdoPostcard = New System.Windows.Forms.RadioButton
        Me.rdoNum10Envelope = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowPrintToFile = False
        '
        'btnReturnFont
        '
        Me.btnReturnFont.Location = New System.Drawing.Point(200, 192)
        Me.btnReturnFont.Name = "btnReturnFont"
        Me.btnReturnFont.Size = New System.Drawing.Size(80, 48)
        Me.btnReturnFont.TabIndex = 17
        Me.btnReturnFont.Text = "R&eturn Address Font"
        '
        'txtReturnAddress
        '
        Me.txtReturnAddress.Location = New System.Drawing.Point(200, 24)
        Me.txtReturnAddress.Multiline = True
        Me.txtReturnAddress.Name = "txtReturnAddress"
        Me.txtReturnAddress.Size = New System.Drawing.Size(160, 64)
        Me.txtReturnAddress.TabIndex = 16
        Me.txtReturnAddress.Text = ""
        '
        'lblReturn
        '
        Me.lblReturn.Location = New System.Drawing.Point(200, 8)
        Me.lblReturn.Name = "lblReturn"
        Me.lblReturn.Size = New System.Drawing.Size(136, 16)
        Me.lblReturn.TabIndex = 15
        Me.lblReturn.Text = "Enter your &return address."
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(200, 248)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(160, 56)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "&Print"
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.Location = New System.Drawing.Point(104, 280)
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(88, 24)
        Me.btnUnselectAll.TabIndex = 13
        Me.btnUnselectAll.Text = "&Unselect All"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(8, 280)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(88, 24)
        Me.btnSelectAll.TabIndex = 12
        Me.btnSelectAll.Text = "Select &All"
        '
        'lstContacts
        '
        Me.lstContacts.CheckOnClick = True
        Me.lstContacts.Location = New System.Drawing.Point(8, 40)
        Me.lstContacts.Name = "lstContacts"
        Me.lstContacts.Size = New System.Drawing.Size(184, 229)
        Me.lstContacts.TabIndex = 19
        '
        'lblSelect
        '
        Me.lblSelect.Location = New System.Drawing.Point(8, 8)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(184, 32)
        Me.lblSelect.TabIndex = 18
        Me.lblSelect.Text = "Select the contacts to print, then click Print."
        '
        'btnAddressFont
        '
        Me.btnAddressFont.Location = New System.Drawing.Point(288, 192)
        Me.btnAddressFont.Name = "btnAddressFont"
        Me.btnAddressFont.Size = New System.Drawing.Size(72, 48)
        Me.btnAddressFont.TabIndex = 20
        Me.btnAddressFont.Text = "&Address Font"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoQtrFold)
        Me.GroupBox1.Controls.Add(Me.rdoPostcardSheet)
        Me.GroupBox1.Controls.Add(Me.rdoPostcard)
        Me.GroupBox1.Controls.Add(Me.rdoNum10Envelope)
        Me.GroupBox1.Location = New System.Drawing.Point(200, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 88)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Document Type"
        '
        'rdoQtrFold
        '
        Me.rdoQtrFold.Location = New System.Drawing.Point(8, 32)
        Me.rdoQtrFold.Name = "rdoQtrFold"
        Me.rdoQtrFold.Size = New System.Drawing.Size(144, 16)
        Me.rdoQtrFold.TabIndex = 3
        Me.rdoQtrFold.Text = "&Quarter-Fold Envelope"
        '
        'rdoPostcardSheet
        '
        Me.rdoPostcardSheet.Location = New System.Drawing.Point(8, 64)
        Me.rdoPostcardSheet.Name = "rdoPostcardSheet"
        Me.rdoPostcardSheet.Size = New System.Drawing.Size(136, 16)
        Me.rdoPostcardSheet.TabIndex = 2
        Me.rdoPostcardSheet.Text = "4-Up Postcard &Sheet"
        '
        'rdoPostcard
        '
        Me.rdoPostcard.Location = New System.Drawing.Point(8, 48)
        Me.rdoPostcard.Name = "rdoPostcard"
        Me.rdoPostcard.Size = New System.Drawing.Size(136, 16)
        Me.rdoPostcard.TabIndex = 1
        Me.rdoPostcard.Text = "Pos&tcard"
        '
        'rdoNum10Envelope
        '
        Me.rdoNum10Envelope.Checked = True
        Me.rdoNum10Envelope.Location = New System.Drawing.Point(8, 16)
        Me.rdoNum10Envelope.Name = "rdoNum10Envelope"
        Me.rdoNum10Envelope.Size = New System.Drawing.Size(136, 16)
        Me.rdoNum10Envelope.TabIndex = 0
        Me.rdoNum10Envelope.TabStop = True
        Me.rdoNum10Envelope.Text = "#&10 Envelope"
        '
        'frmPrint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 312)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnAddressFont)
        Me.Controls.Add(Me.lstContacts)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.btnReturnFont)
        Me.Controls.Add(Me.txtReturnAddress)
        Me.Controls.Add(Me.lblReturn)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnUnselectAll)
        Me.Controls.Add(Me.btnSelectAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(376, 344)
        Me.MinimumSize = New System.Drawing.Size(376, 344)
        Me.Name = "frmPrint"
        Me.Text = "Mail Merge"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
