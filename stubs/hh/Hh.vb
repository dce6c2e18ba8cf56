' Stand-in for the Windows HTML Help viewer "hh" (not part of this project). The script stubs/bin/hh
' starts it as: hh "mk:@MSITStore:<help file>::/<topic>". It renders no help; it shows in
' a window which help file and topic it was asked for, and whether that file exists.

Imports System
Imports System.IO
Imports System.Windows.Forms

Module Hh

    Sub Main(ByVal args() As String)
        Dim sArg As String = String.Join(" ", args)
        Dim sFile As String = sArg, sTopic As String = ""
        Dim iSep As Integer = sArg.LastIndexOf("::/")
        If iSep >= 0 Then
            sFile = sArg.Substring(0, iSep)
            sTopic = sArg.Substring(iSep + 3)
        End If
        If sFile.StartsWith("mk:@MSITStore:") Then sFile = sFile.Substring(14)

        Dim sText As String = "HTML Help (hh) stand-in" & vbCrLf & "Args: " & sArg & vbCrLf &
            "Help file: " & sFile & If(File.Exists(sFile), " (exists)", " (not found)") & vbCrLf &
            "Topic: " & sTopic

        Dim frm As New Form With {.Text = "Help: " & sTopic, .Width = 520, .Height = 200}
        frm.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = sText})
        Application.Run(frm)
    End Sub

End Module
