''' <summary>
''' Finds Outlook folders that hold contacts, lists the categories used in them, and copies each
''' contact's name and mailing address from chosen folders into an array. GetFolders must run before
''' GetCategories, because the category scan reads only the folders that the recursive search stored
''' in contactFolders. GetContactArray instead opens folders by the IDs it is given, through the
''' shared Outlook application object. It shows a progress form while it copies.
''' </summary>
Public Class OutlookContacts

    Private contactArray() As frmMapping.Contact
    Private ol As New Outlook.Application
    Private olFolders As Outlook.Folders
    ''' <summary>
    ''' Filled by ContactFolderSearch and never cleared, so each GetFolders call appends to what
    ''' earlier calls found.
    ''' </summary>
    Private contactFolders As New ArrayList

    Public Function GetFolders() As ArrayList
        olFolders = ol.GetNamespace("MAPI").Folders
        ContactFolderSearch(olFolders)
        Return contactFolders
    End Function

    ''' <summary>
    ''' Depth-first walk: a folder's default item type is checked before its subfolders, so a
    ''' contact folder is listed ahead of any contact folders nested below it.
    ''' </summary>
    Private Sub ContactFolderSearch(ByVal folders As Outlook.Folders)

        For Each msgFolder As Outlook.MAPIFolder In folders

            If msgFolder.DefaultItemType = Outlook.OlItemType.olContactItem Then
                contactFolders.Add(msgFolder)
            End If

            If Not msgFolder.Folders.Count = 0 Then
                ContactFolderSearch(msgFolder.Folders)
            End If

        Next

    End Sub

    Public Function GetCategories() As String()
        Dim categoryList As New ArrayList

        For Each Folder As Outlook.MAPIFolder In contactFolders

            ' Distribution lists and other items that are not contacts are skipped.
            For Each folderItem As Object In Folder.Items
                Dim Item As Outlook.ContactItem = TryCast(folderItem, Outlook.ContactItem)

                If Item IsNot Nothing AndAlso Item.Categories IsNot Nothing Then
                    ' Outlook separates the categories with commas, as in "Family, Work".
                    For Each s As String In Item.Categories.Split(","c)
                        s = s.Trim()
                        ' Duplicates are dropped after trimming, so "Work" from "Family, Work" and
                        ' "Work" from another contact count once; the result keeps first-seen
                        ' order.
                        If Not categoryList.Contains(s) Then
                            categoryList.Add(s)
                        End If
                    Next
                End If

            Next

        Next

        Return CType(categoryList.ToArray(GetType(String)), String())

    End Function


    ''' <summary>
    ''' Returns Nothing after showing a message when the folders hold no items or nothing was
    ''' copied; otherwise returns an array with exactly one entry per copied contact.
    ''' </summary>
    Public Function GetContactArray(ByVal IDs() As String, Optional ByVal categories() As String = Nothing)

        ' Size counts the items; the array's upper bound below is Size - 1.
        Dim Size As Integer = 0
        ' Counts every item, whether a contact or not, so the array and progress bar are sized to
        ' an upper limit that is trimmed later. Example: folders with 5 and 3 items give Size 8
        ' and array bounds 0 to 7.
        For Each ID As String In IDs
            Dim Folder As Outlook.MAPIFolder = _
            ol.GetNamespace("MAPI").GetFolderFromID(ID, Type.Missing)
            Size += Folder.Items.Count()
        Next

        If Size = 0 Then
            MessageBox.Show("The selected folders contain no contacts.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End If
        ReDim contactArray(Size - 1)

        Dim i As Integer = 0

        ' Loads form and sets up progress bar vars
        Dim myProgressForm As New frmProgress
        With myProgressForm.ProgressBar1
            .Minimum = 0
            .Maximum = Size
        End With
        myProgressForm.Show()

        If categories IsNot Nothing Then
            For Each ID As String In IDs
                Dim Folder As Outlook.MAPIFolder = _
                ol.GetNamespace("MAPI").GetFolderFromID(ID, Type.Missing)
                Dim Items As Outlook.Items = Folder.Items
                For x As Integer = 0 To Items.Count()
                    Try
                        ' Items that cannot be read as contacts throw here and the empty Catch
                        ' skips them, leaving both i and the progress bar unchanged.
                        Dim ContactItem As Outlook.ContactItem = Items.Item(x)
                        For Each category As String In categories
                            ' A category matches when its text appears anywhere in the item's
                            ' Categories string; Exit For keeps a contact with several matching
                            ' categories from being added twice.
                            If ContactItem.Categories.IndexOf(category) <> -1 Then
                                Dim contact As New frmMapping.Contact
                                contact.name = ContactItem.FullName
                                contact.address = ContactItem.MailingAddressStreet
                                contact.city = ContactItem.MailingAddressCity
                                contact.state = ContactItem.MailingAddressState
                                contact.zip = ContactItem.MailingAddressPostalCode
                                contactArray(i) = contact
                                i = i + 1
                                Exit For
                            End If
                        Next
                        With myProgressForm.ProgressBar1
                            .Value = .Value + 1
                        End With
                    Catch
                    End Try
                Next
            Next
            ' Shrinks the array to the i entries actually filled; with the example above and 6
            ' copied contacts the bounds become 0 to 5, and with none copied the array becomes
            ' empty.
            ReDim Preserve contactArray(i - 1)
        Else
            For Each ID As String In IDs
                Dim Folder As Outlook.MAPIFolder = _
                ol.GetNamespace("MAPI").GetFolderFromID(ID, Type.Missing)
                Dim Items As Outlook.Items = Folder.Items
                For x As Integer = 0 To Items.Count()
                    Try
                        Dim ContactItem As Outlook.ContactItem = Items.Item(x)
                        Dim contact As New frmMapping.Contact
                        contact.name = ContactItem.FullName
                        contact.address = ContactItem.MailingAddressStreet
                        contact.city = ContactItem.MailingAddressCity
                        contact.state = ContactItem.MailingAddressState
                        contact.zip = ContactItem.MailingAddressPostalCode
                        contactArray(i) = contact
                        i = i + 1
                        With myProgressForm.ProgressBar1
                            .Value = .Value + 1
                        End With
                    Catch
                    End Try
                Next
            Next
            ReDim Preserve contactArray(i - 1)
        End If

        myProgressForm.Close()

        ' Reached when every item was skipped or none matched the categories.
        If contactArray.Length = 0 Then
            MessageBox.Show("There are no contacts selected.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End If

        Return contactArray

    End Function

End Class
