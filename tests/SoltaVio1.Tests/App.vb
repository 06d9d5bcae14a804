Imports System.ComponentModel
Imports System.Linq
Imports System.Reflection

''' <summary>
''' Starts mainForm as Sub Main does, on the files shipped in src/, and reaches it the way a user
''' does: clicks, typed fields, keys, the clipboard and the program's own dialog boxes.
''' </summary>
Friend Module App
    Friend ReadOnly Folder As String = Path.GetDirectoryName(GetType(mainForm).Assembly.Location)

    ''' <summary>
    ''' Puts the shipped files back, drops what earlier tests saved, writes the given files (name,
    ''' text, name, text …; Nothing deletes) and shows a new form.
    ''' </summary>
    Friend Function Start(ByVal ParamArray files As String()) As mainForm
        ' A read that failed leaves its reader open until collected, and Mono refuses to overwrite the file.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        For Each shipped As String In Directory.GetFiles(Path.Combine(Folder, "shipped"))
            File.Copy(shipped, Path.Combine(Folder, Path.GetFileName(shipped)), True)
        Next
        File.Delete(Path.Combine(Folder, "spieler.txt"))
        For i As Integer = 0 To files.Length - 1 Step 2
            File.Delete(Path.Combine(Folder, files(i)))
            If files(i + 1) IsNot Nothing Then File.WriteAllText(Path.Combine(Folder, files(i)), files(i + 1))
        Next
        Return Restart()
    End Function

    ''' <summary>Shows a new form on the files as the last one left them.</summary>
    Friend Function Restart() As mainForm
        ' The editor stand-in, notepad.exe, is copied beside the tests; Shell finds it on PATH.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Folder) Then
            Environment.SetEnvironmentVariable("PATH", Folder & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        End If
        Dim form As New mainForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Friend Function Saved(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(Folder, name))
    End Function

    ''' <summary>Copies text as another program would: Mono's own clipboard loses umlauts on the way.</summary>
    Friend Sub Clip(ByVal text As String)
        Dim copy As New ProcessStartInfo("xclip", "-selection clipboard") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using xclip As Process = Process.Start(copy)
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
            xclip.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
            xclip.StandardInput.Close()
            xclip.WaitForExit()
        End Using
        ' Lets the form see that it no longer owns the clipboard, as it would while idle.
        Threading.Thread.Sleep(500)
        Application.DoEvents()
    End Sub

    ''' <summary>Leaves the clipboard with no owner, as when nothing was copied since the session began.</summary>
    Friend Sub Unclip()
        Clip("")
        For Each owner As Process In Process.GetProcessesByName("xclip")
            owner.Kill()
        Next
        Threading.Thread.Sleep(500)
    End Sub

    Friend Function ClipText() As String
        Return Clipboard.GetText()
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as a user's input would.</summary>
    Friend Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>Types into a field and leaves it, so its Validating and Validated handlers run.</summary>
    Friend Sub Type(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "OnValidating", New CancelEventArgs())
        Raise(box, "OnValidated", EventArgs.Empty)
    End Sub

    Friend Sub Key(ByVal form As mainForm, ByVal pressed As Keys)
        Raise(form, "OnKeyDown", New KeyEventArgs(pressed))
    End Sub

    ''' <summary>Calls one of the form's private rules directly.</summary>
    Friend Function Rule(ByVal form As mainForm, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Return GetType(mainForm).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function
End Module

''' <summary>
''' Answers every modal box the program opens while it lives: types the input into an InputBox,
''' clicks the named button and keeps "caption: message" of each box in Shown.
''' </summary>
Friend Class Dialogs
    Implements IDisposable
    Private WithEvents Watch As New Timer With {.Interval = 50}
    Private ReadOnly Answer As String
    Private ReadOnly Input As String
    Friend ReadOnly Shown As New List(Of String)
    Private ReadOnly Answered As New HashSet(Of Form)

    Friend Sub New(ByVal answer As String, Optional ByVal input As String = Nothing)
        Me.Answer = answer
        Me.Input = input
        Watch.Start()
    End Sub

    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watch.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Answered.Add(f)).ToList()
            Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Shown.Add(box.Text & ": " & If(message Is Nothing, "", CStr(message.GetValue(box))))
            For Each field As TextBox In box.Controls.OfType(Of TextBox)()
                field.Text = Input
            Next
            box.Controls.OfType(Of Button)().First(Function(b) b.Text = Answer).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watch.Dispose()
    End Sub
End Class


Friend Module Editor
    ''' <summary>Ends the editor stand-ins that the program started and returns their command lines.</summary>
    Friend Function Close() As String
        Dim lines As New List(Of String)
        For Each running As Process In Process.GetProcesses()
            Dim commandLine As String = ""
            Try
                commandLine = File.ReadAllText("/proc/" & running.Id & "/cmdline").Replace(ChrW(0), " ")
            Catch ex As IOException
            End Try
            If commandLine.Contains("notepad.exe") Then
                lines.Add(commandLine)
                running.Kill()
            End If
        Next
        Return String.Join(vbLf, lines)
    End Function
End Module

Friend Module PictureService
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "xpbilder-tests")
    Private Started As Boolean

    ''' <summary>
    ''' Puts a picture of the given size where the stand-in of stubs/XpBilder serves it, starting it
    ''' on first use as the HTTP proxy the program's WebClient goes through.
    ''' </summary>
    Friend Sub Put(ByVal relative As String, ByVal width As Integer, ByVal height As Integer)
        If Not Started Then
            Dim server As New Threading.Thread(Sub() Stubs.XpBilder.Serve(18765, Root)) With {.IsBackground = True}
            server.Start()
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:18765")
            Started = True
        End If
        Dim file As String = Path.Combine(Root, relative)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using picture As New Bitmap(width, height)
            picture.Save(file, Imaging.ImageFormat.Png)
        End Using
    End Sub
End Module

Friend Module Puzzle
    ''' <summary>Lays the tiles as solved, then swaps the gap with tile n, so one click on n solves it.</summary>
    Friend Sub Lay(ByVal form As mainForm, ByVal n As Integer)
        Dim left As Integer = form.xlblPuzzleBackground.Left, top As Integer = form.xlblPuzzleBackground.Top
        For tile As Integer = 1 To 16
            Tiles(form, tile).Location = New Point(left + 32 * ((tile - 1) \ 4), top + 32 * ((tile - 1) Mod 4))
        Next
        Dim gap As Point = Tiles(form, 16).Location
        Tiles(form, 16).Location = Tiles(form, n).Location
        Tiles(form, n).Location = gap
    End Sub

    Friend Function Tiles(ByVal form As mainForm, ByVal n As Integer) As PictureBox
        Return CType(form.Controls.Find("pctPuzzle" & n.ToString("00"), True)(0), PictureBox)
    End Function
End Module
