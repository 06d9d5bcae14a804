' Holds the main window's shared state, including file paths under the application folder, mouse
' tracking and scale values, and builds the designer controls on construction. Disposal releases
' the designer's component container before the base form cleans up.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private NPC_VERSION As String = "038"
    Private sUpdate As String = ApplicationPath() & "\update.sfx.exe"
    Private sNPC As String = ApplicationPath() & "\npc.txt"
    Private sMap As String = ApplicationPath() & "\map.txt"
    Private CurrentPosition As System.Drawing.Point = New System.Drawing.Point
    Private MouseButton As System.Windows.Forms.MouseButtons = System.Windows.Forms.MouseButtons.None
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds 16 integers, indexes 0 to 15.
    ''' </summary>
    Private arrPuzzle(15) As Integer
    Private dblPixelFactor As Double = 1

#Region " Windows Form-Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

    'Die Dispose-Methode überschreibt die Dispose-Methode der Basisklasse, um die
    'Komponentenliste zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, while the base cleanup
        ' below runs either way.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region
End Class
