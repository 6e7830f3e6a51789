Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports Xunit

' Mono's Windows Forms and GDI+ fail when used from several threads at once: one test class at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class PrintMergeTests

    Private Function Contacts(ByVal count As Integer) As frmMapping.Contact()
        ' An array of count elements; Contact is a structure, so each element already exists and
        ' its fields can be set directly.
        Dim result(count - 1) As frmMapping.Contact
        For i As Integer = 0 To count - 1
            result(i).name = "Contact " & i
            result(i).address = i & " Main St"
            result(i).city = "Springfield"
            result(i).state = "IL"
            result(i).zip = "62701"
        Next
        Return result
    End Function

    ''' <summary>
    ''' Sends the job to a new temporary print file and counts the PostScript page comments in it,
    ''' one per printed page.
    ''' </summary>
    Private Function PrintToFile(ByVal merge As PrintMerge, ByVal printType As PrintMerge.MergeType, ByVal printer As String) As Integer
        Dim settings As New PrinterSettings()
        settings.PrinterName = printer
        settings.PrintToFile = True
        settings.PrintFileName = Path.GetTempFileName()
        ' Settings are kept per merge type, so Print uses the ones stored for the type it is
        ' given.
        merge.PrintSettings(printType) = settings
        merge.Print(printType)
        Return File.ReadAllLines(settings.PrintFileName).Count(Function(line) line.StartsWith("%%Page:"))
    End Function

    ' .ci/run sets up both printers. Letter lists only Letter and Legal, no custom size. Under Mono,
    ' choosing a second printer gives the default printer that printer's paper list, so the jobs
    ' run in this order, as one case: Letter comes last.
    Public Shared ReadOnly Jobs As Object()() = {
        New Object() {PrintMerge.MergeType.Number10Envelope, 5, "PDF"},
        New Object() {PrintMerge.MergeType.QuarterFoldEnvelope, 5, "PDF"},
        New Object() {PrintMerge.MergeType.Postcard, 5, "PDF"},
        New Object() {PrintMerge.MergeType.PostcardSheet, 2, "PDF"},
        New Object() {PrintMerge.MergeType.QuarterFoldEnvelope, 5, "Letter"},
        New Object() {PrintMerge.MergeType.Postcard, 5, "Letter"}}

    ''' <summary>
    ''' Each row gives the merge type, the pages expected for five contacts and the printer: one
    ''' page per contact, except PostcardSheet, where the five fit on two sheets.
    ''' </summary>
    <Theory>
    <MemberData(NameOf(Jobs), DisableDiscoveryEnumeration:=True)>
    Public Sub EachJobPrintsAllItsPages(ByVal printType As PrintMerge.MergeType, ByVal pages As Integer, ByVal printer As String)
        Dim merge As New PrintMerge()
        merge.Contacts = Contacts(5)
        merge.ReturnAddress = "Me" & vbLf & "1 Elm St"

        ' Printing the same PrintMerge a second time must give the same count, so nothing left
        ' over from the first job may change the second.
        Assert.Equal(pages, PrintToFile(merge, printType, printer))
        Assert.Equal(pages, PrintToFile(merge, printType, printer))
    End Sub

    <Fact>
    Public Sub SavedReturnAddressAndFontsReadBack()
        ' The Save and Load calls are expected to use XDG_CONFIG_HOME; a new, empty folder leaves
        ' nothing to load, so defaults apply: an empty return address and a 12-point address font.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim fresh As New PrintMerge()
        fresh.LoadReturnAddress()
        fresh.LoadAddressFont()
        Assert.Equal("", fresh.ReturnAddress)
        Assert.Equal(12, fresh.AddressFont.Size)

        Dim saved As New PrintMerge()
        ' A CR LF break checks that a multi-line address keeps its line ends through a save and
        ' load.
        saved.ReturnAddress = "Me" & vbCrLf & "1 Elm St"
        saved.AddressFont = New Font(FontFamily.GenericSerif, 14, FontStyle.Bold)
        saved.ReturnFont = New Font(FontFamily.GenericSansSerif, 9)
        saved.SaveReturnAddress()
        saved.SaveAddressFont()
        saved.SaveReturnFont()

        ' A separate instance, so the compared values can only come from what was saved.
        Dim loaded As New PrintMerge()
        loaded.LoadReturnAddress()
        loaded.LoadAddressFont()
        loaded.LoadReturnFont()
        Assert.Equal(saved.ReturnAddress, loaded.ReturnAddress)
        Assert.Equal(saved.AddressFont, loaded.AddressFont)
        Assert.Equal(saved.ReturnFont, loaded.ReturnFont)
    End Sub

End Class
