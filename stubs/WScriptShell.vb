Imports System.IO
Imports System.Runtime.InteropServices

' Stand-in for the Windows Script Host shell object "WScript.Shell", which has no COM server outside
' Windows. CreateObject("WScript.Shell") finds this class through its ProgId. Only what
' FormMain.MakeShortcut calls is here: CreateShortcut, and the shortcut's Description, TargetPath and
' Save. Save writes a Windows shell link (.lnk) naming the target as its relative path.
<ComVisible(True), ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function CreateShortcut(ByVal pathLink As String) As WshShortcut
        Return New WshShortcut With {.FullName = pathLink}
    End Function
End Class

Public Class WshShortcut
    Public FullName As String
    Public Description As String = ""
    Public TargetPath As String = ""

    Public Sub Save()
        Using w As New BinaryWriter(File.Create(FullName))
            ' ShellLinkHeader: IsUnicode, HasRelativePath and, with a description, HasName
            w.Write(&H4C)
            w.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray())
            w.Write(&H88 Or If(Description <> "", &H4, 0))
            w.Write(New Byte(35) {})
            w.Write(1)
            w.Write(New Byte(11) {})
            ' StringData: NAME_STRING, RELATIVE_PATH; then the terminal block
            For Each s As String In If(Description <> "", {Description, TargetPath}, {TargetPath})
                w.Write(CShort(s.Length))
                w.Write(System.Text.Encoding.Unicode.GetBytes(s))
            Next
            w.Write(0)
        End Using
    End Sub
End Class
