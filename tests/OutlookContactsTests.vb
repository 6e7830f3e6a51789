Imports System.IO
Imports Xunit

''' <summary>
''' Runs OutlookContacts on a store that the test writes for the Outlook stand-in.
''' </summary>
Public Class OutlookContactsTests

    Private contacts As OutlookContacts

    Public Sub New()
        ' A store under a random name in the temp folder, so each test instance reads its own
        ' files.
        Dim store As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        WriteFolder(store, "Mailbox/Contacts", "Ann Lee" & vbTab & "12 Birch Rd" & vbTab & "Dayton" & vbTab & "OH" & vbTab & "45402" & vbTab & "Family, Work" & vbLf &
            "Bob Ruiz" & vbTab & "48 Cedar Ln" & vbTab & "Austin" & vbTab & "TX" & vbTab & "78701" & vbLf)
        WriteFolder(store, "Mailbox/Inbox/Club", "Eve Stone" & vbTab & "7 Hill St" & vbTab & "Salem" & vbTab & "OR" & vbTab & "97301" & vbTab & "Work" & vbLf)
        File.WriteAllText(Path.Combine(store, "Mailbox/Contacts/lists.txt"), "Neighbours" & vbLf)
        ' Sent holds no contacts.txt, so it is a mail folder and must not appear among the contact
        ' folders.
        Directory.CreateDirectory(Path.Combine(store, "Mailbox/Sent"))
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", store)
        contacts = New OutlookContacts()
    End Sub

    Private Sub WriteFolder(ByVal store As String, ByVal folder As String, ByVal lines As String)
        Directory.CreateDirectory(Path.Combine(store, folder))
        File.WriteAllText(Path.Combine(store, folder, "contacts.txt"), lines)
    End Sub

    Private Function FolderIDs() As String()
        Return contacts.GetFolders().Cast(Of Outlook.MAPIFolder)().Select(Function(f) f.EntryID).ToArray()
    End Function

    <Fact>
    Public Sub FindsNestedContactFoldersAndEachCategoryOnce()
        Dim folders As ArrayList = contacts.GetFolders()

        Assert.Equal(New String() {"Contacts", "Club"}, folders.Cast(Of Outlook.MAPIFolder)().Select(Function(f) f.Name).ToArray())
        Assert.Equal(New String() {"Family", "Work"}, contacts.GetCategories())
    End Sub

    <Fact>
    Public Sub ReadsContactsOfTheGivenFoldersWithAndWithoutACategory()
        Dim ids As String() = FolderIDs()

        Dim all As frmMapping.Contact() = contacts.GetContactArray(ids)
        Assert.Equal(New String() {"Ann Lee", "Bob Ruiz", "Eve Stone"}, all.Select(Function(c) c.name).ToArray())
        Assert.Equal("Austin", all(1).city)

        Dim club As frmMapping.Contact() = contacts.GetContactArray(New String() {ids(1)})
        Assert.Equal("Eve Stone", club.Single().name)

        ' Bob, with no category, drops out of the Work filter.
        Dim work As frmMapping.Contact() = contacts.GetContactArray(ids, New String() {"Work"})
        Assert.Equal(New String() {"Ann Lee", "Eve Stone"}, work.Select(Function(c) c.name).ToArray())
    End Sub

End Class
