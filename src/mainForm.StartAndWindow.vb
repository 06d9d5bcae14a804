' Builds and runs the main window and manages its visibility between the desktop and the tray.
' Main starts the message loop on a new form. The Load handler reads settings, NPCs, own accounts
' and players, then fills combo boxes, tooltips, link targets and the puzzle, and attaches shared
' mouse handlers to grouped controls. blnInitializing stays true for most of loading and is
' cleared before the saved filter and world selections are applied; blnReady is set only after
' that. The remaining handlers minimize to the tray icon, restore from it or its menu, resize by
' wheel or button, add a new world with a placeholder player, and store the chosen race.
Imports System.IO
Imports System.Reflection

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "Helpfiles"

    ''' <summary>
    ''' Creates one ToolTip and registers the hover text of every listed control on it;
    ''' mainForm_Load calls it once, after the combo boxes are filled and before the mouse handlers
    ''' are attached.
    ''' </summary>
    Private Sub setToolTips()

        'ToolTips erstellen
        Dim ToolTip1 As New ToolTip()
        With ToolTip1

            'Optionen einstellen
            .AutoPopDelay = 12000
            ' Delays are in milliseconds: a tip appears after 0.7 s, stays 12 s, and takes 0.5 s
            ' when moving to the next control. ShowAlways shows tips even while the form is not
            ' the active window, which matters when it floats above another application.
            .InitialDelay = 700
            .ReshowDelay = 500
            .ShowAlways = True

            'ToolTip1 mit Text füllen
            .SetToolTip(btn1, "Hier kannst Du Kämpfe gegen NPCs berechnen und die Daten aller NPCs verwalten." & vbCrLf & "Shortcut: F1")
            .SetToolTip(btn2, "Hier kannst Du Kämpfe gegen Spieler berechnen und die Daten aller Spieler verwalten." & vbCrLf & "Shortcut: F2")
            .SetToolTip(btn3, "Hier kannst Du Dir anhand Deiner Daten eine Aka-Kombination empfehlen lassen." & vbCrLf & "Shortcut: F3")
            .SetToolTip(btn4, "Hier kannst Du die Liste der Beobachtung (aus der Zwischenablage) nach XP sortieren lassen." & vbCrLf & "Shortcut: F4")
            .SetToolTip(btn5, "Hier kannst Du verschiedene Einstellungen für den Kampfrechner vornehmen." & vbCrLf & "Shortcut: F5")
            .SetToolTip(btn6, "Hier kannst Du die Lerndauer für Charakterfähigkeiten berechnen" & vbCrLf & "Shortcut: F6")
            .SetToolTip(btn7, "Hier kannst Du das Zauberpuzzle lösen (auch andere Bilder sind möglich)." & vbCrLf & "Shortcut: F7")
            .SetToolTip(btn8, "Hier werden Dir Informationen über dieses Programm angezeigt." & vbCrLf & "Shortcut: F8")
            .SetToolTip(btnMinimize, "Fenster wird minimiert (als Tray-Icon neben der Uhrzeit)" & vbCrLf & "Shortcut: F9")
            .SetToolTip(btnMinimizeToTop, "Hiermit veränderst Du die Fenstergröße (maximiert bzw. nur Titelleiste)." & vbCrLf & "Shortcut: F10")
            .SetToolTip(btnClose, "Das Programm wird beendet - dabei werden alle Daten (Einstellungen," & vbCrLf & "Deine Daten, Spielerdaten, NPC-Daten) gespeichert." & vbCrLf & "Shortcut: F12")

            ' The world selection decides which player and own data are loaded, which is why the
            ' text warns about choosing the right world first.
            .SetToolTip(cboWelt, "Hier kannst Du die FW-Welt auswählen." & vbCrLf & "Deine und die Daten der anderen Spieler werden dabei je nach Welt geladen." & vbCrLf & "Du solltest also immer darauf achten, dass Du die richtige Welt ausgewählt hast.")
            .SetToolTip(txtLP, "Hier stehen Deine LP bei voller Heilung.")
            .SetToolTip(txtA, "Hier steht Deine GESAMT-Angriffsstärke (mit Waffe).")
            .SetToolTip(txtV, "Hier steht Deine GESAMT-Verteidigungsstärke (mit Waffe).")

            .SetToolTip(cboRasse, "Hier wählst Du Deine jetzige Rasse aus." & vbCrLf & "Diese Einstellung hat nur Auswirkung auf die Aka-Berechnung.")
            .SetToolTip(txtAW, "Hier steht die Stärke Deiner Angriffswaffe." & vbCrLf & "Diese Einstellung hat nur Auswirkung auf die Aka-Berechnung.")
            .SetToolTip(txtVW, "Hier steht die Stärke Deiner Verteidigungswaffe." & vbCrLf & "Diese Einstellung hat nur Auswirkung auf die Aka-Berechnung.")
            .SetToolTip(txtXP, "Hier stehen Deine aktuellen XP (Erfahrungspunkte)." & vbCrLf & "Diese Einstellung hat nur Auswirkung auf die Aka-Berechnung.")
            .SetToolTip(txtInt, "Hier steht Deine Intelligenz." & vbCrLf & "Diese Einstellung hat nur Auswirkung auf die Aka-Berechnung.")
            .SetToolTip(chkInnerAka, "Hier kannst Du einstellen, ob Du die Akademie der inneren Macht besucht hast." & vbCrLf & "Diese Einstellung hat nur Auswirkung auf die Aka-Berechnung.")
            .SetToolTip(chk10Angriff, "Hiermit kannst Du eine eventuelle Angriffserhöhung berücksichtigen.")

            ' Only the user-facing steps for filling the clipboard are described here; the parsing
            ' itself happens in the click handler, not in this method.
            .SetToolTip(btnR, "Hier kannst Du Deine Daten aus der Zwischenablage heraus aktualisieren." & vbCrLf & "Kopiere dazu vorher den Text des gesamten rechten, oberen FW-Fensters in die Zwischenablage." & vbCrLf & "(Vorgehensweise: Klick mit der Maus auf deinen Namen -> STRG+A, STRG+C -> dann auf den Button)" & vbCrLf & "Achte bitte darauf, dass Du vorher die richtige Welt ausgewählt hast.")

            .SetToolTip(cboNPC, "Hier kannst Du ein NPC auswählen." & vbCrLf & "Es werden nur die NPCs angezeigt, die dem Filterkriterium (siehe rechts) entsprechen.")
            .SetToolTip(cboNPCLP, "Hier kannst Du die Liste (siehe links) der angezeigten NPCs nach deren LP filtern." & vbCrLf & "Das ist nützlich, wenn Du viele XP hast, weil dann nur noch die stärkeren NPCs angezeigt werden.")
            .SetToolTip(txtNPCOffence, "Hier steht die Angriffsstärke des ausgewählten NPCs.")
            .SetToolTip(txtNPCLP, "Hier stehen die Lebenspunkte des ausgewählten NPCs." & vbCrLf & "Mit den kleinen Buttons drunter, kannst Du die LP reduzieren um bestimmte Schläge/Zauber.")
            .SetToolTip(btnX, "Kampfausgang berechnen lassen")
            .SetToolTip(btnS, "Hiermit speicherst Du die Werte des ausgewählten NPCs." & vbCrLf & "Das ist nur nötig, wenn Du die Werte eines NPCs verändern willst.")
            .SetToolTip(btnU, "Hier kannst Du das ausgewählte NPC umbenennen." & vbCrLf & "Handelt es sich dabei um ein Unique-NPC, sollte der Name mit "" - Unique"" enden.")
            .SetToolTip(btnD, "Hier kannst Du das ausgewählte NPC löschen.")
            .SetToolTip(btnK, "Hier kannst Du - aus einem in die Zwischenablage kopierten - Kampfbericht," & vbCrLf & "ein neues NPC automatisch hinzufügen.")
            .SetToolTip(btnNpcLpS, "Hier kannst Du einen Schlag auf das NPC simulieren." & vbCrLf & "(LP werden nur beim NPC reduziert).")
            ' The percentages and caps in these NPC and player texts are only descriptions;
            ' nothing in this method computes the effects, so a change to a calculation has to be
            ' mirrored here.
            .SetToolTip(btnNpcLpG, "Hier kannst Du eine Gelbsäure auf das NPC anwenden." & vbCrLf & "Das NPC verliert damit 33% seiner aktuellen Lebenspunkte, aber höchstens 50 Lebenspunkte.")
            .SetToolTip(btnNpcLp1, "Hier kannst Du einen Pfeil mit der Armbrust des Donners auf das NPC schießen." & vbCrLf & "Die Armbrust des Donners zieht einem NPC 10% der Lebenspunkte ab.")
            .SetToolTip(btnNpcLp2, "Hier kannst Du einen Pfeil mit der Armbrust des großen Donners auf das NPC schießen." & vbCrLf & "Die Armbrust des großen Donners zieht einem NPC 20% der Lebenspunkte ab.")
            .SetToolTip(btnNpcLp5, "Hier kannst Du einen Pfeil mit der durchschlagenden Armbrust auf das NPC schießen." & vbCrLf & "Die durchschlagende Armbrust zieht einem NPC 50% der Lebenspunkte ab.")
            .SetToolTip(btnNpcLp6, "Hier kannst Du einen Pfeil mit der stark durchschlagenden Armbrust auf das NPC schießen." & vbCrLf & "Die stark durchschlagende Armbrust zieht einem NPC 60% der Lebenspunkte ab.")
            .SetToolTip(btnNpcOrgLp, "Hier kannst Du die vollen Lebenspunkte des NPCs wiederherstellen.")
            .SetToolTip(lblResultNPC, "Hier wird das Ergebnis des Kampfausganges angezeigt." & vbCrLf & "Mit einem Doppelklick auf dieses Feld, kopierst du dessen Text in die Zwischenablage.")
            .SetToolTip(txtNewNPC, "Hier kannst Du den Namen eines neuen NPCs eingeben." & vbCrLf & "Handelt es sich dabei um ein Unique-NPC, hänge an den Namen bitte "" - Unique"" an." & vbCrLf & "Handelt es sich dabei um ein Gruppen-NPC, hänge an den Namen bitte "" - Gruppe"" an.")
            .SetToolTip(btnAddNPC, "Hier kannst Du ein neues NPC manuell zu der Liste hinzufügen (Name siehe links)." & vbCrLf & "Nach dem Hinzufügen, trage bitte die Werte des NPCs ein und klicke auf das Speichernsymbol.")
            .SetToolTip(cboNPCGruppe, "Hier kannst Du den Gruppenbonus auswählen (je Mitglied auf dem Feld +30% Schaden).")

            .SetToolTip(cboSpieler, "Hier kannst Du einen Spieler (Gegner) auswählen.")
            .SetToolTip(cboSpRasse, "Hier kannst Du die Rasse des ausgewählten Spielers festlegen.")
            .SetToolTip(txtSpA, "Hier steht die GESAMT-Angriffsstärke des ausgewählten Spielers.")
            .SetToolTip(txtSpV, "Hier steht die GESAMT-Verteidigungsstärke des ausgewählten Spielers.")
            .SetToolTip(txtSpLP, "Hier stehen die Lebenspunkte des ausgewählten Spielers bei voller Heilung." & vbCrLf & "Mit den kleinen Buttons drunter, kannst Du die LP reduzieren um bestimmte Schläge/Zauber.")
            .SetToolTip(txtSpXP, "Hier stehen die XP (Erfahrungspunkte) des ausgewählten Spielers.")
            .SetToolTip(btnSpLpS, "Hier kannst Du einen Schlag auf den ausgewählten Spieler simulieren." & vbCrLf & "(LP werden nur beim Gegner aber nicht bei Dir reduziert).")
            .SetToolTip(btnSpLpP, "Hier kannst Du dem Spieler Killerbienen schicken." & vbCrLf & "Der Spieler verliert damit 50% seiner aktuellen Lebenspunkte.")
            .SetToolTip(btnSpLpH, "Hier kannst Du einen Hautbrand auf den ausgewählten Spieler anwenden." & vbCrLf & "Der Spieler hat danach nur noch 3/4 seiner Lebenspunkte. Hatte er bereits weniger LP verpufft der Zauber wirkungslos.")
            .SetToolTip(btnSpLpF, "Hier kannst Du einen Feuerball auf den Spieler werfen." & vbCrLf & "Der Feuerball zieht dem Gegner 6 Lebenspunkte ab - aber er kann nicht mehr als 66% seiner Gesamt-LP verlieren.")
            .SetToolTip(btnSpOrgLp, "Hier kannst Du die vollen Lebenspunkte des Spielers wiederherstellen.")
            .SetToolTip(btnY, "Kampfausgang berechnen lassen")
            .SetToolTip(btnZ, "Hier kannst Du die Daten eines Spielers mit einer Sicht der Stärke/Lebens aktualisieren." & vbCrLf & "Kopiere dazu vorher den gesamten Text der Sicht der Stärke/Lebens in die Zwischenablage." & vbCrLf & "Gibt es den Spieler noch nicht in Deiner Liste der ausgewählten Welt, wird er neu angelegt.")
            .SetToolTip(btnN, "Hier kannst Du die Daten eines Spielers aus einem Kampfbericht heraus aktualisieren." & vbCrLf & "Kopiere dazu vorher den gesamten Text des Kampfberichtes in die Zwischenablage." & vbCrLf & "Gibt es den Spieler noch nicht in Deiner Liste der ausgewählten Welt, wird er neu angelegt." & vbCrLf & "Sind seine LP im Kampfbericht niedriger als die bisherigen, werden die LP nicht verändert." & vbCrLf & "Der Kampfbericht wird dabei automatisch gespeichert, wenn die Option (unter F5) aktiviert ist.")
            .SetToolTip(btnM, "Hiermit speicherst Du die Werte des ausgewählten Spielers." & vbCrLf & "Das ist nur nötig, wenn Du die Werte des Spielers manuell verändern willst.")
            .SetToolTip(btnA, "Hier kannst Du den ausgewählten Spieler umbenennen.")
            .SetToolTip(btnL, "Hier kannst Du den ausgewählten Spieler löschen.")
            .SetToolTip(btnP, "Hier kannst Du  Dir das XP Bild des Spielers anzeigen lassen." & vbCrLf & "Die XP Bilder sind ein Service von Helferlein (http://xpbilder.example) - Vielen Dank!")
            .SetToolTip(chkGegnerAngreifer, "Hier kannst Du festlegen, ob der Gegner Angreifer ist.")
            .SetToolTip(lblResultSpieler, "Hier wird das Ergebnis des Kampfausganges angezeigt." & vbCrLf & "Mit einem Doppelklick auf dieses Feld, kopierst du dessen Text in die Zwischenablage.")
            .SetToolTip(txtNewSpieler, "Hier kannst Du den Namen eines neuen Spielers eingeben.")
            .SetToolTip(btnAddSpieler, "Hier kannst Du einen neuen Spieler manuell zur Liste hinzufügen (Name siehe links)." & vbCrLf & "Nach dem Hinzufügen, trage bitte die Werte des Spielers ein und klicke auf das dann sichtbare Speichernsymbol.")
            .SetToolTip(txtComment, "Hier kannst Du einen Kommentar zu dem Spieler eingeben.")
            .SetToolTip(btnErmitteln, "Hier kannst Du Aka-Berechnungen vornehmen lassen.")
            .SetToolTip(lblResultAka1, "Hier werden aus Deinen Daten Deine jetzigen Akas angezeigt." & vbCrLf & "Mit einem Doppelklick auf dieses Feld, kopierst du dessen Text in die Zwischenablage.")
            .SetToolTip(lblResultAka2, "Hier wird für Deine jetzigen XP die empfohlene Aka-Kombination angezeigt." & vbCrLf & "Mit einem Doppelklick auf dieses Feld, kopierst du dessen Text in die Zwischenablage.")
            .SetToolTip(lblResultAka3, "Hier werden vorausschauend Aka-Kombinationen empfohlen." & vbCrLf & "Kleinere Schwankungen sind dabei normal." & vbCrLf & "Bitte beachte, dass dabei nur die obigen und nicht evtl. bessere Waffen herangenommen werden." & vbCrLf & "Mit einem Doppelklick auf dieses Feld, kopierst du dessen Text in die Zwischenablage.")
            .SetToolTip(chkBestAkaOnly, "Ist diese Option ausgewählt, wird bei allen Aka-Berechnungen das verfügbare Akademie-Limit" & vbCrLf & "um evtl. besuchte Intelligenzakas und die Akademie der inneren Macht reduziert.")
            .SetToolTip(cboLPE, "Hiermit kannst Du eine eventuelle LP-Erhöhung berücksichtigen.")

            .SetToolTip(btnInsertLdB, "Hier kannst Du die Liste der Beobachtung aus der Zwichenablage einfügen/aktualisieren.")
            ' btnT copies the text already registered for btnP, so this line must stay after
            ' btnP's SetToolTip; moved earlier, btnT would get no text.
            .SetToolTip(btnT, .GetToolTip(btnP))
            .SetToolTip(chkFieldNames, "Statt Positionsangabe wird der Feldname angezeigt.")
            .SetToolTip(txtClanWar, "Hier kannst Du die Namensliste reinkopieren. (Namen untereinander)" & vbCrLf & "Alle aufgeführten Spieler die online sind, werden dann mit XP und Positionsangabe" & vbCrLf & "bei Klick auf 'Clankrieg' in die Zwischenablage kopiert.")
            .SetToolTip(chkClanWar, "Hiermit kannst Du die Liste der rauszufilternden Spieler editieren.")
            .SetToolTip(btnClanWar, "Alle aufgeführten Spieler die online sind, werden ohne Zeilenumbruch für die Clantele" & vbCrLf & "mit XP und Positionsangabe in die Zwischenablage kopiert." & vbCrLf & "Einfach STRG+V im Chatfenster drücken!")

            .SetToolTip(chkTopMost, "Ist diese Option ausgewählt, wird der Kampfrechner immer im Vordergrund gezeigt." & vbCrLf & "Das ist vorallem dann sinnvoll, wenn Du ihn schnell zugreifbar haben willst," & vbCrLf & "obwohl Du im Browserfenster spielst.")
            .SetToolTip(chkSave, "Ist diese Option ausgewählt, werden Spielerkampfberichte beim Einfügen auch gespeichert." & vbCrLf & "Kampfberichte werden dann im Unterverzeichnis ""Kampfberichte"" als eigene Textdatei abgelegt." & vbCrLf & "Der Aufbau des Namens der Datei ist: ""Welt_Tag_Uhrzeit_Gegner_GegnerXP_gewonnen/verloren.txt"".")
            .SetToolTip(trbTransparency, "Hier kannst Du einstellen, ob und wie stark das Fenster transparent sein soll.")

            .SetToolTip(btnSetStandard, "Hier kannst Du alle Einstellungen auf den Standard zurücksetzen.")

            .SetToolTip(cboBackColor, "Hier kannst Du die Hintergrundfarbe des Fensters verändern.")
            .SetToolTip(cboButtonBackColor, "Hier kannst Du die Hintergrundfarbe der Schaltflächen verändern.")
            .SetToolTip(cboButtonFontColor, "Hier kannst Du die Schriftfarbe verändern (nur bei Buttons und Labels).")
            .SetToolTip(cboBackgroundImage, "Hier kannst Du ein Hintergrundbild für das Fenster wählen." & vbCrLf & "Beachte: Diese Funktion geht leider sehr zu Lasten der Performance (besonders beim Zauberpuzzle).")
            .SetToolTip(cboTransparencyKey, "Hier kannst Du eine Farbe festlegen, welche transparent sein soll.")

            .SetToolTip(cboLT, "Hier kannst Du Deine aktuelle Lerntechnik Stufe auswählen.")
            .SetToolTip(cboChara, "Hier kannst Du die Charakterfähigkeit auswählen, die Du Lernen möchtest.")
            .SetToolTip(txtStufeA, "Hier gib bitte die Startstufe der ausgewählen Charakterfähigkeit ein.")
            .SetToolTip(txtStufeB, "Hier gib bitte die Endstufe der ausgewählen Charakterfähigkeit ein." & vbCrLf & "Bitte beachte, dass das Programm nicht auf die Maximalstufe prüft!")
            .SetToolTip(btnG, "Hier kannst Du die Dauer für das Erlernen berechnen lassen.")
            .SetToolTip(lblResultChara, "Hier wird die Dauer für das Erlernen angezeigt." & vbCrLf & "Mit einem Doppelklick auf dieses Feld, kopierst du dessen Text in die Zwischenablage.")
            .SetToolTip(cbBonus, "Jede Rasse erlernt einige Charakterfähigkeiten 3% schneller." & vbCrLf & "Das kannst Du hiermit einstellen.")

            .SetToolTip(btnStartPuzzle, "Hier kannst Du ein neues, zufällig verwürfeltes Puzzle beginnen.")
            .SetToolTip(btnStopPuzzle, "Hier kannst Du das Lösen des aktuellen Puzzles abbrechen.")
            ' The 128x128 size given here is what the user is told about picture scaling; keep it
            ' in line with the puzzle drawing code if that size changes.
            .SetToolTip(btnSelectBMP, "Hier kannst Du ein anderes Bild zum Lösen auswählen." & vbCrLf & "Ist das ausgewählte Bild nicht im Format 128x128 Pixel, so wird es auf diese Größe gestreckt.")
            .SetToolTip(chkShowPuzzle, "Hier kannst Du das Lösungsbild des Puzzles anzeigen lassen.")
            .SetToolTip(lblPictureBox1, "So muss das Puzzle gelöst aussehen - das 16. Teil fehlt links immer.")
            .SetToolTip(lblBlackPuzzle, "Wenn Du auf ""Start"" klickst, kannst Du hier mit der Maus die Puzzleteile verschieben.")

            .SetToolTip(btnUpdate, "Es sind keine weiteren Updates geplant (aus Zeitgründen).")
        End With

    End Sub

#End Region

    'nur eine Instanz möglich
    Private Shared blnStarted As Boolean
    ''' <summary>
    ''' Windows Forms, the clipboard and common dialogs need a single-threaded apartment, so the
    ''' STAThread attribute on the entry point is required.
    ''' </summary>
    <STAThread()>
    Public Shared Sub Main()
        ' Application.Run blocks until the form is closed, so blnStarted is set only after the
        ' form's message loop has ended.
        If Not blnStarted Then
            ' Visual styles have to be enabled before the first control is created, which happens
            ' in the mainForm constructor passed to Application.Run.
            Application.EnableVisualStyles()
            Application.DoEvents()
            Application.Run(New mainForm())
        End If
        blnStarted = True
    End Sub

    Private Sub mainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays true while data is read and controls are filled, and is cleared only shortly
        ' before the saved selections are applied at the end of this handler.
        blnInitializing = True

        ' A leftover update file is removed at startup. If it is locked or can't be deleted, the
        ' error is swallowed so that startup continues.
        If File.Exists(sUpdate) Then
            Try
                File.Delete(sUpdate)
            Catch ex As Exception
            End Try
        End If
        Try
            ' Kill accepts a wildcard and removes every temp*.png next to the executable. It
            ' raises an error when no file matches, which the empty Catch absorbs, as it does any
            ' failure on a locked file.
            Kill(Path.GetDirectoryName([Assembly].GetExecutingAssembly().Location) + "\temp*.png")
        Catch ex As Exception
        End Try

        'NotifyIcon setzen
        InitializeNotifyIcon()

        'Einstellungen von der CFG holen
        readingCFG(False)

        'Breite und Höhe setzen
        Me.Width = 367 * dblPixelFactor
        ' These run after readingCFG(False), so dblPixelFactor already holds its loaded value
        ' here. The width is a fixed base times the factor, while the height scales the designer
        ' value. Example: with a factor of 1.25 the width becomes 367 * 1.25 = 458.75, stored as
        ' 459 in the integer property.
        Me.Height *= dblPixelFactor

        'NPC aus der Datei holen
        readingNPC()

        'Eigene Accounts lesen
        readingINI()

        'Version anzeigen
        lblInfoVersion.Text = "Lanlevia's Kampfrechner v5.1.2" & NPC_VERSION

        'Spielerdaten holen
        readingPlayers()

        'Lerntechnik ComboBox  füllen
        For i As Integer = 30 To 0 Step -5
            ' Fills cboLPE with 30, 25, 20, 15, 10, 5, 0, which is seven items with the largest
            ' first.
            cboLPE.Items.Add(i)
        Next
        For i As Integer = 50 To 0 Step -1
            ' Fills cboLT with 50 down to 0, which is 51 items, so the item index equals 50 minus
            ' the level.
            cboLT.Items.Add(i)
        Next
        ' Index 0 selects the first item, which is 30 for cboLPE and 50 for cboLT. cboChara and
        ' cboNPCGruppe get no items in this handler, so they depend on designer items; an empty
        ' list would make setting index 0 throw.
        cboLPE.SelectedIndex = 0
        cboLT.SelectedIndex = 0
        cboChara.SelectedIndex = 0
        cboNPCGruppe.SelectedIndex = 0

        'ToolTips setzen
        setToolTips()

        'PMs und Freewar Adresse
        LinklblPNForum.Links.Add(0, 30, "http://203.0.113.25/freewar/forum/privmsg.php?mode=post&u=1000")
        ' Links.Add(start, length, target) makes the first 30 and 34 characters of each label text
        ' clickable and attaches the target address to that range.
        LinklblFreewar.Links.Add(0, 34, "http://www.freewar.de")

        ' The solution picture is taken from the label's designer image and assigned before
        ' DrawPuzzle is called.
        PuzzleBitmap = lblPictureBox1.Image

        'Puzzle zeichnen
        DrawPuzzle()

        'Events aller Labels und Panels zuweisen

        For Each ctrl As Control In Controls
            ' Only direct children of the form are visited. Each of them gets the shared
            ' MouseEnter handler.
            AddHandler ctrl.MouseEnter, AddressOf Dyn_OnMouseEnter
            'alle Panels auf die das "move window visual feedback" funktioniert
            If ctrl.Name.StartsWith("grp") Then
                AddHandler ctrl.MouseDown, AddressOf Dyn_OnMouseDown
                AddHandler ctrl.MouseUp, AddressOf Dyn_OnMouseUp
                AddHandler ctrl.MouseMove, AddressOf Dyn_OnMouseMove
                'alle Label die auf das "move window visual feedback" funktionieren
                For Each subCtrl As Control In ctrl.Controls
                    AddHandler subCtrl.MouseEnter, AddressOf Dyn_OnMouseEnter
                    ' Labels named "lbl..." or "Label..." inside a grp panel take part in dragging
                    ' too, so pressing on them behaves like pressing on the panel.
                    If subCtrl.Name.StartsWith("lbl") Or subCtrl.Name.StartsWith("Label") Then
                        AddHandler subCtrl.MouseDown, AddressOf Dyn_OnMouseDown
                        AddHandler subCtrl.MouseUp, AddressOf Dyn_OnMouseUp
                        AddHandler subCtrl.MouseMove, AddressOf Dyn_OnMouseMove
                        ' Result labels also match the "lbl" prefix above, so they get the drag
                        ' handlers as well as a DoubleClick handler, which the tooltips describe
                        ' as copying the label text.
                        If subCtrl.Name.StartsWith("lblResult") Then
                            AddHandler subCtrl.DoubleClick, AddressOf Dyn_OnDoubleClick
                        End If
                    End If
                Next
            End If
        Next

        'Allgemeine npcs sortieren
        SortNPC()

        ' Cleared before SetContent and the two saved selections below, so the
        ' SelectedIndexChanged events they raise see the flag as false.
        blnInitializing = False

        SetContent(8)

        ' The NPC filter is restored before the world. Either saved index must be valid for its
        ' combo box (0 to Count - 1, or -1), otherwise the assignment throws.
        cboNPCLP.SelectedIndex = intInitCboNPCFilt
        cboWelt.SelectedIndex = intInitCboWelt

        ' Set only after every load step has finished, as the last state change of loading.
        blnReady = True

        ' Enforce focus and display.
        Me.BringToFront()
        ' KeyPreview routes key presses to the form before the focused control, so form-level key
        ' handling, such as the function-key shortcuts named in the tooltips, also works while a
        ' text box has focus.
        KeyPreview = True
        Application.DoEvents()
        ' Pending messages are processed first, then the native ShowWindow restore call brings the
        ' window up in case it started hidden or minimized.
        ShowWindow(Me.Handle, SW_RESTORE)
    End Sub

    ''' <summary>
    ''' The wheel passes its Delta, which is usually +120 or -120 for one notch, while the title-bar
    ''' button passes 0; ChangeWindowSize tells the two callers apart by that value.
    ''' </summary>
    Private Sub mainForm_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        'Fenstergröße ändern
        ChangeWindowSize(e.Delta, False)
    End Sub

    Private Sub btnMinimizeToTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimizeToTop.Click
        'Fenstergröße ändern
        ChangeWindowSize(0, False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        ' Hiding first and then minimizing leaves only the tray icon. The SizeChanged handler
        ' below also removes the taskbar entry, so the tray icon or its menu is the way back.
        Visible = False
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub mainForm_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Every minimize, including one started by the system, takes the window out of the
        ' taskbar; restoring never sets ShowInTaskbar back to true.
        If WindowState = FormWindowState.Minimized Then ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if it is attached to the tray menu item elsewhere
    ''' with AddHandler.
    ''' </summary>
    Private Sub MenuItemWelt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' TopMost is turned off while the input box is open so that the dialog isn't hidden behind
        ' the form, and it is restored to its earlier value afterwards.
        Dim tempStore As Boolean = TopMost
        If tempStore Then
            TopMost = False
        End If
        Dim dialogueAnswer As Object = InputBox("Name der neuen Welt:", "Neue Welt hinzufügen", "Welt x")
        If tempStore Then
            TopMost = True
        End If

        ' Cancel or an empty name adds nothing, and the list is capped at 20 worlds. The operator
        ' is a non-short-circuit And, so both conditions are always evaluated.
        If Not dialogueAnswer = "" And cboWelt.Items.Count < 20 Then

            cboWelt.Items.Add(dialogueAnswer)
            ' The new world's index is used for the arrays that run in parallel with the cboWelt
            ' items. Example: with 3 worlds the count becomes 4 after the add, so i = 3 and
            ' arrSpieler and arrMe are grown to indices 0 through 3.
            Dim i As Integer = cboWelt.Items.Count - 1

            'Spieleradden bereitstellen
            ReDim Preserve arrSpieler(i)
            ReDim arrSpieler(i)(0)
            ' The new world starts with one placeholder player, so its player list is never empty.
            With arrSpieler(i)(0)
                .V = 2
                .LP = 15
                .A = 5
                .XP = 10
                .Name = "Dummy-Spieler"
                .intRasse = 0
            End With

            ' arrMe must grow together with arrSpieler; otherwise selecting the new world below
            ' would index past the end of arrMe.
            ReDim Preserve arrMe(i)
            'neue Welt auswählen
            cboWelt.SelectedIndex = i
            'Datei löschen und neue erstellen

            savingWelt()
        End If
    End Sub

    ''' <summary>
    ''' Restores the window from the tray menu the same way a left click on the tray icon does, but
    ''' without the error guard around the native call. ShowInTaskbar stays false.
    ''' </summary>
    Private Sub MenuItemTray1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        WindowState = FormWindowState.Normal
        ShowInTaskbar = False
        Visible = True
        Me.BringToFront()
        ShowWindow(Me.Handle, SW_RESTORE)
    End Sub

    Private Sub MenuItemTray2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown

        ' A left click restores the window only while it is minimized. Errors from the native
        ' restore call are ignored, and Exit Sub keeps this click out of the right-button branch
        ' below.
        If Me.WindowState = FormWindowState.Minimized And e.Button = Windows.Forms.MouseButtons.Left Then
            WindowState = FormWindowState.Normal
            ShowInTaskbar = False
            Visible = True
            Me.BringToFront()
            On Error Resume Next
            ShowWindow(Me.Handle, SW_RESTORE)
            On Error GoTo 0
            Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            'Fenster immer im Vordergrund anzeigen
            Me.BringToFront()
            ' Toggling TopMost twice leaves its value as it was, but each assignment re-applies
            ' the window's z-order, which together with BringToFront raises the window above
            ' others.
            TopMost = Not TopMost
            TopMost = Not TopMost
        End If
    End Sub


    Private Sub btnSelectPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(TransparencyKey.ToString)
    End Sub

    Private Sub cboRasse_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRasse.SelectedIndexChanged
        ' Stores the race index in the own-data entry of the currently selected world, then reruns
        ' the academy calculation through its button. cboWelt must have a selection here, because
        ' an index of -1 would throw.
        arrMe(cboWelt.SelectedIndex).Rasse = cboRasse.SelectedIndex
        btnErmitteln.PerformClick()
    End Sub

End Class
