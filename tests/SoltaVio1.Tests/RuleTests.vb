Imports System.Linq

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Fight fills the four NPC fight inputs as text, clicks btnX and returns the NPC result label,
    ''' so each assertion runs one full calculation and checks only its text.
    ''' </summary>
    Private Shared Function Fight(ByVal form As mainForm, ByVal npc As String, ByVal a As String, ByVal v As String, ByVal lp As String) As String
        form.cboNPC.Text = npc
        form.txtA.Text = a
        form.txtV.Text = v
        form.txtLP.Text = lp
        ' PerformClick runs the click handler synchronously, so the label read on the next line
        ' already holds this calculation's result.
        form.btnX.PerformClick()
        Return form.lblResultNPC.Text
    End Function

    ''' <summary>
    ''' Covers each outcome text of the NPC fight on one reused form: the NPC survives, the player
    ''' dies on one hit, the player wins, the Unique NPC with its amulet hint, and the refusal.
    ''' Inputs that a call does not overwrite carry into the next call.
    ''' </summary>
    <Fact>
    Public Sub CalculateFightBranches()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        ' With A=1, V=0 and LP=20 the player loses 12 LP per hit and needs 60 hits. With LP=10 on
        ' the next line, 10 is below those 12, so the "dies on a single hit" branch is chosen
        ' instead.
        Assert.Equal("NPC überlebt mit 58 LP" & vbCrLf & "Du benötigst insgesamt 60 Schläge" & vbCrLf & "Du verlierst 12 LP pro Schlag", Fight(form, "Riesenspinne", "1", "0", "20"))
        Assert.Equal("NPC überlebt mit 59 LP" & vbCrLf & "Du stirbst auch bei einem Schlag" & vbCrLf & "Riesenspinne schmunzelt frech", Fight(form, "Riesenspinne", "1", "0", "10"))
        ' The same inputs (10, 20, 50) win against Wolf but, on the next line, need 41 hits
        ' against the Unique bear and add the amulet hint.
        Assert.Equal("Du gewinnst den Kampf" & vbCrLf & "Du überlebst mit 48 LP" & vbCrLf & "Minimal notwendige LP für einen Sieg: 2 LP", Fight(form, "Wolf", "10", "20", "50"))
        Assert.Equal("Du benötigst 41 Schläge" & vbCrLf & "Du verlierst 20 LP pro Schlag" & vbCrLf & "(mit Amulett der Feuersbrunst ca. 12 Schläge)", Fight(form, "Hoehlenbaer - Unique", "10", "20", "50"))
        ' V=0 against the Unique NPC gives the refusal text, which names the NPC by the part
        ' before " - ".
        Assert.Equal("Du solltest nicht schlagen" & vbCrLf & "Hoehlenbaer lacht amüsiert", Fight(form, "Hoehlenbaer - Unique", "10", "0", "20"))
        form.cboNPCGruppe.SelectedIndex = 2
        Assert.Equal("Du solltest nicht schlagen" & vbCrLf & "Steingolem lacht amüsiert", Fight(form, "Steingolem - Gruppe", "10", "0", "20"))
        form.Close()
    End Sub

    ''' <summary>
    ''' After btn2 and btnY the player result shows a win. Ticking chkGegnerAngreifer alone
    ''' recomputes it: only the first line changes, and the surviving LP and the minimum LP stay the
    ''' same.
    ''' </summary>
    <Fact>
    Public Sub CalculateFightPlayerInBothRolesAgainstAWeakerPlayer()
        Dim form As mainForm = Start()
        form.btn2.PerformClick()
        form.btnY.PerformClick()
        Assert.Equal("Du gewinnst den Kampf" & vbCrLf & "Du überlebst mit 48 LP" & vbCrLf & "Minimal notwendige LP für Deinen Sieg: 2", form.lblResultSpieler.Text)
        form.chkGegnerAngreifer.Checked = True
        Assert.Equal("Gegner verliert den Kampf" & vbCrLf & "Du überlebst mit 48 LP" & vbCrLf & "Minimal notwendige LP für Deinen Sieg: 2", form.lblResultSpieler.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub PastesOnAnEmptyClipboardShowTheProgramsMessage()
        Dim form As mainForm = Start()
        Unclip()
        Using boxes As New Dialogs("OK")
            ' Seven paste buttons are clicked on an emptied clipboard. The Dialogs object answers
            ' "OK" to each box and records its text.
            For Each paste As Button In {form.btn1, form.btnR, form.btnK, form.btn2, form.btnZ, form.btnN, form.btn4}
                paste.PerformClick()
            Next
            ' Only five boxes are expected for seven clicks, so two of these clicks show no
            ' message, and every message shown is the empty-clipboard one.
            Assert.Equal(5, boxes.Shown.Count)
            Assert.All(boxes.Shown, Sub(box) Assert.Contains("In der Zwischenablage befindet sich kein Text!", box))
        End Using
        ' The form stays visible, so an empty clipboard is reported and ends nothing.
        Assert.True(form.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub PlayerFromAFightReportWithoutItsNameLineShowsTheProgramsMessage()
        Dim form As mainForm = Start()
        form.btn2.PerformClick()
        ' The clipboard holds only the opponent's stat lines and no name line. The exact
        ' one-element compare below also proves that no second box appears.
        Clip("Gegner Angriffsstärke (inklusive Waffen): 30" & vbCrLf & "Gegner Verteidigungsstärke: 12" & vbCrLf & "Gegner Lebenspunkte vor dem Angriff: 80" & vbCrLf)
        Using boxes As New Dialogs("OK")
            form.btnN.PerformClick()
            Assert.Equal({"Spieler aus einem Kampfbericht aktualisieren/hinzufügen: Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & "Kampfberichtes mit dem Spieler in die Zwischenablage."}, boxes.Shown)
        End Using
        form.Close()
    End Sub

    <Fact>
    Public Sub CharacterTextReadsTheSecondLpNumberWithSpacesAroundTheSlash()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        ' The life line has spaces around the slash, and the second number, 95, must land in
        ' txtLP.
        Clip("Merlows Oase (Erfahrung: 0 / Erfahrungsstufe: 1)" & vbCrLf & "Lebenspunkte: (80 / 95)" & vbCrLf & "Geld: 10" & vbCrLf)
        form.btnR.PerformClick()
        Assert.Equal("95", form.txtLP.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub CheckNOAndCheckStr()
        Dim form As mainForm = Start()
        ' CheckNO keeps only digits: "1a2 3" gives "12" and "7)", a line break and "8" give "78".
        ' Empty or digit-free text gives "1", not an empty string.
        Assert.Equal({"12", "1", "1", "78"}, {"1a2 3", "", "abc", "7)" & vbCrLf & "8"}.Select(Function(text) CStr(Rule(form, "CheckNO", text))))
        ' CheckStr turns umlauts into two letters (ä to ae, Ö to Oe, Ü to Ue). It keeps hyphen,
        ' underscore, é and spaces, drops "!" and ";", and returns Nothing for empty input.
        Assert.Equal("Baer-Oel_é Ue", Rule(form, "CheckStr", "Bär-Öl_é! Ü;"))
        Assert.Null(Rule(form, "CheckStr", ""))
        Using picture As New frmPic()
            ' frmPic's own CheckStr percent-encodes instead: ä, space and ß become two-digit hex
            ' codes, while ASCII letters stay as they are.
            Assert.Equal("B%E4r%20X%DF", GetType(frmPic).GetMethod("CheckStr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picture, {"Bär Xß"}))
        End Using
        form.Close()
    End Sub

    <Fact>
    Public Sub ReadingCfgAndIniGetBackWhatSavingIniWrote()
        Dim form As mainForm = Start()
        ' Each setting changed here must survive closing the form. Restart builds a new form that
        ' reads them back, with race index 1 showing as "Taruner".
        form.chkSave.Checked = False
        form.trbTransparency.Value = 2
        form.cboNPCLP.SelectedIndex = 3
        form.cboWelt.SelectedIndex = 2
        form.cboRasse.SelectedIndex = 1
        Type(form.txtXP, "500")
        form.chkInnerAka.Checked = True
        form.Close()
        form = Restart()
        Assert.Equal({"False", "2", "3", "2", "Taruner", "500", "True"}, {CStr(form.chkSave.Checked), CStr(form.trbTransparency.Value), CStr(form.cboNPCLP.SelectedIndex), CStr(form.cboWelt.SelectedIndex), form.cboRasse.Text, form.txtXP.Text, CStr(form.chkInnerAka.Checked)})
        form.Close()
    End Sub

    <Fact>
    Public Sub ReadingCfgAndIniFallBackOnBadValuesAndMissingFiles()
        ' Out-of-range ini values fall back: X=2000 gives Left 100, world 25 gives index 2 and
        ' transparency 75 gives 7.
        Dim form As mainForm = Start("vbfwkr_ini.txt", "Fensterposition X=2000" & vbCrLf & "Markierte Welt=25" & vbCrLf & "Transparenzstufe=75" & vbCrLf & "W-id07 A=9" & vbCrLf)
        Assert.Equal({100, 2, 7}, {form.Left, form.cboWelt.SelectedIndex, form.trbTransparency.Value})
        form.Close()
        Using boxes As New Dialogs("OK")
            ' With the ini file set to Nothing and a reduced cfg, two boxes appear. The world list
            ' then holds only "Dummy Welt" even though the cfg has a Welt+= line, and the race
            ' list holds only "Ork".
            form = Start("vbfwkr.cfg", "Rasse01 N=Ork" & vbCrLf & "Rasse01 A=300" & vbCrLf & "Welt+=Welt 1" & vbCrLf, "vbfwkr_ini.txt", Nothing)
            Assert.Equal(2, boxes.Shown.Count)
        End Using
        Assert.Equal({"Dummy Welt"}, form.cboWelt.Items.Cast(Of String)())
        Assert.Equal({"Ork"}, form.cboRasse.Items.Cast(Of String)())
        form.Close()
    End Sub

    <Fact>
    Public Sub ReadingNpcLineForms()
        ' The npc.txt lines cover each form: name;offence, a blank line, a bare name, a heading
        ' line, name;offence;LP, and a line with extra fields that joins into "A123".
        Dim form As mainForm = Start("npc.txt", "Ork;5" & vbCrLf & vbCrLf & "Nur Name" & vbCrLf & "Eigene NPCs" & vbCrLf & "Wolf;4;20" & vbCrLf & "A;1;2;3")
        form.btn1.PerformClick()
        Dim names As String() = form.cboNPC.Items.Cast(Of String)().ToArray()
        Assert.Equal(5, names.Length)
        ' Five names and a subset of five expected names mean the lists match as sets in any
        ' order, so "Eigene NPCs" is not listed.
        Assert.Subset(New HashSet(Of String)(names), New HashSet(Of String)({"Dummy-NPC", "Ork", "Nur Name", "Wolf", "A123"}))
        form.cboNPC.Text = "Wolf"
        Assert.Equal({"4", "20"}, {form.txtNPCOffence.Text, form.txtNPCLP.Text})
        form.cboNPC.Text = "Ork"
        ' Ork has no LP field, so its LP box shows "0".
        Assert.Equal({"5", "0"}, {form.txtNPCOffence.Text, form.txtNPCLP.Text})
        form.Close()
    End Sub

    <Fact>
    Public Sub FillCboNpcFilters()
        Dim form As mainForm = Start()
        Dim listed As New List(Of String)
        For Each filter As Integer In {1, 2, 3, 4, 11}
            form.cboNPCLP.SelectedIndex = filter
            ' Skip(1) leaves out the first list entry. Filter 11 leaves nothing after it, and
            ' filter 3 keeps all three sample NPCs.
            listed.Add(String.Join(",", form.cboNPC.Items.Cast(Of String)().Skip(1)))
        Next
        Assert.Equal({"Hoehlenbaer - Unique", "Steingolem - Gruppe", "Hoehlenbaer - Unique,Riesenspinne,Steingolem - Gruppe", "Hoehlenbaer - Unique,Steingolem - Gruppe", ""}, listed)
        form.Close()
    End Sub

    <Fact>
    Public Sub ObservationListWithoutPositionsAndWithADuplicate()
        Dim form As mainForm = Start()
        ' A second Anna with other XP raises one message and binds no grid data.
        Clip("Anna (XP: 300) - Profil" & vbCrLf & "Anna (XP: 30) - Profil" & vbCrLf)
        Using boxes As New Dialogs("OK")
            form.btn4.PerformClick()
            Assert.Single(boxes.Shown)
        End Using
        Assert.Null(form.dgLdB.DataSource)
        Clip("Anna (XP: 300) - Profil" & vbCrLf & "Bert (XP: 1200) - Profil" & vbCrLf)
        form.btnInsertLdB.PerformClick()
        ' Rows come out by XP, highest first (Bert 1200 before Anna 300). The position column
        ' stays DBNull because the text has no positions.
        Assert.Equal({"Bert", "Anna"}, Enumerable.Range(0, 2).Select(Function(row) CStr(form.dgLdB(row, 0))))
        Assert.Equal(DBNull.Value, form.dgLdB(0, 2))
        form.Close()
    End Sub

    <Fact>
    Public Sub Sekundenumrechnung()
        Dim form As mainForm = Start()
        ' 90061 is 86400+3600+60+1, so every unit is singular. 5364122 counts 30-day months
        ' (2·2592000 + 2·86400 + 2·3600 + 2·60 + 2). Zero units are dropped between months and
        ' seconds, yet seconds always appear.
        Assert.Equal({"1 Tag, 1 Stunde, 1 Minute, 1 Sekunde", "2 Monate, 2 Tage, 2 Stunden, 2 Minuten, 2 Sekunden", "1 Monat, 0 Sekunden", "0 Sekunden"},
                     {90061L, 5364122L, 2592000L, 0L}.Select(Function(seconds) CStr(Rule(form, "Sekundenumrechnung", seconds))))
        form.Close()
    End Sub

    <Fact>
    Public Sub PuzzleShufflesMovesOnlyNeighboursAndStops()
        Dim form As mainForm = Start()
        form.btn7.PerformClick()
        form.btnStartPuzzle.PerformClick()
        Dim cells As IEnumerable(Of Point) = Enumerable.Range(1, 16).Select(Function(n) Puzzle.Tiles(form, n).Location).ToList()
        ' After the shuffle all 16 tiles sit in distinct places.
        Assert.Equal(16, cells.Distinct().Count())
        Puzzle.Lay(form, 12)
        Dim far As Point = Puzzle.Tiles(form, 1).Location
        ' Tile 1 is not next to the gap, so its click must leave it where it was.
        Raise(Puzzle.Tiles(form, 1), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(far, Puzzle.Tiles(form, 1).Location)
        Raise(Puzzle.Tiles(form, 12), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.EndsWith("Anzahl Züge: 2", form.lblStatusPuzzle.Text)
        form.btnStartPuzzle.PerformClick()
        form.btnStopPuzzle.PerformClick()
        ' After stopping, the black overlay is visible and a click no longer updates the status
        ' label.
        Assert.True(form.lblBlackPuzzle.Visible)
        Puzzle.Lay(form, 12)
        Raise(Puzzle.Tiles(form, 12), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal("", form.lblStatusPuzzle.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub SavingWeltWithoutAWorldEntryShowsTheError()
        Dim form As mainForm = Start("vbfwkr.cfg", "PixelFaktor=1.3" & vbCrLf)
        Using boxes As New Dialogs("OK", "Welt 9")
            ' The cfg has no Welt+= line, so saving the world "Welt 9" through the context menu
            ' ends in this error. The cfg must still hold exactly its old text afterwards.
            form.cboWelt.ContextMenu.MenuItems(0).PerformClick()
            Assert.Equal("Eintrag Welt+=Dummy Welt nicht gefunden: Fehler in vbfwkr.cfg", boxes.Shown.Last())
        End Using
        form.Close()
        Assert.Equal("PixelFaktor=1.3" & vbCrLf, Saved("vbfwkr.cfg"))
    End Sub

End Class
