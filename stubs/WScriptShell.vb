' Stand-in for Windows Script Host's "WScript.Shell" object, which is not to be had here. Mono's
' CreateObject creates this class from the program's folder. It holds only the members that
' clsCommon.MSCreateSortcut calls, and Save writes the shortcut as a plain text file instead of
' a Windows shortcut.
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell
    Public Function CreateShortcut(ByVal pstrPath As String) As WshShortcut
        Return New WshShortcut(pstrPath)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly mstrPath As String

    Public Sub New(ByVal pstrPath As String)
        mstrPath = pstrPath
    End Sub

    Public Property TargetPath As String
    Public Property Arguments As String
    Public Property WorkingDirectory As String

    Public Sub Save()
        IO.File.WriteAllLines(mstrPath, {"Path=" & mstrPath, "TargetPath=" & TargetPath,
                                         "Arguments=" & Arguments, "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
