Option Explicit On

Imports System.io

''' <summary>
''' Holds a CSV file as a grid of trimmed strings, with row 0 as the header line, and turns
''' chosen columns into Contact records.
''' </summary>
Public Class CSVContacts
    ' Pulls contact information

#Region "Declarations"
    Private contactArray As frmMapping.Contact()
    Private textArray(,) As String
    Private filePath As String
#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns row 0, one entry per column. ReadText must run first, or the grid is Nothing.
    ''' </summary>
    ReadOnly Property Fields() As String()
        ' The array containing the field headers
        Get
            Dim result(textArray.GetLength(1) - 1) As String
            Dim index As Int32
            For index = 0 To textArray.GetLength(1) - 1
                result(index) = textArray(0, index)
            Next
            Return result
        End Get
    End Property
#End Region

#Region "Methods"
    Public Sub New(ByVal path As String)
        filePath = path
    End Sub

    ''' <summary>
    ''' Any read or parse failure ends the whole process, so callers never receive a partly
    ''' filled grid.
    ''' </summary>
    Public Sub ReadText()
        ' Reads the file into the data array

        ' Get the raw text from the file
        Dim rawText As String
        Try
            Dim textFile As StreamReader = File.OpenText(filePath)
            rawText = textFile.ReadToEnd()
            textFile.Close()
        Catch e As Exception
            MessageBox.Show("Error reading from file.", "Error!", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Environment.Exit(0)
        End Try
        ' An empty char array makes TrimEnd strip white space, so trailing newlines do not
        ' produce an empty last row.
        rawText = rawText.TrimEnd(New Char() {})

        ' Parse the text into a section-relevant format based on the fact that the data
        ' is separated by commas

        ' Parse the raw text into a 2D array
        Dim lines As String() = rawText.Split(vbLf.ToCharArray())
        ' The column count comes from the first line. A later line with more fields throws and
        ' lands in the catch below. A shorter one leaves its extra cells as Nothing.
        ReDim textArray(lines.Length - 1, lines(0).Split(",".ToCharArray()).Length - 1)
        Dim myProgress As New frmProgress
        With myProgress.ProgressBar1
            .Minimum = 0
            ' The bar advances one step per line, so Value ends exactly at Maximum.
            .Maximum = lines.Length
        End With
        myProgress.Show()
        Try
            Dim i As Int32
            Dim j As Int32
            For i = 0 To lines.Length - 1
                Dim lineFields As String() = lines(i).Split(",".ToCharArray())
                For j = 0 To lineFields.Length - 1
                    ' Splitting on LF alone leaves a CR on CRLF lines. CRs and quotes are
                    ' trimmed together first, so "Smith" becomes Smith at a line's end too.
                    textArray(i, j) = lineFields(j).Trim(("""" & vbCr).ToCharArray()).Trim()
                Next
                myProgress.ProgressBar1.Value += 1
            Next
        Catch e As Exception
            MessageBox.Show("The data from this file could not be parsed into contact data.  " & _
                "Ensure that the specified file is a valid CSV file.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Environment.Exit(0)
        End Try
        myProgress.Close()
    End Sub

    ''' <summary>
    ''' Arguments are column indexes in the order Fields returns them. A value of -1 means
    ''' unselected, which is allowed only for lName.
    ''' </summary>
    Public Function FillArray(ByVal fName As Int32, ByVal lName As Int32, ByVal address As Int32, ByVal city As Int32, _
            ByVal state As Int32, ByVal zip As Int32) As frmMapping.Contact()
        ' Takes info and converts it to meaningful information

        If fName = -1 Then
            MessageBox.Show("Invalid field assignment for first name.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Environment.Exit(0)
        ElseIf address = -1 Then
            MessageBox.Show("Invalid field assignment for street address.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Environment.Exit(0)
        ElseIf city = -1 Then
            MessageBox.Show("Invalid field assignment for city.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Environment.Exit(0)
        ElseIf state = -1 Then
            MessageBox.Show("Invalid field assignment for state.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Environment.Exit(0)
        ElseIf zip = -1 Then
            MessageBox.Show("Invalid field assignment for ZIP code.", "Error!", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Environment.Exit(0)
        End If

        ' Row 0 is the header line, so the contacts come from row 1 on.
        ReDim contactArray(textArray.GetLength(0) - 2)
        Dim index As Int32
        For index = 1 To contactArray.Length
            ' All five members are assigned on each pass, so nothing carries over from the
            ' previous row.
            Dim contact As frmMapping.Contact
            If lName = -1 Then
                contact.name = textArray(index, fName)
            Else
                ' For example, "Jane" and "Doe" give "Jane Doe".
                contact.name = textArray(index, fName) & " " & textArray(index, lName)
            End If
            contact.address = textArray(index, address)
            contact.city = textArray(index, city)
            contact.state = textArray(index, state)
            contact.zip = textArray(index, zip)
            contactArray(index - 1) = contact
        Next
        Return contactArray
    End Function
#End Region

End Class
