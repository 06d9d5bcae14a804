' Turns a copied observation list from the clipboard into a table of players with XP, coordinates
' and map field names, and shows it in a grid. Also runs a 4x4 picture puzzle and the window
' appearance settings. Buttons btn1 to btn8 each call SetContent with their own number, and btn4
' also runs the import. The puzzle shares PuzzleBitmap between the image picker and the sixteen
' Paint handlers; starting, stopping and tile clicks all go through InitializePuzzle. The settings
' combo boxes route their choice into ChangeColors and then reset themselves to no selection;
' closing the form saves data before an optional fade-out.
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.io
Imports System.ComponentModel

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills LdBDataSet from the clipboard text and binds it to dgLdB, sorted by XP descending,
    ''' then by name. The text is used from its end backwards. Each pass takes the last "(...)" pair
    ''' and reads XP inside it, then the last " X: ... - Profil" position. It then cuts the text off
    ''' before the "(" so the next pass sees the entry before it. An exception in the loop, for
    ''' example a second row with the same Name, is shown in a message box, and dgLdB keeps its
    ''' previous source.
    ''' </summary>
    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Dim oIData As IDataObject
        ' When GetDataObject returns Nothing, an empty DataObject is used instead, so the text
        ' check below falls through to the information message rather than throwing.
        oIData = If(Clipboard.GetDataObject(), New DataObject())
        ' Mit der Funktion SetContent wird die Skill- oder Zaubertabelle eingestellt
        SetContent(4)
        ' SetContent(4) has already run at this point, so the panel switches even when nothing is
        ' imported.
        If oIData.GetDataPresent(DataFormats.Text) Then

            ' i and l hold the 1-based positions of the last ")" and "(", and m and k those of "
            ' X: " and " - Profil"; m and k are reused for " Y: " and the map lookup result in
            ' each pass.
            Dim i, j, k, l, m As Integer
            Dim s As String
            Dim Pos, NamePos, XP As String
            Dim strInputTemp As String
            Dim LdBRow As DataRow

            s = oIData.GetData(DataFormats.Text).ToString()
            ' Text shorter than 20 characters, or text without " - Profil", is ignored with no
            ' message, unlike text that is missing altogether.
            If Len(s) < 20 Then
                Exit Sub
            ElseIf InStr(s, " - Profil", CompareMethod.Binary) = 0 Then
                Exit Sub
            Else
                'Hier fangen wir an: Laden der Arena
                readingMap()

                ' Hier wird der DataTable Tabellen-Objekt erstellt und konfiguriert
                Dim LdBTable As DataTable = New DataTable("LdBTable")
                Dim LdBColumn As DataColumn

                ' Hier wird die Spalte 'Name' angelegt
                LdBColumn = New DataColumn
                ' Every column is ReadOnly, but ReadOnly only blocks changes after a row is in the
                ' table, so the loop can still fill each detached row before Rows.Add.
                LdBColumn.DataType = System.Type.GetType("System.String")
                LdBColumn.ColumnName = "Name"
                LdBColumn.ReadOnly = True
                LdBColumn.Unique = True


                ' Die Spalte zur Spaltenliste der Tabelle hinzufügen
                LdBTable.Columns.Add(LdBColumn)
                ' Hier wird die Spalte 'XP' angelegt
                LdBColumn = New DataColumn
                LdBColumn.DataType = System.Type.GetType("System.Int32")
                LdBColumn.ColumnName = "XP"
                LdBColumn.AutoIncrement = False
                LdBColumn.Caption = "XP"
                LdBColumn.ReadOnly = True
                LdBColumn.Unique = False
                ' Die Spalte zur Spaltenliste der Tabelle hinzufügen
                LdBTable.Columns.Add(LdBColumn)
                LdBColumn = New DataColumn
                LdBColumn.DataType = System.Type.GetType("System.Int32")
                LdBColumn.ColumnName = "Pos. X"
                LdBColumn.AutoIncrement = False
                LdBColumn.Caption = "Pos. X"
                LdBColumn.ReadOnly = True
                LdBColumn.Unique = False
                LdBTable.Columns.Add(LdBColumn)
                LdBColumn = New DataColumn
                LdBColumn.DataType = System.Type.GetType("System.Int32")
                LdBColumn.ColumnName = "Pos. Y"
                LdBColumn.AutoIncrement = False
                LdBColumn.Caption = "Pos. Y"
                LdBColumn.ReadOnly = True
                LdBColumn.Unique = False
                ' Die Spalte zur Spaltenliste der Tabelle hinzufügen
                LdBTable.Columns.Add(LdBColumn)
                LdBColumn = New DataColumn
                LdBColumn.DataType = System.Type.GetType("System.String")
                LdBColumn.ColumnName = "Feldname"
                LdBColumn.AutoIncrement = False
                LdBColumn.Caption = "Feldname"
                LdBColumn.ReadOnly = True
                LdBColumn.Unique = False
                ' Die Spalte zur Spaltenliste der Tabelle hinzufügen
                LdBTable.Columns.Add(LdBColumn)

                ' Als Schlüsselfeld (PrimaryKey) wird der Spielername (Name) deklariert. Eine eindeutige Identifizierung des Spielers
                Dim PrimaryKeyColumns(0) As DataColumn
                ' With Name as primary key, two entries with the same player name make Rows.Add
                ' throw, which ends the whole import in the Catch.
                PrimaryKeyColumns(0) = LdBTable.Columns("Name")
                LdBTable.PrimaryKey = PrimaryKeyColumns

                ' A new DataSet replaces LdBDataSet on every import, so rows from an earlier
                ' import are not merged with the new ones.
                LdBDataSet = New DataSet()
                ' Das Tabellenobjekt an die Tabellenliste des DataSets dazuzählen.
                LdBDataSet.Tables.Add(LdBTable)

                Dim MapDataView As DataView

                ' MapTable is taken from MapDataSet after readingMap has run. The view is sorted
                ' on Pos so that Find below can look up a coordinate string in that column.
                MapDataView = New DataView(MapDataSet.Tables("MapTable"))

                ' Wird auf die MapTable angewendet
                MapDataView.Sort = "Pos"

                j = 0
                Try
                    Do
                        ' InStrRev returns 1-based positions and 0 when nothing is found; once no
                        ' ")" is left in the shrinking text, i is 0 and the loop ends.
                        i = InStrRev(s, ")", , CompareMethod.Binary)
                        l = InStrRev(s, "(", , CompareMethod.Binary)
                        ' Because l and i are 1-based and Substring is 0-based, XP = s.Substring(l
                        ' + 4, i - l - 5) skips the "(" and the four characters after it and stops
                        ' before ")". With "(" at 10 and ")" at 18 this is Substring(14, 3), the
                        ' characters 15 to 17.
                        If i > 0 Then
                            ' Hier wird eine neue Zeile für die Tabelle erstellt
                            LdBRow = LdBTable.NewRow
                            ' Nun werden die XP zwischen den "( )" geholt
                            XP = s.Substring(l + 4, i - l - 5)
                            m = InStrRev(s, " X: ", , CompareMethod.Binary)
                            k = InStrRev(s, " - Profil", , CompareMethod.Binary)
                            ' A position is used only when a " X: " lies before the last " -
                            ' Profil". Pos starts at 0-based m, the "X" after the matched space,
                            ' and ends just before the space of " - Profil", giving text such as
                            ' "X: 70  Y: 102".
                            If m > 0 And k > m Then
                                'Wenn Position vorhanden ist, dann kann jetzt der XY-Wert herausgesucht werden
                                Pos = s.Substring(m, k - m - 1)
                            Else
                                ' Without a position the row is added with empty coordinate and
                                ' field name columns.
                                Pos = ""
                            End If
                            ' Keeping l - 2 characters removes the "(", the character in front of
                            ' it and everything after, so the next pass only searches earlier
                            ' text.
                            s = s.Substring(0, l - 2)
                            ' The name is the text after the last line feed of the shortened
                            ' string. With no line feed, l is 0 and the whole remaining text
                            ' becomes the name.
                            l = InStrRev(s, Chr(10), , CompareMethod.Binary)
                            NamePos = s.Substring(l, s.Length - l)
                            LdBRow.Item("Name") = NamePos
                            ' CType throws on non-numeric XP text, which aborts the import through
                            ' the Catch.
                            LdBRow.Item("XP") = CType(XP, Integer)
                            If Pos <> "" Then
                                'Die Position muss herausgefiltert werden
                                m = InStr(Pos, " Y: ", CompareMethod.Binary)
                                If m > 0 Then
                                    ' Substring(3, m - 4) takes the text between "X: " and the "
                                    ' Y: " match, and Substring(m + 3, Len(Pos) - m - 3) takes the
                                    ' text after it. For "X: 70  Y: 102", m = 7, which gives
                                    ' Substring(3, 3) and Substring(10, 3) = "102".
                                    LdBRow.Item("Pos. X") = Pos.Substring(3, m - 4)
                                    LdBRow.Item("Pos. Y") = Pos.Substring(m + 3, Len(Pos) - m - 3)
                                    ' The lookup key is built as "X;Y" from the stored column
                                    ' values; it must match the format of MapTable's Pos column
                                    ' for Find to succeed.
                                    strInputTemp = LdBRow.Item("Pos. X") & ";" & LdBRow.Item("Pos. Y")
                                    ' Find returns the row index within the sorted view, or -1
                                    ' when no Pos value matches.
                                    k = MapDataView.Find(strInputTemp)
                                    ' Falls ein Feld mit der angegebenen Position gefunden wurde, wird der Feldname abgespeichert, ansonsten "unbekanntes Feld"
                                    If k >= 0 Then
                                        ' Column 1 of the matched map row supplies the field name.
                                        LdBRow.Item("Feldname") = MapDataView.Item(k)(1)
                                    Else
                                        LdBRow.Item("Feldname") = "unbekanntes Feld"
                                    End If
                                End If
                            End If
                            ' Rows are added from the end of the text backwards; the order on
                            ' screen comes only from the sorted view below.
                            LdBTable.Rows.Add(LdBRow)
                            j = j + 1
                        End If
                    Loop Until i = 0

                    Dim TempDataView As DataView
                    TempDataView = New DataView(LdBDataSet.Tables("LdBTable"))
                    ' Sorting the view rather than the table puts the highest XP first, breaks
                    ' ties by name, and leaves LdBTable untouched.
                    TempDataView.Sort = "XP DESC, Name ASC"
                    dgLdB.DataSource = TempDataView

                    ' The clipboard is overwritten with an empty string only after a successful
                    ' import; True keeps that content after the application exits.
                    Clipboard.SetDataObject("", True)
                Catch ex As Exception
                    ' Only the message is shown. Rows parsed before the failure remain in LdBTable
                    ' but are not bound to the grid.
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                End Try
            End If
        Else
            MsgBox("In der Zwischenablage befindet sich kein Text!" & vbCrLf & vbCrLf & "Um diese Funktion zu nutzen, kopiere bitte die gesamte" & vbCrLf & "Liste der Beobachtung (Position X: 70  Y: 102) in die Zwischenablage.", MsgBoxStyle.Information)
        End If
    End Sub


    ''' <summary>
    ''' Switches to panel 1 through SetContent; btn2 to btn8 below do the same with their own
    ''' numbers.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        SetContent(1)
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        SetContent(2)
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        SetContent(3)
    End Sub

    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        SetContent(5)
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        SetContent(6)
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        SetContent(7)
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        SetContent(8)
    End Sub

    ''' <summary>
    ''' Shows or hides the full preview of the puzzle picture.
    ''' </summary>
    Private Sub chkShowPuzzle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPuzzle.CheckedChanged
        lblPictureBox1.Visible = chkShowPuzzle.Checked
    End Sub

    ''' <summary>
    ''' Abort callback that GetThumbnailImage requires; returning False means thumbnail creation is
    ''' never cancelled.
    ''' </summary>
    Public Function ThumbnailCallback() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Lets the user pick a puzzle picture and makes PuzzleBitmap a 128x128 image, the size that
    ''' the 32-pixel tile rectangles in the Paint handlers cut from. Other sizes are scaled by
    ''' GetThumbnailImage, which distorts images that are not square.
    ''' </summary>
    Private Sub btnSelectBMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectBMP.Click
        ' This local dialog hides the form's OpenFileDialog1 field inside this method, and it is
        ' disposed on both exit paths below.
        Dim OpenFileDialog1 As New OpenFileDialog()

        ' A running puzzle is stopped first, through the same InitializePuzzle(-1, ...) call as
        ' the Stop button, before the picture changes.
        btnStopPuzzle.PerformClick()
        With OpenFileDialog1
            .InitialDirectory = ApplicationPath() & "\Puzzlebilder"
            .Filter = "Bilddateien (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF"
            .Multiselect = False
            .Title = "Auswahl eines Bildes (möglichst 128x128 Pixel - sonst verzerrt)"
            .RestoreDirectory = True
        End With
        Try
            Dim bmpThumb As Bitmap
            Dim Dummy As Image.GetThumbnailImageAbort
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Datei anzeigen (Thumbnail-Version)
                PuzzleBitmap = New Bitmap(OpenFileDialog1.FileName)
                ' Setting 96 dpi stops DrawImage, which sizes images by their resolution, from
                ' rescaling the 32x32 tiles on a 96-dpi screen.
                PuzzleBitmap.SetResolution(96, 96)
                If PuzzleBitmap.Width = 128 And PuzzleBitmap.Height = 128 Then
                    lblPictureBox1.SizeMode = PictureBoxSizeMode.Normal
                    lblPictureBox1.Image = PuzzleBitmap
                    DrawPuzzle()
                Else
                    ' The preview stretches the original file, while PuzzleBitmap is replaced by a
                    ' 128x128 thumbnail of it, so both branches give the tiles a 128x128 source.
                    lblPictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
                    lblPictureBox1.Image = PuzzleBitmap
                    Dummy = New Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
                    bmpThumb = lblPictureBox1.Image.GetThumbnailImage(128, 128, Dummy, IntPtr.Zero)
                    bmpThumb.SetResolution(96, 96)
                    PuzzleBitmap = bmpThumb
                    DrawPuzzle()
                End If
            End If

        Catch ex As Exception
            ' Load failures, such as a file that is not a readable image, are reported and leave
            ' the previous PuzzleBitmap in place.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            OpenFileDialog1.Dispose()
            Exit Sub
        End Try
        OpenFileDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Start and Stop pass the codes 0 and -1 to InitializePuzzle. The tile handlers below pass
    ''' their tile numbers 1 to 15 together with the clicked picture box.
    ''' </summary>
    Private Sub btnStartPuzzle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartPuzzle.Click
        InitializePuzzle(0, pctPuzzle01)
    End Sub

    Private Sub btnStopPuzzle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopPuzzle.Click
        InitializePuzzle(-1, pctPuzzle01)
    End Sub

    Private Sub pctPuzzle01_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle01.MouseDown
        InitializePuzzle(1, pctPuzzle01)
    End Sub

    Private Sub pctPuzzle02_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle02.MouseDown
        InitializePuzzle(2, pctPuzzle02)
    End Sub

    Private Sub pctPuzzle03_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle03.MouseDown
        InitializePuzzle(3, pctPuzzle03)
    End Sub

    Private Sub pctPuzzle04_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle04.MouseDown
        InitializePuzzle(4, pctPuzzle04)
    End Sub

    Private Sub pctPuzzle05_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle05.MouseDown
        InitializePuzzle(5, pctPuzzle05)
    End Sub

    Private Sub pctPuzzle06_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle06.MouseDown
        InitializePuzzle(6, pctPuzzle06)
    End Sub

    Private Sub pctPuzzle07_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle07.MouseDown
        InitializePuzzle(7, pctPuzzle07)
    End Sub

    Private Sub pctPuzzle08_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle08.MouseDown
        InitializePuzzle(8, pctPuzzle08)
    End Sub

    Private Sub pctPuzzle09_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle09.MouseDown
        InitializePuzzle(9, pctPuzzle09)
    End Sub

    Private Sub pctPuzzle10_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle10.MouseDown
        InitializePuzzle(10, pctPuzzle10)
    End Sub

    Private Sub pctPuzzle11_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle11.MouseDown
        InitializePuzzle(11, pctPuzzle11)
    End Sub

    Private Sub pctPuzzle12_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle12.MouseDown
        InitializePuzzle(12, pctPuzzle12)
    End Sub

    Private Sub pctPuzzle13_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle13.MouseDown
        InitializePuzzle(13, pctPuzzle13)
    End Sub

    Private Sub pctPuzzle14_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle14.MouseDown
        InitializePuzzle(14, pctPuzzle14)
    End Sub

    Private Sub pctPuzzle15_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctPuzzle15.MouseDown
        InitializePuzzle(15, pctPuzzle15)
    End Sub

    ''' <summary>
    ''' Each tile draws a fixed 32x32 region of PuzzleBitmap at its own origin. Tile n uses x = ((n
    ''' - 1) \ 4) * 32 and y = ((n - 1) Mod 4) * 32, so the numbers run down the columns. Nothing is
    ''' drawn while no picture is loaded or grp7 is hidden.
    ''' </summary>
    Private Sub pctPuzzle01_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle01.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(0, 0, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle02_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle02.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(0, 32, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle03_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle03.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(0, 64, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle04_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle04.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(0, 96, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle05_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle05.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(32, 0, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle06_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle06.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(32, 32, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle07_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle07.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(32, 64, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle08_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle08.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(32, 96, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle09_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle09.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(64, 0, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle10_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle10.Paint
        ' Tile 10: (9 \ 4) * 32 = 64 and (9 Mod 4) * 32 = 32.
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(64, 32, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle11_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle11.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(64, 64, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle12_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle12.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(64, 96, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle13_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle13.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(96, 0, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle14_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle14.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(96, 32, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle15_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle15.Paint
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(96, 64, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub pctPuzzle16_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctPuzzle16.Paint
        ' Tile 16 takes the bottom-right region starting at (96, 96).
        If Not (PuzzleBitmap Is Nothing) And grp7.Visible Then e.Graphics.DrawImage(PuzzleBitmap, 0, 0, New Rectangle(96, 96, 32, 32), GraphicsUnit.Pixel)
    End Sub

    Private Sub LinklblFreewar_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinklblFreewar.LinkClicked
        'Change the color of the link text by setting LinkVisited
        'to true.
        LinklblFreewar.Links(0).Visited = True
        'Call the Process.Start method to open the default browser
        'with a URL:
        Dim LinkData As String = e.Link.LinkData
        ' Only link data starting with "http" is passed to Process.Start. Any error it raises is
        ' swallowed, and the handler returns normally.
        If LinkData <> Nothing And LinkData.StartsWith("http") Then
            ' Incase they don't have an associated default browser program
            On Error Resume Next
            System.Diagnostics.Process.Start(LinkData)
            On Error GoTo 0
        End If
    End Sub

    Private Sub chkTopMost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTopMost.CheckedChanged
        'Die AlwaysOnTop Funktion des Hauptfensters abhängig von CheckBox einschalten
        TopMost = chkTopMost.Checked
    End Sub

    ''' <summary>
    ''' Index 1 asks for a color and applies it through ChangeColors with code 1; index 0 restores
    ''' the system control color. The reset to -1 lets the same entry raise SelectedIndexChanged
    ''' again next time. That reset re-enters this handler with -1, which matches neither branch.
    ''' </summary>
    Private Sub cboBackColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBackColor.SelectedIndexChanged
        If cboBackColor.SelectedIndex = 1 Then
            ColorDialog1.AllowFullOpen = True
            ColorDialog1.AnyColor = True
            ColorDialog1.SolidColorOnly = False
            ColorDialog1.ShowHelp = False
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ChangeColors(1, ColorDialog1.Color, "")
            End If
        ElseIf cboBackColor.SelectedIndex = 0 Then
            ChangeColors(1, SystemColors.Control, "")
        End If
        lblTransparency.Focus()
        If cboBackColor.SelectedIndex >= 0 Then cboBackColor.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Index 2 asks for a color, 1 uses Color.Transparent and 0 the system control color, all
    ''' passed with code 2. On the -1 re-entry no case matches, so ChangeColors(2, ...) runs again
    ''' with the color that ColorDialog1 still holds.
    ''' </summary>
    Private Sub cboButtonBackColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboButtonBackColor.SelectedIndexChanged
        Select Case cboButtonBackColor.SelectedIndex
            Case 2
                ColorDialog1.AllowFullOpen = True
                ColorDialog1.AnyColor = True
                ColorDialog1.SolidColorOnly = False
                ColorDialog1.ShowHelp = False
                If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            Case 1
                ColorDialog1.Color = Color.Transparent
            Case 0
                ColorDialog1.Color = SystemColors.Control
        End Select
        ChangeColors(2, ColorDialog1.Color, "")
        lblTransparency.Focus()
        If cboButtonBackColor.SelectedIndex >= 0 Then cboButtonBackColor.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' ColorDialog1 is shared, and cboButtonBackColor stores Color.Transparent in it. A picked
    ''' color equal to Transparent's ARGB is replaced by FromArgb(-1), ARGB &amp;HFFFFFFFF, opaque
    ''' white, so the font color never becomes fully transparent. Index 0 uses black, and the -1
    ''' re-entry calls ChangeColors(3, ...) again with the dialog's current color.
    ''' </summary>
    Private Sub cboButtonFontColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboButtonFontColor.SelectedIndexChanged
        ' Anpassung der Schriftfarbe
        If cboButtonFontColor.SelectedIndex = 1 Then
            ColorDialog1.AllowFullOpen = True
            ColorDialog1.AnyColor = True
            ColorDialog1.SolidColorOnly = False
            ColorDialog1.ShowHelp = False
            If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If ColorDialog1.Color.ToArgb = Color.Transparent.ToArgb Then
                ColorDialog1.Color = Color.FromArgb(-1)
            End If
        ElseIf cboButtonFontColor.SelectedIndex = 0 Then
            ColorDialog1.Color = Color.Black
        End If
        ChangeColors(3, ColorDialog1.Color, "")
        lblTransparency.Focus()
        If cboButtonFontColor.SelectedIndex >= 0 Then cboButtonFontColor.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Code 5 gets either the picked color or Color.Empty for index 0, the no-key state that
    ''' btnSetStandard selects.
    ''' </summary>
    Private Sub cboTransparencyKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTransparencyKey.SelectedIndexChanged
        ' Anpassung des Transparenzschlüssels
        If cboTransparencyKey.SelectedIndex = 1 Then
            ColorDialog1.AllowFullOpen = True
            ColorDialog1.AnyColor = True
            ColorDialog1.SolidColorOnly = False
            ColorDialog1.ShowHelp = False
            If ColorDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ChangeColors(5, ColorDialog1.Color, "")
        ElseIf cboTransparencyKey.SelectedIndex = 0 Then
            ChangeColors(5, Color.Empty, "")
        End If
        lblTransparency.Focus()
        If cboTransparencyKey.SelectedIndex >= 0 Then cboTransparencyKey.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Uses the form-level OpenFileDialog1 and passes the chosen path with code 4, or an empty path
    ''' for index 0. With RestoreDirectory False, the process's current directory stays at the
    ''' folder the user browsed to.
    ''' </summary>
    Private Sub cboBackgroundImage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBackgroundImage.SelectedIndexChanged
        ' Hintergrundbild hinzufügen
        If cboBackgroundImage.SelectedIndex = 1 Then
            OpenFileDialog1.InitialDirectory = ApplicationPath() & "\Hintergrundbilder"
            OpenFileDialog1.Filter = "Bilddateien (*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.RestoreDirectory = False
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ChangeColors(4, Color.Empty, OpenFileDialog1.FileName)
            End If
            ' Hintergrundbild entfernen
        ElseIf cboBackgroundImage.SelectedIndex = 0 Then
            ChangeColors(4, Color.Empty, "")
        End If
        lblTransparency.Focus()
        If cboBackgroundImage.SelectedIndex >= 0 Then cboBackgroundImage.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Saves the INI settings, NPCs and players, then, unless blnUpdate is set, fades out in 0.05
    ''' steps with a 4 ms pause. Form.Opacity clamps values below 0 to 0, so the exact comparison
    ''' with 0 is eventually met; from full opacity this takes about 20 steps. e.Cancel is never
    ''' set, so closing always proceeds.
    ''' </summary>
    Private Sub mainForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        savingINI()

        ' speichert die NPCs ab
        savingNPC()
        ' speichert die Spieler ab
        savingSpieler()
        ' Methode nur triggern, wenn kein Update erfolgt ist.
        If blnUpdate = False Then
            ' Coole Fade-Effekte mit dem Transparenzmodus durchführen
            Do
                Opacity = Opacity - 0.05
                System.Threading.Thread.Sleep(4)
            Loop While Opacity <> 0
        End If
    End Sub

    Private Sub trbTransparency_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbTransparency.ValueChanged
        ' Transparenzwerte ändern
        With trbTransparency
            lblTransparency.Text = "Fenstertransparenz " & (.Value * 10) & "%"
            ' A slider value v is shown as v * 10 percent and sets Opacity to 0.1 * (10 - v); v =
            ' 3 gives "30%" and Opacity 0.7, and v = 0 gives full opacity.
            Opacity = 0.1 * (10 - .Value)
        End With
    End Sub

    ''' <summary>
    ''' Each assignment raises the matching change handler, which applies the default. The combos
    ''' sit at -1 after every handler, so setting them to 0 always fires. A check box that is
    ''' already checked raises no event, so TopMost is only reapplied when chkTopMost was unchecked.
    ''' </summary>
    Private Sub btnSetStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetStandard.Click
        ' Hintergrundfarbe auf Systemfarbe zurücksetzen
        cboBackColor.SelectedIndex = 0
        ' Hintergrundbild entfernen
        cboBackgroundImage.SelectedIndex = 0
        ' Transparenzebene 0 bedeutet, es ist kein Schlüssel angegeben und es wird auch kein Key vorhanden sein.
        cboTransparencyKey.SelectedIndex = 0
        ' Hintergrundfarbe auf Standard-Systemfarbe zurücksetzen
        cboButtonBackColor.SelectedIndex = 0
        ' Editfeld + Buttons + Checkboxen NUR die Schriftfarbe auf Standard (SchwarzSchrift)
        cboButtonFontColor.SelectedIndex = 0
        ' Transparentmodus aufheben
        trbTransparency.Value = 0
        ' AlwaysOnTop bitte checken
        chkTopMost.Checked = True
        ' Spielerdatensicherung bitte checken
        chkSave.Checked = True
    End Sub

    Private Sub LinklblPNForum_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinklblPNForum.LinkClicked
        'Change the color of the link text by setting LinkVisited
        'to true.
        LinklblPNForum.Links(0).Visited = True
        'Call the Process.Start method to open the default browser
        'with a URL:
        Dim LinkData As String = e.Link.LinkData
        ' Same guarded launch as LinklblFreewar_LinkClicked, for this label's first link.
        If LinkData <> Nothing And LinkData.StartsWith("http") Then
            ' Incase they don't have an associated default browser program
            On Error Resume Next
            System.Diagnostics.Process.Start(LinkData)
            On Error GoTo 0
        End If
    End Sub

    Private Sub cboNPCLP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNPCLP.SelectedIndexChanged
        ' fillcboNPC runs on every selection change, including changes made from code.
        fillcboNPC()
    End Sub

    Private Sub txtLP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLP.Validating
        With txtLP
            ' The text is replaced by CheckNO's result only when the two differ, so CheckNO runs
            ' twice on a change. e.Cancel is never set, so focus always leaves the box, even after
            ' a correction.
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
        End With
    End Sub

    Private Sub txtA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtA.Validating
        With txtA
            ' Same CheckNO normalisation for txtA.
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
        End With
    End Sub

    Private Sub txtV_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV.Validating
        With txtV
            ' Same CheckNO normalisation for txtV.
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
        End With
    End Sub

    Private Sub txtNPCOffence_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNPCOffence.Validating
        With txtNPCOffence
            ' Same CheckNO normalisation for the NPC offence value.
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
        End With
    End Sub

    Private Sub txtNPCLP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNPCLP.Validating
        With txtNPCLP
            ' Same CheckNO normalisation for the NPC LP value.
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
        End With
    End Sub

End Class
