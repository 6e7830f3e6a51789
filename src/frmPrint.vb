' Lets the user pick contacts from a checked list, set a return address and fonts, and choose a
' layout, then hands the checked contacts to a PrintMerge object for printing. List row i always
' corresponds to contactArray(i), which is how checked rows are mapped back to contacts. The
' return address and both fonts are loaded from PrintMerge when the form loads and saved back when
' it closes. Closing the form ends the whole process.
Option Strict On
Option Explicit On

Imports System.Drawing.Printing

Public Class frmPrint
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler btnPrint.Click, AddressOf btnPrint_Click
    End Sub

#End Region

#Region "Local Fields/Properties"

    ''' <summary>
    ''' Holds the full array given to Contacts; btnPrint_Click indexes into it by list row.
    ''' </summary>
    Private contactArray As frmMapping.Contact()
    Private selectedContacts As frmMapping.Contact()
    Private mergePrint As New PrintMerge

    Public WriteOnly Property Contacts() As frmMapping.Contact()
        Set(ByVal Value As frmMapping.Contact())
            contactArray = Value

            With lstContacts.Items
                .Clear()
                ' Every contact adds exactly one row, keeping list indices aligned with array
                ' indices. Named contacts start checked, and unnamed ones get an unchecked blank
                ' row.
                For Each item As frmMapping.Contact In contactArray
                    If item.name IsNot Nothing Then
                        .Add(item.name, True)
                    Else
                        .Add(String.Empty, False)
                    End If
                Next
            End With
        End Set
    End Property

#End Region

#Region "UI controls"

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To lstContacts.Items.Count - 1
            lstContacts.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
        For i As Integer = 0 To lstContacts.Items.Count - 1
            lstContacts.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnReturnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnFont.Click
        With FontDialog1
            ' The dialog opens with the current font, and its Font is copied back whichever button
            ' closed it.
            .Font = mergePrint.ReturnFont
            .ShowDialog()
            mergePrint.ReturnFont = .Font
        End With
    End Sub
    Private Sub btnAddressFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressFont.Click
        With FontDialog1
            .Font = mergePrint.AddressFont
            .ShowDialog()
            mergePrint.AddressFont = .Font
        End With
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lstContacts.CheckedIndices.Count = 0 Then
            MessageBox.Show("Select the contacts to print.", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lstContacts.Focus()
            Exit Sub
        End If
        ' The array is sized to the checked count; for example, three checked rows give indices 0
        ' to 2.
        ReDim selectedContacts(lstContacts.CheckedIndices.Count - 1)
        For i As Integer = 0 To selectedContacts.Length - 1
            ' Checking rows 1 and 4 yields selectedContacts = {contactArray(1), contactArray(4)}.
            selectedContacts(i) = contactArray(lstContacts.CheckedIndices(i))
        Next
        ' Number10Envelope is used when no other layout radio button is checked.
        Dim printType As PrintMerge.MergeType = PrintMerge.MergeType.Number10Envelope
        If rdoQtrFold.Checked Then
            printType = PrintMerge.MergeType.QuarterFoldEnvelope
        ElseIf rdoPostcard.Checked Then
            printType = PrintMerge.MergeType.Postcard
        ElseIf rdoPostcardSheet.Checked Then
            printType = PrintMerge.MergeType.PostcardSheet
        End If
        With mergePrint
            .Contacts = selectedContacts
            .ReturnAddress = txtReturnAddress.Text
            ' Printer settings are kept per layout. They are stored back only on OK, so Cancel
            ' prints nothing and leaves the stored settings unchanged.
            PrintDialog1.PrinterSettings = .PrintSettings(printType)
            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                .PrintSettings(printType) = PrintDialog1.PrinterSettings
                .Print(printType)
            End If
        End With
    End Sub
    Private Sub frmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With mergePrint
            ' The saved values must be loaded before ReturnAddress is copied into the text box.
            .LoadReturnAddress()
            .LoadAddressFont()
            .LoadReturnFont()
            txtReturnAddress.Text = .ReturnAddress
        End With
    End Sub
    Private Sub frmPrint_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'End the application when the form is closed
        Environment.Exit(0)
    End Sub
    Private Sub frmPrint_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With mergePrint
            ' The text box is copied first so that edits are saved. Closing runs before Closed, so
            ' saving finishes before Environment.Exit.
            .ReturnAddress = txtReturnAddress.Text
            .SaveReturnAddress()
            .SaveAddressFont()
            .SaveReturnFont()
        End With
    End Sub
#End Region

End Class
