' Outlook stand-in. Outlook is a host program that can't be had here (there is no COM), so this
' plain replacement holds only the members that OutlookContacts and frmOutlook call.
' Its store is the folder that the OUTLOOK_STORE environment variable names. Each subfolder is a
' folder, nested ones too. A folder holding contacts.txt is a contact folder, one contact a line,
' tab-separated: full name, street, city, state, postal code, categories (comma-separated). Its
' lists.txt, if there, names the folder's distribution lists, one a line. Other folders are mail
' folders.
Imports System.Collections
Imports System.IO

Public Enum OlItemType
    olMailItem
    olContactItem
End Enum

Public Class Application
    ''' <summary>
    ''' Fails when OUTLOOK_STORE is unset or names no folder.
    ''' </summary>
    Public Function GetNamespace(ByVal type As String) As [NameSpace]
        Dim store As String = Environment.GetEnvironmentVariable("OUTLOOK_STORE")
        If String.IsNullOrEmpty(store) OrElse Not Directory.Exists(store) Then
            Throw New DirectoryNotFoundException("OUTLOOK_STORE names no folder.")
        End If
        Return New [NameSpace](Path.GetFullPath(store))
    End Function
End Class

Public Class [NameSpace]
    Private root As String

    Friend Sub New(ByVal root As String)
        Me.root = root
    End Sub

    Public ReadOnly Property Folders() As Folders
        Get
            Return New Folders(root, root)
        End Get
    End Property

    ''' <summary>
    ''' An EntryID is the folder's full path on disk; the store is always this one.
    ''' </summary>
    Public Function GetFolderFromID(ByVal EntryID As String, ByVal StoreID As Object) As MAPIFolder
        Return New MAPIFolder(root, EntryID)
    End Function
End Class

Public Class Folders
    Implements IEnumerable
    Private folderList As New ArrayList

    Friend Sub New(ByVal root As String, ByVal parent As String)
        Dim dirs As String() = Directory.GetDirectories(parent)
        Array.Sort(dirs)
        For Each dir As String In dirs
            folderList.Add(New MAPIFolder(root, dir))
        Next
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return folderList.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return folderList.GetEnumerator()
    End Function
End Class

Public Class MAPIFolder
    Private root As String
    Private dir As String

    Friend Sub New(ByVal root As String, ByVal dir As String)
        Me.root = root
        Me.dir = dir
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return Path.GetFileName(dir)
        End Get
    End Property

    ''' <summary>
    ''' The folder's path under the store, such as Mailbox/Inbox/Club.
    ''' </summary>
    Public ReadOnly Property FolderPath() As String
        Get
            Return dir.Substring(root.Length).TrimStart(Path.DirectorySeparatorChar)
        End Get
    End Property

    Public ReadOnly Property EntryID() As String
        Get
            Return dir
        End Get
    End Property

    Public ReadOnly Property DefaultItemType() As OlItemType
        Get
            If File.Exists(Path.Combine(dir, "contacts.txt")) Then Return OlItemType.olContactItem
            Return OlItemType.olMailItem
        End Get
    End Property

    Public ReadOnly Property Folders() As Folders
        Get
            Return New Folders(root, dir)
        End Get
    End Property

    Public ReadOnly Property Items() As Items
        Get
            Return New Items(dir)
        End Get
    End Property
End Class

Public Class Items
    Implements IEnumerable
    Private contacts As New ArrayList

    Friend Sub New(ByVal dir As String)
        If Not File.Exists(Path.Combine(dir, "contacts.txt")) Then Return
        For Each line As String In File.ReadAllLines(Path.Combine(dir, "contacts.txt"))
            If line.Trim() <> "" Then contacts.Add(New ContactItem(line.Split(ControlChars.Tab)))
        Next
        If Not File.Exists(Path.Combine(dir, "lists.txt")) Then Return
        For Each line As String In File.ReadAllLines(Path.Combine(dir, "lists.txt"))
            If line.Trim() <> "" Then contacts.Add(New DistListItem())
        Next
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return contacts.Count
        End Get
    End Property

    ''' <summary>
    ''' Counted from 1: index 0 raises, as any index past Count does.
    ''' </summary>
    Public Function Item(ByVal index As Integer) As Object
        Return contacts(index - 1)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return contacts.GetEnumerator()
    End Function
End Class

Public Class ContactItem
    Public ReadOnly Property FullName As String
    Public ReadOnly Property MailingAddressStreet As String
    Public ReadOnly Property MailingAddressCity As String
    Public ReadOnly Property MailingAddressState As String
    Public ReadOnly Property MailingAddressPostalCode As String
    ''' <summary>
    ''' Comma-separated, as in the store; Nothing when the contact has none.
    ''' </summary>
    Public ReadOnly Property Categories As String

    Friend Sub New(ByVal fields As String())
        ReDim Preserve fields(5)
        FullName = fields(0)
        MailingAddressStreet = fields(1)
        MailingAddressCity = fields(2)
        MailingAddressState = fields(3)
        MailingAddressPostalCode = fields(4)
        If Not String.IsNullOrEmpty(fields(5)) Then Categories = fields(5)
    End Sub
End Class

''' <summary>
''' A distribution list. The program reads none of its members.
''' </summary>
Public Class DistListItem
End Class
