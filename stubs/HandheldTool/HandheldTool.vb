' Stand-in for the handhelds' desktop tools the program runs (Palm Desktop's CondReg.exe and
' CASLCopy.exe, winmobile_desktop.exe, the Windows Mobile synchronizer), which can't be had here.
' It appends one line to handheld-tools.log in its own folder, its file name and each argument
' separated by tabs, and exits with 0.

Imports System.IO

Module HandheldTool

    Sub Main(ByVal args() As String)
        Dim exe As String = Reflection.Assembly.GetEntryAssembly().Location
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(exe), "handheld-tools.log"), Path.GetFileName(exe) & vbTab & String.Join(vbTab, args) & vbCrLf)
    End Sub

End Module
