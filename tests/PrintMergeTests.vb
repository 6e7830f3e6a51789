Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports Xunit

' Mono's Windows Forms and GDI+ fail when used from several threads at once: one test class at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class PrintMergeTests

    Private Function Contacts(ByVal count As Integer) As frmMapping.Contact()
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

    Private Function PrintToFile(ByVal merge As PrintMerge, ByVal printType As PrintMerge.MergeType) As Integer
        Dim settings As New PrinterSettings()
        settings.PrintToFile = True
        settings.PrintFileName = Path.GetTempFileName()
        merge.PrintSettings(printType) = settings
        merge.Print(printType)
        Return File.ReadAllLines(settings.PrintFileName).Count(Function(line) line.StartsWith("%%Page:"))
    End Function

    <Theory>
    <InlineData(PrintMerge.MergeType.Number10Envelope, 5)>
    <InlineData(PrintMerge.MergeType.QuarterFoldEnvelope, 5)>
    <InlineData(PrintMerge.MergeType.Postcard, 5)>
    <InlineData(PrintMerge.MergeType.PostcardSheet, 2)>
    Public Sub EachJobPrintsAllItsPages(ByVal printType As PrintMerge.MergeType, ByVal pages As Integer)
        Dim merge As New PrintMerge()
        merge.Contacts = Contacts(5)
        merge.ReturnAddress = "Me" & vbLf & "1 Elm St"

        Assert.Equal(pages, PrintToFile(merge, printType))
        Assert.Equal(pages, PrintToFile(merge, printType))
    End Sub

    <Fact>
    Public Sub SavedReturnAddressAndFontsReadBack()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim fresh As New PrintMerge()
        fresh.LoadReturnAddress()
        fresh.LoadAddressFont()
        Assert.Equal("", fresh.ReturnAddress)
        Assert.Equal(12, fresh.AddressFont.Size)

        Dim saved As New PrintMerge()
        saved.ReturnAddress = "Me" & vbCrLf & "1 Elm St"
        saved.AddressFont = New Font(FontFamily.GenericSerif, 14, FontStyle.Bold)
        saved.ReturnFont = New Font(FontFamily.GenericSansSerif, 9)
        saved.SaveReturnAddress()
        saved.SaveAddressFont()
        saved.SaveReturnFont()

        Dim loaded As New PrintMerge()
        loaded.LoadReturnAddress()
        loaded.LoadAddressFont()
        loaded.LoadReturnFont()
        Assert.Equal(saved.ReturnAddress, loaded.ReturnAddress)
        Assert.Equal(saved.AddressFont, loaded.AddressFont)
        Assert.Equal(saved.ReturnFont, loaded.ReturnFont)
    End Sub

End Class
