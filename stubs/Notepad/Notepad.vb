' Stand-in for Windows' notepad.exe, which savingKampfbericht starts through Shell to show a saved
' fight report. It shows the file read-only in a window. The path arrives with backslashes and,
' with spaces in it, split over several arguments.
Imports System.IO
Imports System.Windows.Forms

Public Module Notepad

    Public Sub Main(ByVal args As String())
        Dim file As String = String.Join(" ", args).Replace("\", "/")
        Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = IO.File.ReadAllText(file)}
        Dim window As New Form With {.Text = Path.GetFileName(file) & " - Editor", .Width = 600, .Height = 400}
        window.Controls.Add(box)
        Application.Run(window)
    End Sub

End Module
