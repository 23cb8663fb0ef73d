' Replaces the maker's shared library (Library, Library.Common), which is not to be had: only what
' BKRemote2 calls.
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Stands in for the maker's sign-in and permission service. It signs nobody in, so every
''' permission is refused unless a test's own call puts a level into Auths.
''' </summary>
Public Class Auth
    Public Shared ReadOnly Auths As New Dictionary(Of String, Integer)

    Public Shared Sub GetAuth(token As String)
    End Sub

    Public Shared Function getAccess(id As String, refresh As Boolean) As Integer
        Dim level As Integer
        Auths.TryGetValue(id, level)
        Return level
    End Function
End Class

Namespace Common
    Public Class CToast
        Public Shared Sub Alert(text As String, title As String)
            MessageBox.Show(text, title)
        End Sub

        ''' <summary>A notice that does not block and closes itself after a moment.</summary>
        Public Shared Sub Success(text As String)
            Dim toast As New Form With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False, .TopMost = True,
                .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(240, 40), .BackColor = Color.Honeydew}
            toast.Controls.Add(New System.Windows.Forms.Label With {.Text = text, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
            Dim timer As New Timer With {.Interval = 1500, .Enabled = True}
            AddHandler timer.Tick, Sub()
                                       timer.Dispose()
                                       toast.Close()
                                   End Sub
            toast.Show()
        End Sub
    End Class

    Public Class Win32
        <DllImport("user32.dll")> Public Shared Function SetForegroundWindow(hWnd As IntPtr) As Boolean
        End Function

        <DllImport("user32.dll")> Public Shared Function ShowWindowAsync(hWnd As IntPtr, nCmdShow As Integer) As Boolean
        End Function
    End Class

    ''' <summary>Reads and writes keys in the sections of an ini file.</summary>
    Public Class Ini
        ''' <summary>An empty file means the default settings file under the application-data folder.</summary>
        Private Shared Function FileOf(file As String) As String
            If file <> "" Then Return file
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Library", "settings.ini")
        End Function

        Private Shared Function Read(file As String) As List(Of String)
            Return If(IO.File.Exists(file), IO.File.ReadAllLines(file).ToList(), New List(Of String))
        End Function

        ''' <summary>Returns the line of the key in the section, or -1; sectionEnd is the line after the section, or -1 without it.</summary>
        Private Shared Function Find(lines As List(Of String), section As String, key As String, ByRef sectionEnd As Integer) As Integer
            Dim current As String = Nothing
            sectionEnd = -1
            For i = 0 To lines.Count - 1
                Dim line = lines(i).Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    current = line.Substring(1, line.Length - 2).Trim()
                    If current = section Then sectionEnd = i + 1
                ElseIf current = section Then
                    If line <> "" Then sectionEnd = i + 1
                    If line.Contains("=") AndAlso line.Substring(0, line.IndexOf("="c)).Trim() = key Then Return i
                End If
            Next
            Return -1
        End Function

        Public Shared Function Gets(section As String, key As String, defaultValue As String, file As String, encoding As String) As String
            Dim lines = Read(FileOf(file))
            Dim i = Find(lines, section, key, Nothing)
            Return If(i < 0, defaultValue, lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim())
        End Function

        Public Shared Sub Sets(section As String, key As String, value As String, file As String, flush As Boolean)
            file = FileOf(file)
            Dim lines = Read(file)
            Dim sectionEnd As Integer
            Dim i = Find(lines, section, key, sectionEnd)
            If i >= 0 Then
                lines(i) = key & "=" & value
            ElseIf sectionEnd >= 0 Then
                lines.Insert(sectionEnd, key & "=" & value)
            Else
                lines.Add("[" & section & "]")
                lines.Add(key & "=" & value)
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllLines(file, lines)
        End Sub
    End Class
End Namespace
