Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO

''' <summary>
''' Holds the contacts, the two fonts and the return address, and prints them in one of four
''' layouts. Drawing coordinates are in hundredths of an inch, the default page unit when printing.
''' </summary>
Public Class PrintMerge
    ' Public print directives.
    Public Enum MergeType
        Number10Envelope
        QuarterFoldEnvelope
        Postcard
        PostcardSheet
    End Enum
    ''' <summary>
    ''' Each layout has its own PrintDocument, so each keeps its own printer and page settings
    ''' between jobs.
    ''' </summary>
    Private WithEvents Env10PrintDocument As New PrintDocument()
    Private WithEvents PostcardPrintDocument As New PrintDocument()
    Private WithEvents PostcardSheetPrintDocument As New PrintDocument()
    Private WithEvents QtrFoldPrintDocument As New PrintDocument()
    Private contactArray() As frmMapping.Contact
    Private addrFont, retFont As Drawing.Font
    Private retAddr As String
    ' The next contact each layout prints. Each job starts its counter at 0.
    Private num10EnvCounter, postcardCounter, postcardSheetCounter, qtrFoldCounter As Integer

    ' Constructors.
    Public Sub New()
        ' Assign a name to the print jobs (to use in the print queue).
        Env10PrintDocument.DocumentName = "Mail Merge Envelopes"
        PostcardPrintDocument.DocumentName = "Mail Merge Postcards"
        PostcardSheetPrintDocument.DocumentName = "Mail Merge Postcards"
        QtrFoldPrintDocument.DocumentName = "Mail Merge Envelopes"
    End Sub

    Public Sub New(ByVal theContacts() As frmMapping.Contact)
        Me.New()
        Me.contactArray = theContacts
    End Sub

    ''' <summary>
    ''' Replaces the array that all four PrintPage handlers index into. It must hold at least one
    ''' contact before Print is called.
    ''' </summary>
    Public WriteOnly Property Contacts() As frmMapping.Contact()
        Set(ByVal Value As frmMapping.Contact())
            contactArray = Value
        End Set
    End Property

    ' Properties and methods to get and save fonts and return address.

    ' Address font.
    Public Property AddressFont() As Drawing.Font
        Get
            Return addrFont
        End Get
        Set(ByVal Value As Drawing.Font)
            addrFont = Value
        End Set
    End Property

    ' Return Font.
    Public Property ReturnFont() As Drawing.Font
        Get
            Return retFont
        End Get
        Set(ByVal Value As Drawing.Font)
            retFont = Value
        End Set
    End Property

    ' Return Address.
    Public Property ReturnAddress() As String
        Get
            Return retAddr
        End Get
        Set(ByVal Value As String)
            retAddr = Value
        End Set
    End Property

    ' Access printer settings.
    Public Property PrintSettings(ByVal printType As MergeType) As PrinterSettings
        Get
            Select Case printType
                Case MergeType.Number10Envelope : Return Env10PrintDocument.PrinterSettings
                Case MergeType.Postcard : Return PostcardPrintDocument.PrinterSettings
                Case MergeType.PostcardSheet : Return PostcardSheetPrintDocument.PrinterSettings
                Case MergeType.QuarterFoldEnvelope : Return QtrFoldPrintDocument.PrinterSettings
            End Select
        End Get
        Set(ByVal Value As PrinterSettings)
            Select Case printType
                Case MergeType.Number10Envelope : Env10PrintDocument.PrinterSettings = Value
                Case MergeType.Postcard : PostcardPrintDocument.PrinterSettings = Value
                Case MergeType.PostcardSheet : PostcardSheetPrintDocument.PrinterSettings = Value
                Case MergeType.QuarterFoldEnvelope : QtrFoldPrintDocument.PrinterSettings = Value
            End Select
        End Set
    End Property

    ' Print the envelopes.
    Public Sub Print(ByVal printType As MergeType)
        ' Saved values are loaded only when unset, so fonts or an address set through the
        ' properties take priority. Each loader falls back to a default, so drawing never sees
        ' Nothing.
        If addrFont Is Nothing Then LoadAddressFont()
        If retFont Is Nothing Then LoadReturnFont()
        If retAddr Is Nothing Then LoadReturnAddress()
        Select Case printType
            Case MergeType.Number10Envelope : PrintNum10Env()
            Case MergeType.Postcard : PrintPostcard()
            Case MergeType.PostcardSheet : PrintPostcardSheet()
            Case MergeType.QuarterFoldEnvelope : PrintQtrFold()
        End Select
    End Sub

    ' This function gets the paper size for a given printer and kind.
    Private Function GetPaperSize(ByVal ps As PrinterSettings, ByVal Kind As PaperKind) As PaperSize
        Dim thePS As PaperSize
        ' The first size of the requested kind wins. If the printer lists none of that kind, a new
        ' custom size is used for Custom, which the caller resizes, and its first listed size for
        ' any other kind.
        For Each ps1 As PaperSize In ps.PaperSizes
            If ps1.Kind = Kind Then
                thePS = ps1
                Exit For
            End If
        Next
        If thePS Is Nothing AndAlso Kind = PaperKind.Custom Then Return New PaperSize("Custom", 0, 0)
        If thePS Is Nothing Then Return ps.PaperSizes(0)
        Return thePS
    End Function

    ' These functions draw the return address and destination address.
    Private Sub DrawReturnAddress(ByVal gr As Graphics, ByVal x As Single, _
      ByVal y As Single)
        ' Each Lf-separated line is drawn one return-font height below the previous, so a
        ' multi-line address stacks downward from (x, y).
        Dim lines() As String = retAddr.Split(ControlChars.Lf)
        For Each aLine As String In lines
            gr.DrawString(aLine, retFont, Brushes.Black, x, y)
            y += ReturnFont.Height
        Next
    End Sub

    Private Sub DrawContact(ByVal gr As Graphics, ByVal c As frmMapping.Contact, _
      ByVal x As Single, ByVal y As Single)
        ' Draw the name.
        gr.DrawString(c.name, addrFont, Brushes.Black, x, y)
        ' Draw the street.
        y += AddressFont.Height + 2
        gr.DrawString(c.address, addrFont, Brushes.Black, x, y)
        ' Draw the city, state and zip.
        y += AddressFont.Height + 2
        ' Gives "City, ST  zip", with two spaces before the zip.
        gr.DrawString(c.city & ", " & c.state & "  " & c.zip, addrFont, _
          Brushes.Black, x, y)
    End Sub

    ' Number 10 Envelope functions.
    Private Sub PrintNum10Env()
        ' Get the default page settings and modify them.
        With Env10PrintDocument.DefaultPageSettings
            ' For a #10 envelope, set the paper Kind to Number10Envelope.
            .PaperSize = GetPaperSize(Env10PrintDocument.PrinterSettings, _
              PaperKind.Number10Envelope)
            ' Landscape puts the long edge of the envelope across the page. The return address
            ' sits at 0.5 in by 0.25 in, and the recipient at 4 in by 2 in.
            .Landscape = True
        End With
        num10EnvCounter = 0
        ' Print the document.
        Env10PrintDocument.Print()
    End Sub

    Private Sub Env10PrintDocument_PrintPage(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Env10PrintDocument.PrintPage
        ' Exit if we printed all of the envelopes.
        If num10EnvCounter >= contactArray.Length Then Exit Sub
        ' Print the envelope.
        Dim theX As Single = 50
        Dim theY As Single = 25
        DrawReturnAddress(e.Graphics, theX, theY)
        theX = 400
        theY = 200
        DrawContact(e.Graphics, contactArray(num10EnvCounter), theX, theY)
        ' Increment the counter variable.
        num10EnvCounter += 1
        ' Define whether or not another envelope should be printed.
        If num10EnvCounter >= contactArray.Length Then
            ' No more envelopes need to be printed.
            e.HasMorePages = False
        Else
            ' More envelopes need to be printed.
            e.HasMorePages = True
        End If
    End Sub

    ' Postcard functions.
    Private Sub PrintPostcard()
        With PostcardPrintDocument.DefaultPageSettings
            ' For a postcard, set the paper Kind to Custom.
            .PaperSize = GetPaperSize(PostcardPrintDocument.PrinterSettings, _
              PaperKind.Custom)
            .Landscape = True
            ' PaperSize is a class, so changing ps changes the size just assigned to
            ' DefaultPageSettings. PaperSize accepts new Height and Width values only when its
            ' Kind is Custom.
            Dim ps As PaperSize = .PaperSize
            ' The measurements of a postcard are usually 6x4 in, which corresponds
            ' to 600x400 hundredths of an inch.
            ps.Height = 400
            ps.Width = 600
        End With
        postcardCounter = 0
        ' Print the document.
        PostcardPrintDocument.Print()
    End Sub

    Private Sub PostcardPrintDocument_PrintPage(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
      Handles PostcardPrintDocument.PrintPage
        ' Exit if we printed all of the addresses.
        If postcardCounter >= contactArray.Length Then Exit Sub
        ' Print the postcard.
        Dim theX As Single = 50
        Dim theY As Single = 25
        DrawReturnAddress(e.Graphics, theX, theY)
        ' The recipient starts 2.5 in from the left and 2 in from the top of the 6 by 4 in card.
        theX = 250
        theY = 200
        DrawContact(e.Graphics, contactArray(postcardCounter), theX, theY)
        ' Increment the counter variable.
        postcardCounter += 1
        ' Define whether or not another postcard should be printed.
        If postcardCounter >= contactArray.Length Then
            ' No more postcards need to be printed.
            e.HasMorePages = False
        Else
            ' More postcards need to be printed.
            e.HasMorePages = True
        End If
    End Sub

    ' Four postcards on a sheet of paper.
    Private Sub PrintPostcardSheet()
        With PostcardSheetPrintDocument.DefaultPageSettings
            ' For a sheet of postcards, set the paper Kind to Letter.
            .PaperSize = GetPaperSize(PostcardSheetPrintDocument.PrinterSettings, _
              PaperKind.Letter)
            .Landscape = True
        End With
        postcardSheetCounter = 0
        ' Print the document.
        PostcardSheetPrintDocument.Print()
    End Sub

    ''' <summary>
    ''' Four cards per landscape Letter sheet (1100 by 850 hundredths), one per quadrant. The right
    ''' cards are offset by half the width (50 + 550 = 600). The lower cards are offset by half the
    ''' height (25 + 425 = 450).
    ''' </summary>
    Private Sub PostcardSheetPrintDocument_PrintPage(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
      Handles PostcardSheetPrintDocument.PrintPage
        ' Exit if we printed all of the addresses.
        If postcardSheetCounter >= contactArray.Length Then Exit Sub
        ' Print the postcard.
        Dim theX As Single = 50
        Dim theY As Single = 25
        DrawReturnAddress(e.Graphics, theX, theY)
        theX = 200
        theY = 200
        DrawContact(e.Graphics, contactArray(postcardSheetCounter), theX, theY)
        ' Increment the counter variable.
        postcardSheetCounter += 1
        ' When the contacts run out mid-sheet, the remaining quadrants stay blank. HasMorePages is
        ' left False, so the job ends on this sheet.
        If postcardSheetCounter >= contactArray.Length Then Exit Sub
        theX = 600
        theY = 25
        DrawReturnAddress(e.Graphics, theX, theY)
        theX = 750
        theY = 200
        DrawContact(e.Graphics, contactArray(postcardSheetCounter), theX, theY)
        ' Increment the counter variable.
        postcardSheetCounter += 1
        If postcardSheetCounter >= contactArray.Length Then Exit Sub
        theX = 50
        theY = 450
        DrawReturnAddress(e.Graphics, theX, theY)
        theX = 200
        theY = 625
        DrawContact(e.Graphics, contactArray(postcardSheetCounter), theX, theY)
        ' Increment the counter variable.
        postcardSheetCounter += 1
        If postcardSheetCounter >= contactArray.Length Then Exit Sub
        theX = 600
        theY = 450
        DrawReturnAddress(e.Graphics, theX, theY)
        theX = 750
        theY = 625
        DrawContact(e.Graphics, contactArray(postcardSheetCounter), theX, theY)
        ' Increment the counter variable.
        postcardSheetCounter += 1
        ' Define whether or not another sheet should be printed.
        If postcardSheetCounter >= contactArray.Length Then
            ' No more postcards need to be printed.
            e.HasMorePages = False
        Else
            ' More postcards need to be printed.
            e.HasMorePages = True
        End If
    End Sub

    ' Print onto a quarter-fold envelope.
    Private Sub PrintQtrFold()
        ' The envelope must be turned 90 degrees clockwise.
        With QtrFoldPrintDocument.DefaultPageSettings
            ' The measurements of a quarter-fold envelope are usually 4.375x5.75 in, which corresponds
            ' to 438x575 hundredths of an inch.
            .PaperSize = GetPaperSize(QtrFoldPrintDocument.PrinterSettings, _
              PaperKind.Custom)
            .Landscape = True
            ' As with postcards, the changes go into the PaperSize held by DefaultPageSettings.
            Dim ps As PaperSize = .PaperSize
            ps.Height = 438
            ps.Width = 575
        End With
        qtrFoldCounter = 0
        QtrFoldPrintDocument.Print()
    End Sub

    Private Sub QtrFoldPrintDocument_PrintPage(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles QtrFoldPrintDocument.PrintPage
        If qtrFoldCounter >= contactArray.Length Then Exit Sub
        ' Only this layout places the return address at the printer's margin instead of at a fixed
        ' offset.
        Dim theX As Single = e.MarginBounds.Left
        Dim theY As Single = e.MarginBounds.Top
        DrawReturnAddress(e.Graphics, theX, theY)
        theX = 250
        theY = 225
        DrawContact(e.Graphics, contactArray(qtrFoldCounter), theX, theY)
        qtrFoldCounter += 1
        If qtrFoldCounter >= contactArray.Length Then
            ' No more envelopes need to be printed.
            e.HasMorePages = False
        Else
            ' More envelopes need to be printed.
            e.HasMorePages = True
        End If
    End Sub

    ' Functions to save and load user settings.

    ' Save a return address.
    Public Sub SaveReturnAddress()
        Try
            ' Make sure the path exists.
            Dim dataPath As String = _
              Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
              "\Simple Mail Merge Utility\"
            If Not Directory.Exists(dataPath) Then
                Directory.CreateDirectory(dataPath)
            End If
            ' Create the file and write to it.
            Dim sw As StreamWriter = File.CreateText(dataPath & "returnaddress.txt")
            sw.Write(retAddr)
            sw.Close()
        Catch
        End Try
    End Sub

    ' Save a return font.
    Public Sub SaveReturnFont()
        Try
            ' Make sure the path exists.
            Dim dataPath As String = _
              Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
              "\Simple Mail Merge Utility\"
            If Not Directory.Exists(dataPath) Then
                Directory.CreateDirectory(dataPath)
            End If
            ' Create the file and write to it.
            Dim fontConv As New FontConverter
            Dim sw As StreamWriter = File.CreateText(dataPath & "returnfont")
            ' The invariant string form lets the font be read back with ConvertFromInvariantString
            ' whatever the current culture is.
            sw.Write(fontConv.ConvertToInvariantString(ReturnFont))
            sw.Close()
        Catch
        End Try
    End Sub

    ' Save an address font.
    Public Sub SaveAddressFont()
        Try
            ' Make sure the path exists.
            Dim dataPath As String = _
              Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
              "\Simple Mail Merge Utility\"
            If Not Directory.Exists(dataPath) Then
                Directory.CreateDirectory(dataPath)
            End If
            ' Create the file and write to it.
            Dim fontConv As New FontConverter
            Dim sw As StreamWriter = File.CreateText(dataPath & "addressfont")
            sw.Write(fontConv.ConvertToInvariantString(AddressFont))
            sw.Close()
        Catch
        End Try
    End Sub

    ' Load a return address.
    Public Sub LoadReturnAddress()
        Dim dataPath As String = _
          Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
          "\Simple Mail Merge Utility\"
        Try
            Dim sr As StreamReader = File.OpenText(dataPath & "returnaddress.txt")
            retAddr = sr.ReadToEnd()
            sr.Close()
        Catch
            ' A missing or unreadable file gives an empty return address, which draws as one blank
            ' line.
            retAddr = ""
        End Try
    End Sub

    ' Load an address font.
    Public Sub LoadAddressFont()
        Dim dataPath As String = _
          Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
          "\Simple Mail Merge Utility\"
        Try
            Dim fontConv As New FontConverter
            Dim sr As StreamReader = File.OpenText(dataPath & "addressfont")
            addrFont = CType(fontConv.ConvertFromInvariantString(sr.ReadToEnd()), Font)
            sr.Close()
            ' The defaults are Arial 12 for the addressee and Arial 10 for the return address.
            If addrFont Is Nothing Then addrFont = New Font("Arial", 12)
        Catch
            addrFont = New Font("Arial", 12)
        End Try
    End Sub

    ' Load a return font.
    Public Sub LoadReturnFont()
        Dim dataPath As String = _
          Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & _
          "\Simple Mail Merge Utility\"
        Try
            Dim fontConv As New FontConverter
            Dim sr As StreamReader = File.OpenText(dataPath & "returnfont")
            retFont = CType(fontConv.ConvertFromInvariantString(sr.ReadToEnd()), Font)
            sr.Close()
            If retFont Is Nothing Then retFont = New Font("Arial", 10)
        Catch
            retFont = New Font("Arial", 10)
        End Try
    End Sub

End Class
