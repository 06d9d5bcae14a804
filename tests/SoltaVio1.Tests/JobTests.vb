Imports System.Linq

''' <summary>One short test for each job of shared/JOBS.md, through the shown form.</summary>
Public Class JobTests

    ''' <summary>
    ''' Fight report as pasted from the game for Job11. The program is expected to save everything
    ''' before the line "Weiter". The opponent's name, race, XP and the three strength values become
    ''' the player's fields: Bob, Onlo, 250, 30, 12, 80.
    ''' </summary>
    Private Const Report As String = "Du hast Bob (Onlo) angegriffen und gewonnen." & vbCrLf &
        "Gegner Name: Bob (250 XP)" & vbCrLf &
        "Gegner Angriffsstärke (inklusive Waffen): 30" & vbCrLf &
        "Gegner Verteidigungsstärke: 12" & vbCrLf &
        "Gegner Lebenspunkte vor dem Angriff: 80" & vbCrLf &
        "Du hast den Angriff mit 20 LP überstanden." & vbCrLf & "Weiter" & vbCrLf

    ''' <summary>
    ''' Observation list shared by Job13, Job16 and Job17. Its XP values (300, 1200, 50) give the
    ''' sorted order Bert, Anna, Cleo, and Anna and Bert stand on neighbouring fields 70/102 and
    ''' 71/102.
    ''' </summary>
    Friend Const Observation As String = "Liste der Beobachtung" & vbCrLf &
        "Anna (XP: 300) X: 70 Y: 102 - Profil" & vbCrLf &
        "Bert (XP: 1200) X: 71 Y: 102 - Profil" & vbCrLf &
        "Cleo (XP: 50) X: 99 Y: 99 - Profil" & vbCrLf

    ''' <summary>
    ''' Switches to the player panel and adds the name. It then enters attack, defence and LP
    ''' through Type, so each field's Validating and Validated handlers run as they do after a user
    ''' leaves the field.
    ''' </summary>
    Private Shared Sub AddPlayer(ByVal form As mainForm, ByVal name As String, ByVal a As String, ByVal v As String, ByVal lp As String)
        form.btn2.PerformClick()
        form.txtNewSpieler.Text = name
        form.btnAddSpieler.PerformClick()
        Type(form.txtSpA, a)
        Type(form.txtSpV, v)
        Type(form.txtSpLP, lp)
    End Sub

    <Fact>
    Public Sub Job01_StartLoadsWorldsRacesNpcsAndOwnValues()
        ' Dialogs is created before Start so that any box raised while loading or closing is
        ' answered and recorded. The empty Shown at the end means neither step opened one.
        Using boxes As New Dialogs("OK")
            Dim form As mainForm = Start()
            Assert.True(form.grp8.Visible)
            Assert.Equal({"Welt 1", "Welt 2", "Welt 3"}, form.cboWelt.Items.Cast(Of String)())
            Assert.Equal({"Onlo", "Taruner", "Serum-Geist"}, form.cboRasse.Items.Cast(Of String)())
            ' These lists match the shipped files that Start copies back, so edits made by earlier
            ' tests cannot change the items or their order.
            Assert.Equal({"Dummy-NPC", "Hoehlenbaer - Unique", "Riesenspinne", "Steingolem - Gruppe", "Wolf"}, form.cboNPC.Items.Cast(Of String)())
            Assert.Equal("Dummy-Spieler", form.cboSpieler.Text)
            ' Own LP, attack and defence of 50, 10 and 20 are the shipped defaults, and the later
            ' fight results are computed against them.
            Assert.Equal({"50", "10", "20"}, {form.txtLP.Text, form.txtA.Text, form.txtV.Text})
            form.Close()
            Assert.Empty(boxes.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub Job02_ButtonsAndKeysSwitchPanelsAndHeight()
        ' Each panel sets its own window height: 437 for panel 2, 602 for panel 3 and 382 for
        ' panel 6. F6 leaves both grp0 and grp3 hidden.
        Dim form As mainForm = Start()
        form.btn2.PerformClick()
        Assert.True(form.grp2.Visible And form.grp0.Visible And Not form.grp8.Visible)
        Assert.Equal(437, form.Height)
        form.btn3.PerformClick()
        Assert.True(form.grp3.Visible And form.cboRasse.Visible)
        Assert.Equal(602, form.Height)
        Key(form, Keys.F6)
        Assert.True(form.grp6.Visible And Not form.grp0.Visible And Not form.grp3.Visible)
        Assert.Equal(382, form.Height)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job03_NpcFightWithGroupBonus()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        ' Index 3 is "Steingolem - Gruppe" in the list Job01 checks. Without a group size it gets
        ' only the group notice; group index 1 gives the full count of hits.
        form.cboNPC.SelectedIndex = 3
        Assert.Equal("Dieses NPC kann nur in einer Gruppe getötet werden.", form.lblResultNPC.Text)
        form.cboNPCGruppe.SelectedIndex = 1
        Assert.Equal("Du benötigst 401 Schläge" & vbCrLf & "Du verlierst 40 LP pro Schlag" & vbCrLf & "(mit Amulett der Feuersbrunst ca. 43 Schläge)", form.lblResultNPC.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job04_FilterListsOnlyMatchingNpcs()
        Dim form As mainForm = Start()
        ' Index 7 of the LP filter keeps three of the five shipped NPCs, in the same order as the
        ' full list.
        form.cboNPCLP.SelectedIndex = 7
        Assert.Equal({"Dummy-NPC", "Hoehlenbaer - Unique", "Steingolem - Gruppe"}, form.cboNPC.Items.Cast(Of String)())
        form.Close()
    End Sub

    <Fact>
    Public Sub Job05_NpcListChangesSurviveARestart()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        form.txtNewNPC.Text = "Zwerg"
        form.btnAddNPC.PerformClick()
        Assert.Equal("Zwerg", form.cboNPC.Text)
        form.txtNPCOffence.Text = "7"
        form.txtNPCLP.Text = "33"
        ' Save, delete and rename each sit inside their own Dialogs. "Yes" confirms the two
        ' questions, and the rename InputBox gets "Spinne" with "OK".
        Using boxes As New Dialogs("Yes")
            form.btnS.PerformClick()
        End Using
        form.cboNPC.Text = "Wolf"
        Using boxes As New Dialogs("Yes")
            form.btnD.PerformClick()
        End Using
        form.cboNPC.Text = "Riesenspinne"
        Using boxes As New Dialogs("OK", "Spinne")
            form.btnU.PerformClick()
        End Using
        form.Close()
        ' Splitting on NewLine and comparing the whole array pins the file exactly. The lines are
        ' sorted by name, Wolf is gone and Riesenspinne's 12;60 is kept under the new name. There
        ' is no Dummy-NPC line and no trailing empty line.
        Assert.Equal({"Hoehlenbaer - Unique;40;400", "Spinne;12;60", "Steingolem - Gruppe;60;1200", "Zwerg;7;33"}, Saved("npc.txt").Split({Environment.NewLine}, StringSplitOptions.None))
        ' Restart keeps the files as saved, so the values read back for Zwerg show that npc.txt is
        ' loaded on start.
        form = Restart()
        form.btn1.PerformClick()
        form.cboNPC.Text = "Zwerg"
        Assert.Equal({"7", "33"}, {form.txtNPCOffence.Text, form.txtNPCLP.Text})
        form.Close()
    End Sub

    <Fact>
    Public Sub Job06_NpcFromFightReportKeepsItsValues()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        ' The trailing spaces after 25 and 300 must not reach the fields, which are compared
        ' without them.
        Clip("Gegner Name: Zyklop" & vbCrLf & "Gegner Angriffsstärke (inklusive Waffen): 25       " & vbCrLf & "Gegner Lebenspunkte vor dem Angriff: 300      " & vbCrLf)
        form.btnK.PerformClick()
        Assert.Equal({"Zyklop", "25", "300"}, {form.cboNPC.Text, form.txtNPCOffence.Text, form.txtNPCLP.Text})
        form.Close()
        ' npc.txt is read only after Close, since the Zyklop line is checked once the form has
        ' closed.
        Assert.EndsWith("Zyklop;25;300", Saved("npc.txt"))
    End Sub

    <Fact>
    Public Sub Job07_NpcLpToolsReduceAndRestore()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        form.cboNPC.Text = "Riesenspinne"
        Dim steps As New List(Of String)
        ' The tools run in this order, each on the value the one before left. So 60 becomes 50,
        ' 34, 30, 24, 12 and 4, and btnNpcOrgLp returns the original 60.
        For Each tool As Button In {form.btnNpcLpS, form.btnNpcLpG, form.btnNpcLp1, form.btnNpcLp2, form.btnNpcLp5, form.btnNpcLp6, form.btnNpcOrgLp}
            tool.PerformClick()
            steps.Add(form.txtNPCLP.Text)
        Next
        Assert.Equal({"50", "34", "30", "24", "12", "4", "60"}, steps)
        Assert.StartsWith("Du gewinnst den Kampf", form.lblResultNPC.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job08_PlayerFight()
        Dim form As mainForm = Start()
        AddPlayer(form, "Bob", "30", "12", "80")
        form.btnY.PerformClick()
        ' Against Bob (30, 12, 80) with the own defaults the player loses. Ticking
        ' chkGegnerAngreifer changes only the wording of the first and third lines; the numbers
        ' stay 75 and 5.
        Assert.Equal("Du verlierst den Kampf" & vbCrLf & "Gegner überlebt mit 75 LP" & vbCrLf & "Willst Du gewinnen, darf der Gegner nur 5 LP haben", form.lblResultSpieler.Text)
        form.chkGegnerAngreifer.Checked = True
        Assert.Equal("Gegner gewinnt den Kampf" & vbCrLf & "Gegner überlebt mit 75 LP" & vbCrLf & "Minimal notwendige LP des Gegners für dessen Sieg: 5", form.lblResultSpieler.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job09_PlayerListSurvivesARestart()
        Dim form As mainForm = Start()
        AddPlayer(form, "Bob", "30", "12", "80")
        ' The saved player line holds this comment as "Schlaeger", with the umlaut spelled out.
        Type(form.txtComment, "Schläger!")
        ' btnM must be visible once the values and comment are typed. Any question its click
        ' raises is answered with Yes.
        Assert.True(form.btnM.Visible)
        Using boxes As New Dialogs("Yes")
            form.btnM.PerformClick()
        End Using
        Using boxes As New Dialogs("OK", "Bobby")
            form.btnA.PerformClick()
        End Using
        AddPlayer(form, "Eve", "1", "1", "1")
        Using boxes As New Dialogs("Yes")
            form.btnL.PerformClick()
        End Using
        form.Close()
        ' The saved line follows the header Job22 checks: world 0, name Bobby, race 0, XP 1, A 30,
        ' V 12, LP 80, then the comment.
        Assert.Contains("0;Bobby;0;1;30;12;80;Schlaeger", Saved("spieler.txt"))
        form = Restart()
        form.btn2.PerformClick()
        ' After Restart only Bobby stands beside Dummy-Spieler. The rename replaced Bob, and
        ' btnL's confirmed delete removed Eve.
        Assert.Equal({"Dummy-Spieler", "Bobby"}, form.cboSpieler.Items.Cast(Of String)())
        form.Close()
        ' Start deletes spieler.txt and writes this text. The blank line between the two records
        ' must be skipped without losing Bert.
        form = Start("spieler.txt", "0;Anna;0;1;1;1;1;" & vbCrLf & vbCrLf & "0;Bert;0;1;1;1;1;")
        form.btn2.PerformClick()
        Assert.Equal({"Dummy-Spieler", "Anna", "Bert"}, form.cboSpieler.Items.Cast(Of String)())
        form.Close()
    End Sub

    <Fact>
    Public Sub Job10_PlayerFromViewTexts()
        Dim form As mainForm = Start()
        form.btn2.PerformClick()
        ' This profile text carries no LP, so LP stays 0 while the name, attack, defence and XP
        ' are taken.
        Clip("Name: Carla (Erfahrung: 300)" & vbCrLf & "Angriffsstärke: 25" & vbCrLf & "Angriffswaffe: keine" & vbCrLf & "Verteidigungsstärke: 14" & vbCrLf & "Verteidigungswaffe: keine" & vbCrLf)
        form.btnZ.PerformClick()
        Assert.Equal({"Carla", "25", "14", "0", "300"}, {form.cboSpieler.Text, form.txtSpA.Text, form.txtSpV.Text, form.txtSpLP.Text, form.txtSpXP.Text})
        ' A second text for the same name with only LP and XP updates just those two. LP takes the
        ' maximum, 60 of "(40/60)", while attack and defence keep 25 and 14.
        Clip("Name: Carla (Erfahrung: 310)" & vbCrLf & "Lebenspunkte: (40/60)" & vbCrLf)
        form.btnZ.PerformClick()
        Assert.Equal({"Carla", "25", "14", "60", "310"}, {form.cboSpieler.Text, form.txtSpA.Text, form.txtSpV.Text, form.txtSpLP.Text, form.txtSpXP.Text})
        form.Close()
    End Sub

    <Fact>
    Public Sub Job11_PlayerFromFightReportIsSavedAndShown()
        ' Clears saved reports from earlier runs so that Single finds the one file this run
        ' writes.
        For Each old As String In Directory.GetFiles(Path.Combine(Folder, "Kampfberichte"))
            File.Delete(old)
        Next
        Dim form As mainForm = Start()
        form.btn2.PerformClick()
        Clip(Report)
        Using boxes As New Dialogs("OK")
            form.btnN.PerformClick()
            ' No box may appear while the report is read, saved and opened.
            Assert.Empty(boxes.Shown)
        End Using
        Assert.Equal({"Bob", "Onlo", "30", "12", "80", "250"}, {form.cboSpieler.Text, form.cboSpRasse.Text, form.txtSpA.Text, form.txtSpV.Text, form.txtSpLP.Text, form.txtSpXP.Text})
        Dim saved As String = Directory.GetFiles(Path.Combine(Folder, "Kampfberichte")).Single()
        ' The file name ends with the opponent, his XP and the outcome, all taken from the
        ' report's first two lines.
        Assert.EndsWith("_Bob_(250 XP)_gewonnen.txt", saved)
        Assert.Equal(Report.Substring(0, Report.IndexOf("Weiter")), File.ReadAllText(saved))
        ' Editor.Close kills the notepad processes and returns their command lines. The file name
        ' appearing among them shows that the program opened the saved report.
        Assert.Contains(Path.GetFileName(saved), Editor.Close())
        form.Close()
    End Sub

    <Fact>
    Public Sub Job12_PlayerLpTools()
        Dim form As mainForm = Start()
        AddPlayer(form, "Bob", "30", "12", "80")
        Using boxes As New Dialogs("Yes")
            form.btnM.PerformClick()
        End Using
        Dim steps As New List(Of String)
        For Each tool As Button In {form.btnSpLpS, form.btnSpLpP, form.btnSpOrgLp, form.btnSpLpH, form.btnSpLpF}
            tool.PerformClick()
            steps.Add(form.txtSpLP.Text)
        Next
        Assert.Equal({"79", "39", "80", "60", "54"}, steps)
        Assert.StartsWith("Du verlierst den Kampf", form.lblResultSpieler.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job13_XpPictureShownOrErrorBox()
        ' The picture service serves this 20×10 PNG for Bob under world folder 1. The size check
        ' shows that the downloaded image is the one put there.
        PictureService.Put("xp/1/1/Bob.png", 20, 10)
        Dim form As mainForm = Start()
        AddPlayer(form, "Bob", "30", "12", "80")
        form.btnP.PerformClick()
        Dim picture As frmPic = Application.OpenForms.OfType(Of frmPic)().Single()
        Assert.Equal(New Size(20, 10), picture.pbXPBild.Image.Size)
        Using boxes As New Dialogs("OK")
            ' Cleo has no picture, so loading it yields an error box answered with OK, and the
            ' picture window must stay open after it.
            picture.setValues("Cleo", form.cboWelt.Text)
        End Using
        Assert.True(picture.Visible)
        picture.Close()
        ' Replaces the clipboard before panel 4 opens; the observation list is then pasted through
        ' btnInsertLdB.
        Clip("-")
        form.btn4.PerformClick()
        Clip(Observation)
        form.btnInsertLdB.PerformClick()
        ' Row 2 of the sorted grid is Cleo (Bert, Anna, Cleo), so btnT asks for her picture. That
        ' request gives the 404 box with the URL built from world 1 and her name.
        form.dgLdB.CurrentCell = New DataGridCell(2, 0)
        Using boxes As New Dialogs("OK")
            form.btnT.PerformClick()
            Assert.Equal({"Fehler beim Bilddownload von xpbilder.example: The remote server returned an error: (404) Not Found." & vbCrLf & vbCrLf & "URL: http://xpbilder.example/xp/1/1/Cleo.png"}, boxes.Shown)
        End Using
        form.Close()
    End Sub

    <Fact>
    Public Sub Job14_OwnValuesPerWorldFromFieldsAndCharacterText()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        ' From this character text the fields take: XP 120, LP the maximum 64, and attack 14 plus
        ' weapon 3, which gives 17. They also take weapon 3, defence 20, defence weapon 0 for
        ' "keine" and intelligence 11 of "11 (5)".
        Clip("Merlows Oase (Erfahrung: 120 / Erfahrungsstufe: 1)" & vbCrLf & "Intelligenz: 11 (5)" & vbCrLf & "Lebenspunkte: (50/64)" & vbCrLf & "Geld: 10" & vbCrLf &
             "Angriffsstärke: 14 +3 (durch Waffe)" & vbCrLf & "Verteidigungsstärke: 20" & vbCrLf & "Verteidigungswaffe: keine" & vbCrLf)
        form.btnR.PerformClick()
        Assert.Equal({"120", "64", "17", "3", "20", "0", "11"}, {form.txtXP.Text, form.txtLP.Text, form.txtA.Text, form.txtAW.Text, form.txtV.Text, form.txtVW.Text, form.txtInt.Text})
        form.cboWelt.SelectedIndex = 1
        ' In the second world the field keeps only the digits of "12x". Switching back to the
        ' first world restores 17, so each world holds its own values, saved as W-id00 and W-id01.
        Type(form.txtA, "12x")
        Assert.Equal("12", form.txtA.Text)
        form.cboWelt.SelectedIndex = 0
        Assert.Equal("17", form.txtA.Text)
        form.Close()
        Assert.Contains("W-id00 A=17" & Environment.NewLine, Saved("vbfwkr_ini.txt"))
        Assert.Contains("W-id01 A=12" & Environment.NewLine, Saved("vbfwkr_ini.txt"))
    End Sub

    <Fact>
    Public Sub Job15_AcademyAdvice()
        Dim form As mainForm = Start()
        form.btn3.PerformClick()
        ' The advice uses the defaults Start restores. Choosing index 6 in cboLPE lowers the
        ' advised LP in the second label from 6 to 5.
        form.btnErmitteln.PerformClick()
        Assert.Equal("Errechnetes Akademie-Limit: 5940  (Aka-Limit übersteigt XP)" & vbCrLf & "45 LP  -  8 Stärke  -  10 Int Akas besucht", form.lblResultAka1.Text)
        Assert.EndsWith("6 LP und 2 Angriff - resultierende Gesamtwerte mit Waffe", form.lblResultAka2.Text)
        form.cboLPE.SelectedIndex = 6
        Assert.EndsWith("5 LP und 2 Angriff - resultierende Gesamtwerte mit Waffe", form.lblResultAka2.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job16_ObservationListSortedWithFieldNames()
        Dim form As mainForm = Start()
        ' With field names on, the shipped map names both 70/102 and 71/102 "Markt", while 99/99
        ' gets "unbekanntes Feld".
        form.chkFieldNames.Checked = True
        Clip(Observation)
        Key(form, Keys.F4)
        Assert.True(form.grp4.Visible)
        Assert.Equal({"Bert", "Anna", "Cleo"}, Enumerable.Range(0, 3).Select(Function(row) CStr(form.dgLdB(row, 0))))
        Assert.Equal({"Markt", "Markt", "unbekanntes Feld"}, Enumerable.Range(0, 3).Select(Function(row) CStr(form.dgLdB(row, 2))))
        form.Close()
        ' A map with blank lines between entries must load without any box and replace the shipped
        ' names, so Bert at 71/102 becomes "Waldrand".
        form = Start("map.txt", "70;102;Markt" & vbCrLf & vbCrLf & "71;102;Waldrand" & vbCrLf & vbCrLf & "72;102;Wiese")
        form.chkFieldNames.Checked = True
        Clip(Observation)
        Using boxes As New Dialogs("OK")
            Key(form, Keys.F4)
            Assert.Empty(boxes.Shown)
        End Using
        Assert.Equal("Waldrand", CStr(form.dgLdB(0, 2)))
        form.Close()
    End Sub

    <Fact>
    Public Sub Job17_ClanWarListsOnlinePlayers()
        Dim form As mainForm = Start()
        Clip(Observation)
        form.btn4.PerformClick()
        ' The names are split by LF alone. Zora is not in the observation list and is left out;
        ' Bert and Cleo keep the list's XP and position.
        form.txtClanWar.Text = "Bert" & vbLf & "Zora" & vbLf & "Cleo"
        Using boxes As New Dialogs("OK")
            form.btnClanWar.PerformClick()
            ' Shown records "caption: message" for each box, and the same list text is checked on
            ' the clipboard next.
            Assert.Equal({"In die Zwischenablage kopiert:: Bert  XP: 1200 (71/102) *** Cleo  XP: 50 (99/99) *** "}, boxes.Shown)
        End Using
        Assert.Equal("Bert  XP: 1200 (71/102) *** Cleo  XP: 50 (99/99) *** ", ClipText())
        form.Close()
    End Sub

    <Fact>
    Public Sub Job18_SettingsAppliedAndKeptAfterRestart()
        Dim form As mainForm = Start()
        form.btn5.PerformClick()
        form.chkTopMost.Checked = True
        ' Trackbar value 3 means 30% transparency, so Opacity becomes 0.7; colour index 1 is
        ' Transparent.
        form.trbTransparency.Value = 3
        form.cboButtonBackColor.SelectedIndex = 1
        Assert.Equal({"True", "0.7", "Color [Transparent]"}, {CStr(form.TopMost), form.Opacity.ToString(Globalization.CultureInfo.InvariantCulture), form.btnMinimize.BackColor.ToString()})
        form.Close()
        form = Restart()
        Assert.True(form.TopMost)
        Assert.Equal("Fenstertransparenz 30%", form.lblTransparency.Text)
        Assert.Equal(Color.Transparent, form.btnMinimize.BackColor)
        ' btnSetStandard returns the opacity to 1 and the button colour to Control.
        form.btn5.PerformClick()
        form.btnSetStandard.PerformClick()
        Assert.Equal({"1", "Color [Control]"}, {CStr(form.Opacity), form.btnMinimize.BackColor.ToString()})
        form.Close()
    End Sub

    <Fact>
    Public Sub Job19_LearningTime()
        Dim form As mainForm = Start()
        form.btn6.PerformClick()
        ' Level index 50 is the level named in the savings line. Ticking cbBonus then shortens the
        ' time from 5:44:00 to 5:33:41.
        form.cboLT.SelectedIndex = 50
        Type(form.txtStufeB, "3")
        form.cboChara.SelectedIndex = 2
        Assert.Equal("Dauer bei Deiner angegebenen Lerntechnik-Stufe:" & vbCrLf & "5 Stunden, 44 Minuten, 0 Sekunden" & vbCrLf & vbCrLf &
                     "ZEITERSPARNIS bei Lerntechnik Stufe 50:" & vbCrLf & "4 Stunden, 28 Minuten, 59 Sekunden", form.lblResultChara.Text)
        form.cbBonus.Checked = True
        Assert.StartsWith("Dauer bei Deiner angegebenen Lerntechnik-Stufe:" & vbCrLf & "5 Stunden, 33 Minuten, 41 Sekunden", form.lblResultChara.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job20_SlidingPuzzleSolvedInOneMove()
        Dim form As mainForm = Start()
        form.btn7.PerformClick()
        form.btnStartPuzzle.PerformClick()
        Assert.False(form.lblBlackPuzzle.Visible)
        ' Gives the form 150 ms and a round of processed events after the start, before the tiles
        ' are placed by hand.
        Threading.Thread.Sleep(150)
        Application.DoEvents()
        ' Lay places the tiles column by column, 32 pixels apart. Tile 15 ends up at left+96,
        ' top+64 and the gap, tile 16, at left+96, top+96; after the swap, one click on tile 15
        ' solves the puzzle.
        Puzzle.Lay(form, 15)
        Raise(form.pctPuzzle15, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' After the solving click the status shows the time and exactly one move, and the gap tile
        ' 16 becomes visible.
        Assert.Matches("^Geschafft in: \d+ min \d+,\d s" & vbCrLf & "Anzahl Züge: 1$", form.lblStatusPuzzle.Text)
        Assert.True(form.pctPuzzle16.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job22_WindowFoldsTraysAndSavesOnClose()
        Dim form As mainForm = Start()
        ' The folded height is 53 and the unfolded one 382. A wheel turn down (delta -120) unfolds
        ' the window, a double-click followed by the mouse leaving folds it again, and the mouse
        ' entering unfolds it.
        form.btnMinimizeToTop.PerformClick()
        Assert.Equal(53, form.Height)
        Raise(form, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal(382, form.Height)
        Raise(form, "OnDoubleClick", EventArgs.Empty)
        Raise(form, "OnMouseLeave", EventArgs.Empty)
        Assert.Equal(53, form.Height)
        Raise(form, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(382, form.Height)
        ' F9 hides the window to the tray, and the first tray menu item shows it again. Escape
        ' closes and disposes the form, and the ini file and player file are then checked.
        Key(form, Keys.F9)
        Assert.False(form.Visible)
        form.NotifyIcon1.ContextMenu.MenuItems(0).PerformClick()
        Assert.True(form.Visible)
        Key(form, Keys.Escape)
        Assert.True(form.IsDisposed)
        Assert.Contains("Version NPC-Liste=038", Saved("vbfwkr_ini.txt"))
        Assert.StartsWith("[WeltID;Spielername;RasseID;XP;A;V;LP;Kommentar]", Saved("spieler.txt"))
    End Sub

    <Fact>
    Public Sub Job23_NewWorldWrittenIntoCfg()
        Dim form As mainForm = Start()
        ' The first item of the world combo's context menu asks for a name. "Welt 4" must land
        ' after Welt 3 in vbfwkr.cfg, before the blank line and the [Rassen header.
        Using boxes As New Dialogs("OK", "Welt 4")
            form.cboWelt.ContextMenu.MenuItems(0).PerformClick()
        End Using
        Assert.Equal("Welt 4", form.cboWelt.Text)
        form.Close()
        Assert.Contains("Welt+=Welt 3" & vbCrLf & "Welt+=Welt 4" & vbCrLf & vbCrLf & "[Rassen", Saved("vbfwkr.cfg"))
        form = Restart()
        Assert.Equal(4, form.cboWelt.Items.Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub Job24_DoubleClickCopiesResult()
        Dim form As mainForm = Start()
        form.btn1.PerformClick()
        form.cboNPC.Text = "Wolf"
        ' Double-clicking the result label copies its whole text to the clipboard.
        Raise(form.lblResultNPC, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(form.lblResultNPC.Text, ClipText())
        Assert.StartsWith("Du gewinnst den Kampf", ClipText())
        form.Close()
    End Sub

    <Fact>
    Public Sub Job25_TypeAheadSelectsFirstMatch()
        Dim form As mainForm = Start()
        AddPlayer(form, "Bob", "30", "12", "80")
        form.btn1.PerformClick()
        ' With the caret at 0, a typed letter selects the first item starting with it. "r" passes
        ' Dummy-NPC and Hoehlenbaer to reach Riesenspinne, and "b" finds Bob after Dummy-Spieler.
        For Each combo As ComboBox In {form.cboNPC, form.cboSpieler}
            combo.SelectedIndex = 0
            combo.SelectionStart = 0
            Raise(combo, "OnKeyPress", New KeyPressEventArgs(If(combo Is form.cboNPC, "r"c, "b"c)))
        Next
        Assert.Equal({"Riesenspinne", "Bob"}, {form.cboNPC.Text, form.cboSpieler.Text})
        form.Close()
    End Sub

End Class
