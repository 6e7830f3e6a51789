Option Explicit On 


Public Class frmOutlook

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private contactFolders As ArrayList
    Private olContacts As New OutlookContacts
    Private contactArray() As frmMapping.Contact

    Private Sub frmOutlook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            contactFolders = olContacts.GetFolders

            'Get all the categories
            Dim cat() As String = olContacts.GetCategories

            'Create the progress form
            Dim pf As New frmProgress

            'Set up the progress bar
            With pf.ProgressBar1
                .Minimum = 0
                ' Each folder and each category advances the bar by one, so the bar ends exactly
                ' at Maximum.
                .Maximum = contactFolders.Count + cat.Length
                .Value = 0
            End With

            'Show the progress form
            pf.Show()

            Dim folder As Outlook.MAPIFolder

            'Add the folder names into the listbox
            For Each folder In contactFolders
                ' Every folder starts out checked.
                lstFolders.Items.Add(folder.Name + "(" + folder.FolderPath + ")", True)
                pf.ProgressBar1.Value += 1
            Next


            Dim c As String
            'Add the contact categories in the listbox
            For Each c In cat
                lstCategories.Items.Add(c)
                pf.ProgressBar1.Value += 1
            Next

            'Close the progress form
            pf.Close()
        Catch
            MessageBox.Show("Error accessing Microsoft Outlook.  Ensure that Outlook 2002 or later is installed properly.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any failure while reading folders or categories ends the whole process instead of
            ' showing a half-filled form.
            Environment.Exit(0)
        End Try
    End Sub


    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'First check if any folders have been selected at all.
        If lstFolders.CheckedIndices.Count = 0 Then
            MessageBox.Show("You need to select some folders.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Store the number of contacts to be added in this variable
        Dim numContacts As Integer

        'Now, check if the selected folders contain contacts.
        Dim i As Integer
        For Each i In lstFolders.CheckedIndices
            Dim folder As Outlook.MAPIFolder

            ' Indices in lstFolders line up with contactFolders only because the load step adds
            ' the folders in the same order; sorting or filtering the list would break this
            ' lookup.
            folder = contactFolders.Item(i)
            numContacts += folder.Items.Count
        Next

        ' This only proves the checked folders are not empty; a category filter can still leave no
        ' matches, which the later check catches.
        If numContacts = 0 Then
            MessageBox.Show("The selected folders contain no contacts.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Get all the EntryIDs
        Dim entryIds(lstFolders.CheckedIndices.Count - 1) As String
        Dim i2 As Integer

        For i2 = 0 To lstFolders.CheckedIndices.Count - 1
            Dim olfolder As Outlook.MAPIFolder
            olfolder = contactFolders.Item(lstFolders.CheckedIndices.Item(i2))
            ' The array holds each checked folder's EntryID, in checked order.
            entryIds(i2) = olfolder.EntryID
        Next

        ' Categories are passed only when at least one is selected, so an empty array is never
        ' passed.
        If lstCategories.SelectedItems.Count > 0 Then
            'Get the selected categories.
            Dim categories(lstCategories.SelectedItems.Count - 1) As String
            Dim i3 As Integer

            With lstCategories
                For i3 = 0 To categories.Length - 1
                    categories(i3) = CType(.SelectedItems.Item(i3), String)
                Next
            End With

            'Ok. Let's extract the contacts from the contact folders and store them in a contacts array.
            contactArray = olContacts.GetContactArray(entryIds, categories)
        Else
            contactArray = olContacts.GetContactArray(entryIds, Nothing)
        End If

        ' GetContactArray returns Nothing when no contact matched, and has told the user already.
        If contactArray Is Nothing Then Exit Sub

        'Make this invisible
        Me.Hide()
        ' The form is hidden rather than closed, and ShowDialog blocks until the print form
        ' closes.
        Me.ShowInTaskbar = False

        Dim pf As New frmPrint
        pf.Contacts = contactArray 'Pass the contacts to the print form
        pf.ShowDialog() 'Show it.
    End Sub
End Class
