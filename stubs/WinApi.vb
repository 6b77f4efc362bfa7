' Stand-in for the Windows DLL functions the program declares and calls: kernel32's
' GetPrivateProfileStringA, WritePrivateProfileStringA, OpenProcess, WaitForSingleObject and
' CloseHandle, and user32's FindWindowA. Windows DLLs can't be had here. Same names and argument
' order as the program's Declare lines; in the global namespace, so the calls bind here unqualified.

Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices

Public Module WinApi

    ''' <summary>
    ''' Reads key from [section] of an INI file; names match without case. The value, or lpDefault
    ''' when the file, section or key is missing, is put in lpReturnedString (at most nSize - 1
    ''' characters) and its length is returned.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = LoadIni(lpFileName)
        Dim sec, last As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sec, last)
        Dim value As String = If(i >= 0, lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim(), lpDefault)
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value
        Return value.Length
    End Function

    ''' <summary>
    ''' Sets key=value in [section] of an INI file, creating the file, section or key when missing,
    ''' and returns 1 (0 when the file can't be written).
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = LoadIni(lpFileName)
        Dim sec, last As Integer
        Dim i As Integer = FindKey(lines, lpApplicationName, lpKeyName, sec, last)
        If i >= 0 Then
            lines(i) = lpKeyName & "=" & lpString
        ElseIf sec >= 0 Then
            lines.Insert(last + 1, lpKeyName & "=" & lpString)
        Else
            lines.Add("[" & lpApplicationName & "]")
            lines.Add(lpKeyName & "=" & lpString)
        End If
        Try
            File.WriteAllText(IniPath(lpFileName), String.Join(vbCrLf, lines.ToArray()) & vbCrLf)
        Catch ex As Exception
            Return 0
        End Try
        Return 1
    End Function

    ' The program's paths use "\", which only MONO_IOMAP maps; "/" works everywhere.
    Private Function IniPath(ByVal lpFileName As String) As String
        Return lpFileName.Replace("\"c, "/"c)
    End Function

    Private Function LoadIni(ByVal lpFileName As String) As List(Of String)
        Dim lines As New List(Of String)
        If File.Exists(IniPath(lpFileName)) Then lines.AddRange(File.ReadAllLines(IniPath(lpFileName)))
        Return lines
    End Function

    ''' <summary>
    ''' Returns the line of key in the first [section], or -1. sec gets the section's header line
    ''' (-1 when there is none) and last its last non-blank line.
    ''' </summary>
    Private Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sec As Integer, ByRef last As Integer) As Integer
        Dim t As String
        sec = -1
        For i As Integer = 0 To lines.Count - 1
            t = lines(i).Trim()
            If t.StartsWith("[") Then
                If sec >= 0 Then Exit For
                If String.Compare(t.Substring(1).Split("]"c)(0).Trim(), section, True) = 0 Then sec = i : last = i
            ElseIf sec >= 0 AndAlso t <> "" Then
                last = i
                If String.Compare(t.Split("="c)(0).Trim(), key, True) = 0 AndAlso t.Contains("=") Then Return i
            End If
        Next
        Return -1
    End Function

    ' Open process handles; Shell returns the process id, which serves as the handle.
    Private processes As New Dictionary(Of Integer, Process)

    ''' <summary>Returns a handle for the running process dwProcessID, or 0 when there is none.</summary>
    Public Function OpenProcess(ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessID As Integer) As Integer
        Try
            processes(dwProcessID) = Process.GetProcessById(dwProcessID)
            Return dwProcessID
        Catch ex As ArgumentException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Waits until the process ends (0) or dwMilliseconds pass (&amp;H102); -1 waits without limit.
    ''' An unknown handle gives -1 (WAIT_FAILED).
    ''' </summary>
    Public Function WaitForSingleObject(ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
        If Not processes.ContainsKey(hHandle) Then Return -1
        If dwMilliseconds = -1 Then
            processes(hHandle).WaitForExit()
            Return 0
        End If
        Return If(processes(hHandle).WaitForExit(dwMilliseconds), 0, &H102)
    End Function

    Public Function CloseHandle(ByVal hObject As Integer) As Integer
        If Not processes.ContainsKey(hObject) Then Return 0
        processes(hObject).Dispose()
        processes.Remove(hObject)
        Return 1
    End Function

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal display_name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef root_return As IntPtr, ByRef parent_return As IntPtr, ByRef children_return As IntPtr, ByRef nchildren_return As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef window_name_return As IntPtr) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ByVal data As IntPtr) As Integer

    ' FindWindow runs every second, so its connection to the X display is opened once and kept.
    Private display As IntPtr

    ''' <summary>
    ''' Returns a top-level window on the X display titled lpWindowName (without case), or 0 when
    ''' there is none or no display. The program passes no class name, so any class matches.
    ''' </summary>
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        If display = IntPtr.Zero Then display = XOpenDisplay(IntPtr.Zero)
        If display = IntPtr.Zero Then Return 0
        ' Depth 2: a window manager puts each top-level window inside a frame of its own.
        Return CInt(FindChild(XDefaultRootWindow(display), lpWindowName, 2).ToInt64())
    End Function

    Private Function FindChild(ByVal w As IntPtr, ByVal title As String, ByVal depth As Integer) As IntPtr
        Dim root, parent, children, name As IntPtr, n As Integer
        Dim found As IntPtr = IntPtr.Zero
        If XQueryTree(display, w, root, parent, children, n) = 0 Then Return IntPtr.Zero
        For i As Integer = 0 To n - 1
            Dim child As IntPtr = Marshal.ReadIntPtr(children, i * IntPtr.Size)
            If XFetchName(display, child, name) <> 0 AndAlso name <> IntPtr.Zero Then
                If String.Compare(Marshal.PtrToStringAnsi(name), title, True) = 0 Then found = child
                XFree(name)
            End If
            If found = IntPtr.Zero AndAlso depth > 1 Then found = FindChild(child, title, depth - 1)
            If found <> IntPtr.Zero Then Exit For
        Next
        If children <> IntPtr.Zero Then XFree(children)
        Return found
    End Function

End Module
