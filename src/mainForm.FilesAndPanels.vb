' Loads player and map data from text files next to the program, and saves settings, NPCs,
' players, a new world entry and fight reports back to disk. It also switches which panel group
' the form shows and applies colours, a background image and a transparency key to the form's
' controls. Players are kept in arrSpieler, a jagged array with one row per entry in cboWelt,
' where slot 0 of each row is a placeholder player. readingPlayers and savingSpieler use the same
' semicolon line format and both skip that slot. Each reader and writer catches its own exceptions
' and reports them in a message box instead of passing them on.
Imports System.IO

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region " Deklaration von Konstanten, Strukturen, Variablen,... "

    ''' <summary>
    ''' Number of the panel last passed to SetContent (1 to 8 select grp1 to grp8). It starts at 0,
    ''' so the first call always applies a layout.
    ''' </summary>
    Private intShownContent As Integer

#End Region

#Region " Funktionen & Prozeduren "

#Region " Reading files "
    ''' <summary>
    ''' Rebuilds arrSpieler from spieler.txt. The number of worlds comes from cboWelt, so the combo
    ''' box must be filled before this is called.
    ''' </summary>
    Public Sub readingPlayers()
        'Einlesen der Spieler aus spieler.txt
        'Zeilenformat: WeltID;Spielername;RasseID;XP;A;V;LP;Kommentar

        Dim strPath2Files As String = ApplicationPath() & "\spieler.txt"

        '*** ReDim-Param.: Array-Welten, Array-Spieler einer Welt ***
        ReDim arrSpieler(cboWelt.Items.Count - 1)
        ' Every world starts with exactly one placeholder at index 0. Real players are appended
        ' after it, and savingSpieler starts at index 1 so the placeholder is never written out.
        For i As Integer = 0 To cboWelt.Items.Count - 1
            ReDim arrSpieler(i)(0)
            With arrSpieler(i)(0)
                .V = 2 : .LP = 15 : .A = 5 : .XP = 10
                .Name = "Dummy-Spieler" : .intRasse = 0
            End With
        Next
        Dim sr As StreamReader = Nothing
        Try
            ' If the file is missing, the method returns with only the placeholders in place.
            ' Finally still runs, and sr is still Nothing at that point.
            If Dir(strPath2Files) = "" Then Exit Sub
            Dim i As Integer
            Dim neueWelt As Integer
            Dim strInLine As String, intStartCounting As Integer

            i = 0
            sr = New StreamReader(strPath2Files)
            Do
                strInLine = sr.ReadLine()

                If Not strInLine Is Nothing Then
                    ' The first field is matched as a string range, so multi-digit IDs such as
                    ' "12" also fall between "0" and "9". Lines whose first field is outside that
                    ' range are ignored.
                    Select Case getTxtZwSep(strInLine, 1, False)
                        Case "0" To "9" 'Erste Ziffer gefunden...
                            Select Case getTxtZwSep(strInLine, 2, False)
                                ' Once a line whose second field is "Eigene Werte" has been read,
                                ' every later world ID is reduced by one before it is used as an
                                ' index. For example, a line starting with "3;" then lands in
                                ' world 2.
                                Case "Eigene Werte"
                                    intStartCounting = 1
                                Case Else
                                    neueWelt = getTxtZwSep(strInLine, 1, True) - intStartCounting
                                    Select Case neueWelt
                                        ' Lines whose world index is outside the current cboWelt
                                        ' range are dropped without a message.
                                        Case 0 To cboWelt.Items.Count - 1
                                            ' Appends one slot to that world's row. ReDim Preserve
                                            ' keeps the existing players, and the placeholder
                                            ' stays at 0.
                                            i = UBound(arrSpieler(neueWelt)) + 1        'Neue Grenze des Spieler-Arrays für n-te Welt
                                            ReDim Preserve arrSpieler(neueWelt)(i)      'Neues ReDim...
                                            With arrSpieler(neueWelt)(i)      'Einlesen der Spieler in diese Welt...
                                                .Name = getTxtZwSep(strInLine, 2, False)
                                                .intRasse = getTxtZwSep(strInLine, 3, True)
                                                .XP = getTxtZwSep(strInLine, 4, True)
                                                .A = getTxtZwSep(strInLine, 5, True)
                                                .V = getTxtZwSep(strInLine, 6, True)
                                                .LP = getTxtZwSep(strInLine, 7, True)
                                                .strComment = CheckStr(getTxtZwSep(strInLine, 8, False))
                                            End With
                                    End Select
                            End Select
                    End Select
                End If
            Loop Until strInLine Is Nothing
            sr.Close()
        Catch e As System.Exception
            MsgBox("Ein Fehler trat beim Einlesen von spieler.txt auf." & vbNewLine & vbNewLine & e.Message, MsgBoxStyle.Critical)
        Finally
            If Not sr Is Nothing Then sr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Builds MapDataSet with a single table, mapTable, that maps a position key "x;y" to a field
    ''' name. It runs only once per session because of blnMapRead.
    ''' </summary>
    Public Sub readingMap()
        'Einlesen der Karte in Daten
        'Datei:     map.txt

        Dim strPath2Files As String = ApplicationPath() & "\map.txt"
        ' A missing file leaves the method through the Exit Sub inside Try, before blnMapRead is
        ' set. That allows a later retry. A read error, however, still marks the map as read.
        If blnMapRead Then Exit Sub
        Dim sr As StreamReader = Nothing

        Try
            If Dir(strPath2Files) = "" Then Exit Sub
            Dim strInLine As String
            Dim strCurField As String

            sr = New StreamReader(strPath2Files)
            Dim currentRow As DataRow
            'Die DataTable soll "mapTable" heißen.
            Dim MyTable As DataTable = New DataTable("mapTable")

            '1. Spalte ("Pos") anlegen.
            Dim colPos As DataColumn = New DataColumn()
            colPos.DataType = System.Type.GetType("System.String")
            colPos.ColumnName = "Pos"
            ' ReadOnly still allows values to be set on a new row before it is added to the table.
            ' This is how the loop below fills Pos and Field.
            colPos.ReadOnly = True
            colPos.Unique = True
            'Spalte zur Tabelle hinzufügen.
            MyTable.Columns.Add(colPos)

            '2. Spalte ("Field") anlegen.
            Dim colField As DataColumn = New DataColumn()
            colField.DataType = System.Type.GetType("System.String")
            colField.ColumnName = "Field"
            colField.AutoIncrement = False
            colField.Caption = "Feldname"
            colField.ReadOnly = True
            colField.Unique = False
            'Spalte zur Tabelle hinzufügen.
            MyTable.Columns.Add(colField)

            'Primärschlüssel definieren.
            Dim myKeys(0) As DataColumn
            myKeys(0) = MyTable.Columns("Pos")
            ' Because Pos is the primary key, a repeated position raises an exception when its row
            ' is added. The catch then reports it and stops reading. Rows added before that point
            ' stay in the table.
            MyTable.PrimaryKey = myKeys

            'Tabelle zum DataSet hinzufügen.
            MapDataSet = New DataSet()
            MapDataSet.Tables.Add(MyTable)

            Do
                strInLine = sr.ReadLine()
                ' Once the file ends, ReadLine returns Nothing, and Nothing <> "" is False in VB.
                ' The end of file and blank lines are therefore both skipped here.
                If strInLine <> "" Then
                    Select Case Strings.Left(getTxtZwSep(strInLine, 1, False), 1)
                        ' Lines starting with "[" are section headers and produce no row.
                        Case "["
                        Case Else
                            'Neuer Datensatz
                            currentRow = MyTable.NewRow

                            'Position setzen.
                            currentRow("Pos") = getTxtZwSep(strInLine, 1, False) & ";" & getTxtZwSep(strInLine, 2, False)
                            'Feldname übernehmen, sofern angegeben.
                            If getTxtZwSep(strInLine, 3, False) <> "" Then strCurField = getTxtZwSep(strInLine, 3, False)
                            'Spalte mit Spaltenname ansprechen.
                            currentRow("Field") = strCurField

                            MyTable.Rows.Add(currentRow)

                    End Select  'Erste Stelle des Eingabestrings
                End If

            Loop Until strInLine Is Nothing
            sr.Close()

        Catch e As System.Exception
            MsgBox("Ein Fehler trat beim Einlesen von map.txt auf." & vbNewLine & vbNewLine & e.Message, MsgBoxStyle.Critical)
        Finally
            If Not sr Is Nothing Then sr.Close()
        End Try
        blnMapRead = True
    End Sub

    ''' <summary>
    ''' Writes the report text into the Kampfberichte folder under the program path, then opens the
    ''' file in Notepad without taking focus. If the folder is missing, writing fails and only the
    ''' message box appears.
    ''' </summary>
    Private Sub savingKampfbericht(ByVal strName As String, ByVal strText As String)
        'Kampfberichte speichern und im Editor anzeigen

        Dim strPath As String = ApplicationPath() & "\Kampfberichte\" & strName
        Try
            Dim sw As StreamWriter = New StreamWriter(strPath)
            sw.Write(strText)
            sw.Close()
            Shell("notepad.exe " & strPath, AppWinStyle.NormalNoFocus)
        Catch e As System.Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        End Try
    End Sub
    ''' <summary>
    ''' Overwrites vbfwkr_ini.txt with the window settings as key=value lines, followed by one block
    ''' of values for each world in arrMe.
    ''' </summary>
    Private Sub savingINI()
        Dim z As Integer
        Dim strHelp As String
        Dim strPath2Files As String = ApplicationPath() & "\vbfwkr_ini.txt"
        Try
            Dim sw As StreamWriter = New StreamWriter(strPath2Files)
            With sw
                .WriteLine("[INI Datei für Lanlevia's Kampfrechner v5.1]")
                .WriteLine()
                .WriteLine("[Tool-Einstellungen]")
                .WriteLine("Fensterposition X=" & Me.Left)
                .WriteLine("Fensterposition Y=" & Me.Top)
                .WriteLine("Fenster im Vordergrund=" & chkTopMost.Checked)
                .WriteLine("Kampfberichte speichern=" & chkSave.Checked)
                .WriteLine("Transparenzstufe=" & trbTransparency.Value)
                .WriteLine("Fensterhintergrundfarbe=" & BackColor.ToArgb)
                .Write("Buttonhintergrundfarbe=")
                ' A transparent button colour is written as the word "transparent" rather than as
                ' an ARGB number. The comparison is done through the colours' string forms.
                Select Case btnMinimize.BackColor.ToString
                    Case Color.Transparent.ToString
                        .WriteLine("transparent")
                    Case Else
                        .WriteLine(btnMinimize.BackColor.ToArgb)
                End Select
                .WriteLine("Schriftfarbe=" & btnMinimize.ForeColor.ToArgb)
                ' The image path is stored relative to the program folder. Every occurrence of
                ' ApplicationPath() is removed, ignoring case.
                .WriteLine("Hintergrundbild=" & Replace(strPathBackgroundImage, ApplicationPath(), "", 1, -1, CompareMethod.Text))
                .WriteLine("Transparente Farbe=" & TransparencyKey.ToArgb)
                .WriteLine("Markierte Welt=" & cboWelt.SelectedIndex)
                .WriteLine("NPC-Filterung=" & cboNPCLP.SelectedIndex)
                .WriteLine("Version NPC-Liste=" & NPC_VERSION)
                .WriteLine()
                .WriteLine("[Deine FW-Werte aller Welten]")
                If Not arrMe Is Nothing Then
                    For z = 0 To UBound(arrMe)
                        ' Each key is prefixed with the world index padded to two digits. For
                        ' example, z = 3 gives "W-id03 LP=...".
                        strHelp = "W-id" & Format(z, "00") & " "
                        ' The section title uses the same index into cboWelt, so cboWelt needs at
                        ' least as many items as arrMe.
                        .WriteLine("[--- " & cboWelt.Items.Item(z) & " ---]")
                        .WriteLine(strHelp & "Rasse=" & arrMe(z).Rasse)
                        .WriteLine(strHelp & "LP=" & arrMe(z).LP)
                        .WriteLine(strHelp & "A=" & arrMe(z).A)
                        .WriteLine(strHelp & "V=" & arrMe(z).V)
                        .WriteLine(strHelp & "XP=" & arrMe(z).XP)
                        .WriteLine(strHelp & "AW=" & arrMe(z).AW)
                        .WriteLine(strHelp & "VW=" & arrMe(z).VW)
                        .WriteLine(strHelp & "I=" & arrMe(z).I)
                        .WriteLine(strHelp & "Innere=" & arrMe(z).Inner)
                    Next
                End If
            End With
            sw.Close()
        Catch e As System.Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, "Fehler beim Speichern von vbfwkr.ini")
        End Try
    End Sub
    ''' <summary>
    ''' Writes arrNPC from index 1 upward as "name;offence;LP" lines, so index 0 is never saved. The
    ''' file is always recreated, and it ends up empty when UBound(arrNPC) is 0.
    ''' </summary>
    Private Sub savingNPC()
        Dim i As Integer
        Dim strPath2Files As String = ApplicationPath() & "\npc.txt"
        Try
            Dim sw As StreamWriter = New StreamWriter(strPath2Files)
            With sw
                For i = 1 To UBound(arrNPC)
                    Select Case i
                        ' The last entry is written without a line break, so the file has no
                        ' trailing newline.
                        Case UBound(arrNPC)
                            .Write(arrNPC(i).strName & ";" & arrNPC(i).lngOffence & ";" & arrNPC(i).lngLP)
                        Case Else
                            .WriteLine(arrNPC(i).strName & ";" & arrNPC(i).lngOffence & ";" & arrNPC(i).lngLP)
                    End Select
                Next
            End With
            sw.Close()
        Catch e As System.Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, "Fehler beim Speichern in npc.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Writes players in the layout that readingPlayers parses. The header starts with "[", so its
    ''' first field is not a digit and the reader skips it.
    ''' </summary>
    Private Sub savingSpieler()
        Dim i As Integer
        Dim j As Integer
        Dim strPath2Files As String = ApplicationPath() & "\spieler.txt"
        Try
            Dim sw As StreamWriter = New StreamWriter(strPath2Files)
            With sw
                .WriteLine("[WeltID;Spielername;RasseID;XP;A;V;LP;Kommentar]")
                For i = 0 To UBound(arrSpieler)
                    For j = 1 To UBound(arrSpieler(i))
                        ' The world ID is written as the 0-based row index i. Without an "Eigene
                        ' Werte" line, reading it back puts each player into the same row again.
                        .WriteLine(i & ";" & arrSpieler(i)(j).Name & ";" & arrSpieler(i)(j).intRasse & ";" & arrSpieler(i)(j).XP & ";" & arrSpieler(i)(j).A & ";" & arrSpieler(i)(j).V & ";" & arrSpieler(i)(j).LP & ";" & arrSpieler(i)(j).strComment)
                    Next
                Next
            End With
            sw.Close()
        Catch e As System.Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, "Fehler beim Speichern in spieler.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Inserts "Welt+=" plus the text of cboWelt directly after the entry for the second-to-last
    ''' cboWelt item, then rewrites the whole of vbfwkr.cfg.
    ''' </summary>
    Private Sub savingWelt()
        Dim i As Integer
        Dim strSttgCfg As String    'Einstellungen aus Datei in RAM
        Dim strPath2Files As String = ApplicationPath() & "\vbfwkr.cfg"
        Try
            strSttgCfg = readingCFG(True)
            i = InStr(strSttgCfg, "Welt+=" & cboWelt.Items.Item(cboWelt.Items.Count - 2))
            If i > 0 Then
                ' i is moved to two characters past the end of the match. For example, a
                ' 12-character match at position 11 gives i = 24. Left then keeps everything
                ' through those two following characters, and Right restarts at character 23. The
                ' two characters after the old entry (its line break, if CR LF) therefore appear
                ' both before and after the new entry.
                i = i + (Len("Welt+=" & cboWelt.Items.Item(cboWelt.Items.Count - 2)) + 1)
                Dim sw As StreamWriter = File.CreateText(strPath2Files)
                sw.Write(Strings.Left(strSttgCfg, i) & "Welt+=" & cboWelt.Text & Strings.Right(strSttgCfg, Len(strSttgCfg) - i + 2))
                sw.Close()
            Else
                ' If the anchor entry is not found, the file is left unchanged.
                MsgBox("Fehler in vbfwkr.cfg", , "Eintrag Welt+=" & cboWelt.Items.Item(cboWelt.Items.Count - 2) & " nicht gefunden")
            End If
        Catch e As System.Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, "Fehler beim Speichern von vbfwkr.cfg")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows one of the groups grp1 to grp8, moves the selection marker, shows or hides the input
    ''' fields of grp0, and resizes the window for the chosen panel.
    ''' </summary>
    Private Sub SetContent(ByVal intParam As Integer)
        'Weist einem Fenster einen Inhalt zu, setzt alte Inhalte zurück und
        'versteckt die übrigen Gruppen

        Select Case intParam
            Case 1 To 8
                ' This runs on every call with 1 to 8, including when the panel is already shown.
                Call ChangeWindowSize(-1, False)
        End Select

        ' intShownContent holds the panel currently shown. Choosing the same panel again does not
        ' touch visibility or layout.
        If intShownContent = intParam Then
            'Nichts tun, da neuer Inhalt bereits angezeigt wird
        Else
            ' The marker moves 36 pixels per panel. For example, panel 3 puts it at 6 + 2 * 36 =
            ' 78.
            lblSelect.Left = 6 + (intParam - 1) * 36     'Cursor einstellen
            If intParam > 3 Then
                'grp0 wird nur bei den Inhalten 1 bis 3 angezeigt
                grp0.Visible = False
            End If

            grp1.Visible = False
            grp2.Visible = False
            grp3.Visible = False
            grp4.Visible = False
            grp5.Visible = False
            grp6.Visible = False
            grp7.Visible = False
            grp8.Visible = False

            Select Case intParam    'Größe anpassen
                ' Panels 1 and 5 to 8 use a height of 294 scaled by dblPixelFactor. Panel 2 uses
                ' 336, and panels 3 and 4 use 463.
                Case 1, 5, 6, 7, 8 : If Me.Height <> CInt(dblPixelFactor * 294) Then Me.Height = CInt(dblPixelFactor * 294)
            End Select

            Select Case intParam
                ' Panels 1 and 2 show grp0 with only its basic fields. Panel 3 also shows race,
                ' XP, AW, VW, Int and the inner checkbox, and it places grp3 lower, at Top 186, to
                ' leave room for them.
                Case 1      'ComboBox und TextBoxen invisible
                    cboRasse.Visible = False : txtXP.Visible = False
                    txtAW.Visible = False : txtVW.Visible = False : txtInt.Visible = False : chkInnerAka.Visible = False
                    grp0.Visible = True
                    With grp1
                        .Visible = True
                        .Left = 6
                        .Top = 102
                    End With
                Case 2       'ComboBox und TextBoxen invisible
                    cboRasse.Visible = False : txtXP.Visible = False
                    txtAW.Visible = False : txtVW.Visible = False : txtInt.Visible = False : chkInnerAka.Visible = False
                    grp0.Visible = True
                    With grp2
                        .Visible = True
                        .Left = 6
                        .Top = 102
                    End With
                    Me.Height = dblPixelFactor * 336
                Case 3       'ComboBox und TextBoxen visible
                    cboRasse.Visible = True : txtXP.Visible = True
                    txtAW.Visible = True : txtVW.Visible = True : txtInt.Visible = True : chkInnerAka.Visible = True
                    grp0.Visible = True
                    With grp3
                        .Visible = True
                        .Left = 6
                        .Top = 186
                    End With
                    Me.Height = dblPixelFactor * 463
                ' grp0 was already hidden above for every panel above 3, so panels 4 to 8 take the
                ' space from Top 42 downward.
                Case 4
                    With grp4
                        .Visible = True
                        .Left = 6
                        .Top = 42
                    End With
                    Me.Height = dblPixelFactor * 463
                Case 5
                    With grp5
                        .Visible = True
                        .Left = 6
                        .Top = 42
                    End With
                Case 6
                    With grp6
                        .Visible = True
                        .Left = 6
                        .Top = 42
                    End With
                Case 7
                    With grp7
                        .Visible = True
                        .Left = 6
                        .Top = 42
                    End With
                Case 8
                    With grp8
                        .Visible = True
                        .Left = 6
                        .Top = 42
                    End With
                ' Any other value hides all groups but is still stored in intShownContent.
                Case Else
            End Select
        End If

        intShownContent = intParam
    End Sub
    ''' <summary>
    ''' Applies a colour or an image according to intParam: 1 sets the window background, 2 the
    ''' button backgrounds, 3 the text colour, 4 the background image from strParam, and 5 the
    ''' transparency key. Any other value does nothing.
    ''' </summary>
    Private Sub ChangeColors(ByVal intParam As Long, ByVal colParam As Color, Optional ByVal strParam As String = "")
        ' Ändert Farben und Hintergründe aller Objekte

        Select Case intParam
            Case 1
                'Fenster Hintergrundfarbe setzen
                Me.BackColor = colParam
                ' The trackbar is given the same background so that it blends into the form.
                trbTransparency.BackColor = colParam
            Case 2
                'Hintergrundfarbe aller Buttons setzen
                For Each myObject As Control In Me.Controls
                    With myObject
                        ' Only names longer than four characters that start with "btn" are
                        ' recoloured, at the top level and one level inside the grp containers.
                        ' Deeper controls are not reached.
                        If .Name.StartsWith("btn") And Len(.Name) > 4 Then
                            .BackColor = colParam
                        ElseIf .Name.StartsWith("grp") Then
                            For Each myObject2 As Control In myObject.Controls
                                If myObject2.Name.StartsWith("btn") And Len(myObject2.Name) > 4 Then
                                    myObject2.BackColor = colParam
                                End If
                            Next
                        End If
                    End With
                Next
            Case 3
                'Schriftfarbe setzen (außer ComboBoxen und TextBoxen)
                For Each myObject As Control In Me.Controls
                    With myObject
                        ' Names of length four, such as "grp0" to "grp8", fail the length test and
                        ' so reach the ElseIf branch. There the group and its children are
                        ' recoloured, except for cbo, txt and lblResult controls and for names of
                        ' four characters or fewer.
                        If Len(.Name) > 4 And Not .Name.StartsWith("cbo") And Not .Name.StartsWith("txt") Then
                            .ForeColor = colParam
                        ElseIf .Name.StartsWith("grp") Then
                            'Änderung der GroupBox
                            .ForeColor = colParam
                            For Each myObject2 As Control In myObject.Controls
                                With myObject2
                                    If Len(.Name) > 4 And Not .Name.StartsWith("cbo") And Not .Name.StartsWith("txt") _
                                     And Not .Name.StartsWith("lblResult") Then
                                        'Abfragen nach Präfixen
                                        .ForeColor = colParam
                                    End If
                                End With
                            Next
                        End If
                    End With
                Next
            Case 4
                'Setzt Hintergrundbild
                If strParam = "" Then
                    ' The previous image is disposed before the reference is cleared, so its
                    ' resources are released. The empty path is what savingINI then writes.
                    If Not Me.BackgroundImage Is Nothing Then Me.BackgroundImage.Dispose()
                    Me.BackgroundImage = Nothing
                    strPathBackgroundImage = ""
                Else
                    Try
                        ' If loading fails, the background is removed and its path cleared, so
                        ' savingINI writes an empty entry.
                        Dim bmpNew As Bitmap = CType(Image.FromFile(strParam), Bitmap)
                        ' The new image is loaded first, so a failed load never disposes the
                        ' current image before the catch handles it.
                        If Not Me.BackgroundImage Is Nothing Then Me.BackgroundImage.Dispose()
                        Me.BackgroundImage = bmpNew
                        ' The path is kept relative to the program folder, in the same form that
                        ' savingINI writes.
                        strPathBackgroundImage = Replace(strParam, ApplicationPath(), "", 1, -1, CompareMethod.Text)
                    Catch e As System.Exception
                        If Not Me.BackgroundImage Is Nothing Then Me.BackgroundImage.Dispose()
                        Me.BackgroundImage = Nothing
                        strPathBackgroundImage = ""
                        MsgBox(e.Message, MsgBoxStyle.Exclamation)
                    End Try
                End If
            Case 5
                'Ändert Transparente Farbe
                Me.TransparencyKey = colParam  'Setzt Transparenzfarbe
        End Select

    End Sub

    ''' <summary>
    ''' Shows the time elapsed since DiffZeit as minutes, seconds and tenths. Only the Minutes
    ''' component is used, so whole hours are not shown.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TSpan = Date.Now.Subtract(DiffZeit)
        ' Tenths come from integer division. For example, 1 min 7.38 s is shown as "1 min 7,3 s".
        lblStatusPuzzle.Text = TSpan.Minutes & " min " & TSpan.Seconds & "," & TSpan.Milliseconds \ 100 & " s"
    End Sub

#End Region

#Region " Designedter Code "

#End Region

End Class
