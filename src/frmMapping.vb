' Lets the user pick a CSV file, map its columns to contact properties, and hand the resulting
' contacts to the print form. On load, the chosen file is read through CSVContacts and its header
' names fill six list boxes in column order, so a list box's selected index is also a column
' index. The radio buttons switch between one name column and separate first and last name
' columns. The Next button checks that each needed list has a selection, builds the Contact array
' through FillArray, and opens frmPrint modally while this form stays hidden.
Option Explicit On

Public Class frmMapping
    ' Maps contact properties to their location

#Region "Declarations"
    Private contactArray As Contact()
    Private fromCSV As CSVContacts
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Structures"
    ''' <summary>
    ''' FillArray sets name to the first-name column alone, or to the first and last name columns
    ''' joined by one space when a last-name column is chosen.
    ''' </summary>
    Public Structure Contact
        ' Stores the different properties of a name and address label
        Public name As String
        Public address As String
        Public city As String
        Public state As String
        Public zip As String
    End Structure
#End Region

#Region "Events"
    Private Sub frmMapping_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens a file dialog box
        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
            ' Cancelling ends the whole process, since there is no file to map.
            Environment.Exit(0)
        End If
        ' The form stays hidden while ReadText shows its progress window, and it reappears only
        ' once every list box is filled.
        Hide()
        fromCSV = New CSVContacts(OpenFileDialog1.FileName)
        fromCSV.ReadText()
        ' Add the field names to the listboxes
        Dim fields As String() = fromCSV.Fields
        ' Every list box gets the same header array. For a header First,Last,Street, choosing
        ' Street gives index 2 in any list, which is column 2 of the parsed rows.
        lstFName.Items.AddRange(fields)
        lstLName.Items.AddRange(fields)
        lstAddress.Items.AddRange(fields)
        lstCity.Items.AddRange(fields)
        lstState.Items.AddRange(fields)
        lstZIP.Items.AddRange(fields)
        Show()
        Activate()
    End Sub

    Private Sub rdoTwoNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTwoNames.CheckedChanged
        lblFName.Text = "First Name"
        lblLName.Enabled = True
        lstLName.Enabled = True
    End Sub

    Private Sub rdoOneName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoOneName.CheckedChanged
        lblFName.Text = "Name"
        lblLName.Enabled = False
        lstLName.Enabled = False
        ' Clearing the selection sets lstLName.SelectedIndex to -1, which FillArray reads as
        ' single-name mode.
        lstLName.SelectedIndex = -1
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Verify that all fields have been chosen and then open frmPrint form and send it info
        If rdoTwoNames.Checked Then
            ' Checks run in a fixed order and stop at the first missing choice, focusing that
            ' list.
            If lstFName.SelectedIndex = -1 Then
                MessageBox.Show("Select the field that corresponds to the first name.", _
                    "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                lstFName.Focus()
                Exit Sub
            ElseIf lstLName.SelectedIndex = -1 Then
                MessageBox.Show("Select the field that corresponds to the last name.", _
                    "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                lstLName.Focus()
                Exit Sub
            End If
        Else
            If lstFName.SelectedIndex = -1 Then
                MessageBox.Show("Select the field that corresponds to the name.", "Error!", MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
                lstFName.Focus()
                Exit Sub
            End If
        End If
        If lstAddress.SelectedIndex = -1 Then
            MessageBox.Show("Select the field that corresponds to the address.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            lstAddress.Focus()
            Exit Sub
        End If
        If lstCity.SelectedIndex = -1 Then
            MessageBox.Show("Select the field that corresponds to the city.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            lstCity.Focus()
            Exit Sub
        End If
        If lstState.SelectedIndex = -1 Then
            MessageBox.Show("Select the field that corresponds to the state.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            lstState.Focus()
            Exit Sub
        End If
        If lstZIP.SelectedIndex = -1 Then
            MessageBox.Show("Select the field that corresponds to the ZIP code.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            lstZIP.Focus()
            Exit Sub
        End If
        ' In single-name mode lstLName.SelectedIndex is -1, so no last-name column is joined into
        ' the names.
        contactArray = fromCSV.FillArray(lstFName.SelectedIndex, lstLName.SelectedIndex, _
            lstAddress.SelectedIndex, lstCity.SelectedIndex, lstState.SelectedIndex, lstZIP.SelectedIndex)
        Hide()
        ShowInTaskbar = False ' This form's sole purpose is to be the parent for frmPrint
        Dim myPrint As New frmPrint
        myPrint.Contacts = contactArray
        myPrint.ShowDialog()
    End Sub
#End Region

End Class
