Option Explicit On

Imports System.Windows.Forms

Module Startup

    ''' <summary>
    ''' Only the first argument is checked. Any argument starting with "-o" or "/o" (case-sensitive)
    ''' opens the Outlook dialog; anything else, or no argument, opens the CSV mapping dialog.
    ''' </summary>
    Sub Main(ByVal CmdArgs() As String)
        Dim PrimaryForm As Form

        ' Pass a command-line parameter of "-o" or "/o" to set the initial dialog to the Outlook load dialog rather than the CSV version.
        If CmdArgs.Length > 0 Then
            If CmdArgs(0).StartsWith("-o") Or CmdArgs(0).StartsWith("/o") Then
                PrimaryForm = New frmOutlook()
                PrimaryForm.ShowDialog()
            Else
                PrimaryForm = New frmMapping()
                PrimaryForm.ShowDialog()
            End If
        Else
            PrimaryForm = New frmMapping()
            PrimaryForm.ShowDialog()
        End If

    End Sub

End Module
