Imports System.IO
Imports Xunit

Public Class CSVContactsTests

    ''' <summary>
    ''' Writes the text to a new temporary file and reads it through CSVContacts, so each test gets
    ''' its own input; the header row is expected in Fields and not among the contacts.
    ''' </summary>
    Private Function ReadCsv(ByVal text As String) As CSVContacts
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, text)
        Dim csv As New CSVContacts(path)
        csv.ReadText()
        Return csv
    End Function

    <Fact>
    Public Sub TwoNameFieldsJoinEveryRowWithQuotesAndCRTrimmed()
        Dim csv As CSVContacts = ReadCsv("First,Last,Street,City,State,Zip" & vbCrLf &
            """Jane"",""Doe"",""1 Main St"",""Springfield"",""IL"",""62701""" & vbCrLf &
            "John,Smith,2 Oak Ave,Portland,OR,97201" & vbCrLf)

        Assert.Equal(New String() {"First", "Last", "Street", "City", "State", "Zip"}, csv.Fields)
        ' Arguments are column indexes: two name columns, then street, city, state and zip; the
        ' two name parts are expected joined by one space, as in Jane Doe.
        Dim contacts As frmMapping.Contact() = csv.FillArray(0, 1, 2, 3, 4, 5)
        Assert.Equal(New String() {"Jane Doe", "John Smith"}, contacts.Select(Function(c) c.name).ToArray())
        Assert.Equal("Springfield", contacts(0).city)
        Assert.Equal("62701", contacts(0).zip)
        Assert.Equal("97201", contacts(1).zip)
    End Sub

    <Fact>
    Public Sub OneNameFieldTakesTheNameColumnAlone()
        Dim csv As CSVContacts = ReadCsv("Name,Zip,Street,City,State" & vbLf & "Ann Lee,45402,12 Birch Rd,Dayton,OH")

        ' Here -1 stands for no second name column, and zip comes from column 1, so the mapping
        ' need not follow the file's column order.
        Dim contacts As frmMapping.Contact() = csv.FillArray(0, -1, 2, 3, 4, 1)
        Assert.Equal("Ann Lee", contacts.Single().name)
        Assert.Equal("12 Birch Rd", contacts(0).address)
        Assert.Equal("45402", contacts(0).zip)
    End Sub

End Class
