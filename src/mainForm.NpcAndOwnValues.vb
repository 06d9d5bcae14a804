' Handles the NPC and own-character parts of the main form. It reads the player's stats and an
' NPC's fight values from text copied to the clipboard, keeps the NPC list arrNPC and the
' combo-box-indexed list arrNPCFilter in step, and keeps the edited own stats in arrMe and the
' player lists in arrSpieler, both indexed by cboWelt.SelectedIndex. Most stat fields follow one
' pattern: Validating replaces the text with CheckNO's result, Validated writes it into arrMe, and
' TextChanged calls ResetlblResult. Several handlers chain through PerformClick and the flag
' blnAddFromK, so the order of those calls matters.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private Const MIN_HEIGHT As Integer = 41

#Region "Windows Form Designer generated code"

#End Region

#Region "Variables"
#End Region

#Region "NPC Calculations etc."

    Private Sub cboNPC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNPC.SelectedIndexChanged

        ' cboNPC's item positions match the entries of arrNPCFilter, so the selected index reads
        ' the NPC's values directly from that array.
        Dim index As Integer = cboNPC.SelectedIndex

        txtNPCOffence.Text = arrNPCFilter(index).lngOffence
        txtNPCLP.Text = arrNPCFilter(index).lngLP
        CalculateFight()
    End Sub

    Private Sub btnR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR.Click
        Dim i, p1, p2, i_Welt As Integer
        Dim text As System.Windows.Forms.IDataObject = If(Clipboard.GetDataObject, New DataObject)
        If (text.GetDataPresent(DataFormats.Text)) Then
            ' Twelve characters are appended so the fixed-length Substring windows below still
            ' have text to read when a label sits near the end of the pasted text.
            Dim splitText As String = text.GetData(DataFormats.Text).ToString & "iiiiiiiiiiii"
            If InStr(splitText, "Geld:") = 0 Then Return
            'wir nehmen den Text des rechten oberen FW-Fensters aus der Zwischenablage,
            'um zu prüfen, ob er die aktuellen Charakterwerte enthält.
            ' Soeben läuft ein Kampf.
            ' Merlows Oase (Erfahrung: 0 / Erfahrungsstufe: 1)
            ' Stärke: 10 (5)
            ' Geschick: 10 (5)
            ' Konstitution: 10 (5)
            ' Intelligenz: 10 (5)
            ' Lebenspunkte: (50 / 50)
            ' Inventarbelegung: (0 / 10)
            ' Gewicht: 60 / 1000
            ' Geld: 10
            ' Alarmstufe: (Rot)
            ' Rüstung: (Arm: nichts) (Kopf: nichts) (Ohren: nichts) (Nase: nichts)
            ' Ausrüstung: (Beine: nichts) (Fuesse: nichts) (Taschen: nichts) (Handgelenk-links: nichts) (Handgelenk-rechts: nichts)
            ' Waffen: (Waffe-links: kleines Amulett) (Waffe-rechts: nichts)
            ' Kopfbedeckung: (Mütze)
            ' Inventar: () (frisches Brot zum Reinbeissen) (kleines Amulett) (leerer 20l Kanister)
            ' Derzeitige Werte:
            ' Lebenspunkte: 50
            ' Angriffsstärke: 10
            ' Sternendrehung: 25 Grad, kein Wind im Segel, 0 / 4
            ' Verteidigungsstärke: 20
            ' Geschwindigkeit: 10
            ' Geschick: 10
            ' Intelligenz: 10
            ' Spezialfähigkeiten:
            ' Bewege feste Gegenstände mit deinen geistigen Fähigkeiten

            ' zunächst erfassen wir die Anzahl der EP
            i_Welt = cboWelt.SelectedIndex
            ' InStr is 1-based and Substring is 0-based, so the value after a label of length L
            ' starts at p1 + L - 1. "(Erfahrung: " has 12 characters, which gives p1 + 11.
            p1 = InStr(splitText, "(Erfahrung: ")
            If p1 > 0 Then
                ' A 7-character window is passed to CheckNO, so surrounding text such as " / Erf"
                ' also lands in it.
                i = CheckNO(splitText.Substring(p1 + 11, 7))
                txtXP.Text = i
                arrMe(i_Welt).XP = i

            Else
                ' A missing experience label is treated as the wrong text having been copied, and
                ' nothing is read.
                MsgBox("Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & _
                      "rechten oberen FW-Fensters in die Zwischenablage.", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' nun die LP
            p1 = InStr(splitText, "Lebenspunkte: (")
            ' This label only matches the first block with the parenthesised pair, not the later
            ' "Lebenspunkte: 50" line. The value taken is the number after the slash.
            If p1 > 0 Then
                p2 = InStr(splitText.Substring(p1, 22), "/")
                ' p2 is the 1-based offset of "/" inside the 22-character window that starts at
                ' p1, so p1 + p2 is the index just past the slash. For "Lebenspunkte: (50 / 50)"
                ' the trimmed window begins with the second 50.
                i = CheckNO(splitText.Substring(p1 + p2, 6).Trim)
                txtLP.Text = i
                arrMe(i_Welt).LP = i
            End If

            'Angriffsstärke
            p1 = InStr(splitText, "Angriffsstärke: ")
            If p1 > 0 Then
                ' "Angriffsstärke: " has 16 characters, so the value starts at p1 + 15. If the
                ' label is absent, i keeps whatever it last held.
                i = CheckNO(splitText.Substring(p1 + 15, 7))
            End If

            ' Angriffswaffe evaluieren
            p1 = InStr(splitText, "Angriffswaffe: keine")
            ' With no attack weapon, the base strength is stored as A and the weapon bonus AW is
            ' 0.
            If p1 > 0 Then
                txtA.Text = i
                txtAW.Text = 0
                arrMe(i_Welt).A = i
                arrMe(i_Welt).AW = 0
            Else

                ' Falls nicht, suchen wir nach "durch Waffe"
                p1 = InStr(splitText, "(durch Waffe)")
                If p1 > 0 Then
                    ' The four characters ending with the "(" of "(durch Waffe)" hold the weapon
                    ' bonus. For "+5 (durch Waffe)" the window is "+5 (". The stored A is the base
                    ' value plus this bonus.
                    p2 = CheckNO(splitText.Substring(p1 - 4, 4))
                    txtAW.Text = p2
                    txtA.Text = i + p2
                    arrMe(i_Welt).AW = p2
                    arrMe(i_Welt).A = i + p2
                Else
                    txtA.Text = i
                    txtAW.Text = 0
                    arrMe(i_Welt).A = i
                    arrMe(i_Welt).AW = 0
                End If
            End If

            ' nun die Verteidigungsstärke
            p1 = InStr(splitText, "Verteidigungsstärke: ")
            If p1 > 0 Then
                ' "Verteidigungsstärke: " has 21 characters, so the value starts at p1 + 20.
                i = CheckNO(splitText.Substring(p1 + 20, 7))
            End If

            ' Verteidigungsstärke evaluieren
            p1 = InStr(splitText, "Verteidigungswaffe: keine")
            If p1 > 0 Then
                txtV.Text = i
                txtVW.Text = 0
                arrMe(i_Welt).V = i
                arrMe(i_Welt).VW = 0
            Else

                ' The label position is shifted by the number of digits in the strength just read.
                ' With the +21 below, the window skips the label, the number and one separator,
                ' and reads the next four characters as the defence-weapon bonus.
                p1 = InStr(splitText, "Verteidigungsstärke: ") + i.ToString.Length
                p2 = CheckNO(splitText.Substring(p1 + 21, 4))
                txtVW.Text = p2
                txtV.Text = i + p2
                arrMe(i_Welt).VW = p2
                arrMe(i_Welt).V = i + p2
            End If

            'Int.
            p1 = InStr(splitText, "Intelligenz: ")
            If p1 > 0 Then
                ' InStr finds the first "Intelligenz: ", which is the attribute line near the top,
                ' not the one under "Derzeitige Werte". "Intelligenz: " has 13 characters, so the
                ' value starts at p1 + 12.
                i = CheckNO(splitText.Substring(p1 + 12, 7))
                txtInt.Text = i
                arrMe(i_Welt).I = i
            End If

            ' Spezialfähigkeiten
            p1 = InStr(splitText, "Spezialfähigkeit")
            If p1 > 0 Then
                ' The checkbox is only ever set here, never cleared, so an earlier checked state
                ' survives a paste without special abilities.
                chkInnerAka.Checked = True
            End If
            ' Both recalculations run after all fields and arrMe entries are written, so they see
            ' the new values.
            CalculateFight()
            btnErmitteln.PerformClick()
        Else
            MsgBox("In der Zwischenablage befindet sich kein Text!" & vbCrLf & vbCrLf & _
                   "Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & _
                   "rechten oberen FW-Fensters in die Zwischenablage.", MsgBoxStyle.Information)
        End If
    End Sub


    Private Sub btnD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnD.Click
        ' Index 0 is excluded here and by the loop starting at 1, so the first entry can't be
        ' deleted.
        If cboNPC.SelectedIndex <= 0 Then Return
        Dim strCurrentNPC As String = cboNPC.Text
        If MsgBox("Willst Du wirklich das NPC """ & strCurrentNPC & """ löschen?", _
                  MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "NPC löschen?") <> MsgBoxResult.Yes Then Return
        ' The match is by name. Every later entry is copied one slot down field by field, then
        ' ReDim Preserve drops the now-duplicate last slot.
        For y As Integer = 1 To UBound(arrNPC) Step 1
            If strCurrentNPC = arrNPC(y).strName Then
                For x As Integer = y To UBound(arrNPC) - 1 Step 1
                    Dim z As Integer = x + 1
                    arrNPC(x).strName = arrNPC(z).strName
                    arrNPC(x).lngDefence = arrNPC(z).lngDefence
                    arrNPC(x).lngLP = arrNPC(z).lngLP
                    arrNPC(x).lngOffence = arrNPC(z).lngOffence
                Next x
                ReDim Preserve arrNPC(UBound(arrNPC) - 1)
                Exit For
            Else
                If y = UBound(arrNPC) Then
                    Exit For
                End If
            End If
        Next y
        ' The combo box is refilled because the array it shows has shrunk.
        fillcboNPC()
    End Sub

    Private Sub btnU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnU.Click
        If cboNPC.SelectedIndex <= 0 Then Return
        Dim strNPC As String = cboNPC.Text
        Dim strNeuNPC
        Dim blnTop As Boolean
        Dim y, indexNPC As Integer
        ' TopMost is switched off while the InputBox is shown and then restored, so the dialog
        ' isn't hidden behind the form.
        blnTop = TopMost
        If blnTop Then TopMost = False
        strNeuNPC = InputBox("NPC """ & strNPC & """ umbenennen:", _
                                       "NPC umbenennen", strNPC)
        If blnTop Then TopMost = True

        strNeuNPC = CheckStr(strNeuNPC)
        ' An unchanged or empty result after CheckStr means nothing to do.
        If strNeuNPC <> strNPC And strNeuNPC <> "" Then
            ' One pass both rejects a name that already exists and finds the index of the entry
            ' being renamed.
            For y = 0 To UBound(arrNPC) Step 1
                If arrNPC(y).strName = strNeuNPC Then
                    MsgBox(strNeuNPC & " existiert bereits in der Liste!", MsgBoxStyle.Exclamation)
                    Return
                ElseIf arrNPC(y).strName = strNPC Then
                    indexNPC = y
                End If
            Next y
            arrNPC(indexNPC).strName = strNeuNPC
            ' Renaming can change the sort position, so the list is re-sorted before the combo box
            ' is pointed at the new name.
            SortNPC()
            cboNPC.Text = strNeuNPC
        End If
    End Sub

    Private Sub btnAddNPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNPC.Click
        Dim strName As String
        Dim x2, x1 As Integer
        strName = txtNewNPC.Text
        ' An empty name and a duplicate both leave txtNewNPC unchanged, while success clears it.
        ' btnK_Click uses this to tell whether the add worked.
        If strName = "" Then Return ' make sure that something's entered
        For x1 = 0 To UBound(arrNPC) Step 1
            If arrNPC(x1).strName = strName Then
                MsgBox(strName & " existiert bereits in der Liste!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next x1
        x2 = UBound(arrNPC)
        ' The array grows by one and the new NPC gets placeholder values (defence 0, LP 1, offence
        ' 1) until real values are saved.
        ReDim Preserve arrNPC(x2 + 1)
        x1 = x2 + 1
        arrNPC(x1).strName = strName
        arrNPC(x1).lngDefence = 0
        arrNPC(x1).lngLP = 1
        arrNPC(x1).lngOffence = 1
        SortNPC()
        cboNPCLP.SelectedIndex = 0
        ' Setting the text selects the new NPC in the combo box, which btnS_Click relies on when
        ' btnK chains into it.
        cboNPC.Text = strName

        txtNewNPC.Text = ""
        txtNPCOffence.Focus()

    End Sub

    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        Dim strCurrentNPC As String
        Dim x1 As Integer
        ' Index 0 is never written back.
        If cboNPC.SelectedIndex = 0 Then Return
        strCurrentNPC = cboNPC.Text
        ' blnAddFromK is set only by btnK_Click, so the confirmation dialog appears only when the
        ' user clicks save directly.
        If blnAddFromK = False Then
            If MsgBox("Willst Du wirklich die Werte des NPC """ & strCurrentNPC & """" & vbCrLf & _
                      "in der Datenbank auf A=" & txtNPCOffence.Text & "  LP=" & txtNPCLP.Text & " verändern?", _
                      MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Veränderte Werte speichern?") <> MsgBoxResult.Yes Then Return
        End If
        For x1 = 0 To UBound(arrNPC) Step 1
            If arrNPC(x1).strName = strCurrentNPC Then
                ' The text is implicitly converted to the numeric fields. Both arrNPC, found by
                ' name, and arrNPCFilter, found by combo index, are updated so they stay
                ' consistent.
                arrNPC(x1).lngLP = txtNPCLP.Text
                arrNPC(x1).lngOffence = txtNPCOffence.Text
                arrNPCFilter(cboNPC.SelectedIndex).lngOffence = txtNPCOffence.Text
                arrNPCFilter(cboNPC.SelectedIndex).lngLP = txtNPCLP.Text
                Exit For
            End If
        Next x1
    End Sub

    Private Sub txtXP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtXP.Validating
        With txtXP
            ' CheckNO is compared with the current text, and the text is replaced only when they
            ' differ. Validating runs before Validated, so arrMe receives the replaced text.
            If .Text <> CheckNO(.Text) Then .Text = CheckNO(.Text)
        End With
    End Sub
    Private Sub txtAW_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAW.Validating
        With txtAW
            If .Text <> CheckNO(.Text) Then .Text = CheckNO(.Text)
        End With
    End Sub
    Private Sub txtVW_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtVW.Validating
        With txtVW
            If .Text <> CheckNO(.Text) Then .Text = CheckNO(.Text)
        End With
    End Sub
    Private Sub txtNewNPC_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewNPC.Validating
        ' Names are passed through CheckStr before btnAddNPC_Click compares them with the list.
        txtNewNPC.Text = CheckStr(txtNewNPC.Text)
    End Sub

    Private Sub btnK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnK.Click
        Dim start, start1, start2 As Integer
        Dim text As System.Windows.Forms.IDataObject = If(Clipboard.GetDataObject, New DataObject)
        If (text.GetDataPresent(DataFormats.Text)) Then
            Dim Kampfwerte As String = text.GetData(DataFormats.Text).ToString
            ' Text containing "Gegner Verteidigungswaffe:" is ignored without a message.
            If InStr(Kampfwerte, "Gegner Verteidigungswaffe:") > 0 Then Exit Sub
            'Kampfwerte einlesen
            start2 = InStr(Kampfwerte, "Gegner Angriffsstärke (inklusive Waffen): ")
            start1 = InStr(Kampfwerte, "Gegner Name: ")
            'Name des NPC
            If start1 > 0 And start2 > 0 Then
                ' "Gegner Name: " has 13 characters, so the name starts at start1 + 12 and ends
                ' just before the attack label. For example, with start1 = 1 and start2 = 30 the
                ' name starts at index 13 with length 16.
                txtNewNPC.Text = CheckStr(Kampfwerte.Substring(start1 + 12, start2 - start1 - 13))
                ' The NPC is added through the button handler. An emptied text box afterwards
                ' means it was added and is now selected.
                btnAddNPC.PerformClick()
                If txtNewNPC.Text = "" Then
                    start = InStr(Kampfwerte, "Gegner Lebenspunkte vor dem Angriff: ")
                    Try
                        ' The LP label has 37 characters and the attack label 42, hence the
                        ' offsets 36 and 41. A report cut off before these 8-character windows
                        ' makes Substring throw, and the catch reports it.
                        If start > 0 Then txtNPCLP.Text = CheckNO(Kampfwerte.Substring(start + 36, 8))
                        txtNPCOffence.Text = CheckNO(Kampfwerte.Substring(start2 + 41, 8))
                    Catch ex As Exception
                        MsgBox("Kampfbericht wurde nicht vollständig kopiert!", MsgBoxStyle.Exclamation)
                        Return
                    End Try
                    ' The flag lets btnS save the parsed values without asking, and it is reset
                    ' straight after.
                    blnAddFromK = True
                    btnS.PerformClick()
                    blnAddFromK = False
                    CalculateFight()
                    lblResultNPC.Focus()
                Else
                    ' The add failed, for example because the name is a duplicate, so the field is
                    ' cleared without saving.
                    txtNewNPC.Text = ""
                End If
            Else
                MsgBox("Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & _
                       "Kampfberichtes des neuen NPCs in die Zwischenablage.", MsgBoxStyle.Information, _
                       "Neues NPC aus einem Kampfbericht hinzufügen")
            End If
        Else
            MsgBox("In der Zwischenablage befindet sich kein Text!" & vbCrLf & vbCrLf & _
                   "Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & _
                   "Kampfberichtes des neuen NPCs in die Zwischenablage.", MsgBoxStyle.Information, _
                   "Neues NPC aus einem Kampfbericht hinzufügen")
        End If
    End Sub
    Private Sub txtLP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLP.TextChanged
        ResetlblResult()
    End Sub
    Private Sub txtA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.TextChanged
        ResetlblResult()
    End Sub
    Private Sub txtV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtV.TextChanged
        ResetlblResult()
    End Sub
    Private Sub txtXP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXP.TextChanged
        ResetlblResult()
    End Sub
    Private Sub txtAW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAW.TextChanged
        ResetlblResult()
    End Sub
    Private Sub txtVW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVW.TextChanged
        ResetlblResult()
    End Sub

    Private Sub btnCalcNPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtNPCOffence_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNPCOffence.TextChanged
        ResetlblResult()
    End Sub
    Private Sub txtNPCLP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNPCLP.TextChanged
        ResetlblResult()
    End Sub


    Private Sub txtLP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLP.Validated
        ' Validated runs after the Validating handler has passed the text through CheckNO. The
        ' value is stored for the world currently selected.
        arrMe(cboWelt.SelectedIndex).LP = txtLP.Text
    End Sub

    Private Sub txtA_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtA.Validated
        arrMe(cboWelt.SelectedIndex).A = txtA.Text
    End Sub
    Private Sub txtV_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtV.Validated
        arrMe(cboWelt.SelectedIndex).V = txtV.Text
    End Sub
    Private Sub txtXP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXP.Validated
        arrMe(cboWelt.SelectedIndex).XP = txtXP.Text
    End Sub
    Private Sub txtAW_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAW.Validated
        arrMe(cboWelt.SelectedIndex).AW = txtAW.Text
    End Sub
    Private Sub txtVW_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVW.Validated
        arrMe(cboWelt.SelectedIndex).VW = txtVW.Text
    End Sub

    Private Sub cboWelt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWelt.SelectedIndexChanged
        ' This runs during initialisation before arrMe is ready, so it returns early.
        If blnInitializing Then Return
        Dim i_Welt As Integer
        i_Welt = cboWelt.SelectedIndex
        ' A stored race index is clamped into the item range. For example, -1 becomes 0, and 9
        ' with 5 items becomes 4.
        cboRasse.SelectedIndex = Math.Min(Math.Max(arrMe(i_Welt).Rasse, 0), cboRasse.Items.Count - 1)
        txtLP.Text = arrMe(i_Welt).LP
        txtA.Text = arrMe(i_Welt).A
        txtV.Text = arrMe(i_Welt).V
        txtXP.Text = arrMe(i_Welt).XP
        txtAW.Text = arrMe(i_Welt).AW
        txtVW.Text = arrMe(i_Welt).VW
        txtInt.Text = arrMe(i_Welt).I
        chkInnerAka.Checked = arrMe(i_Welt).Inner
        ' The player list is re-sorted for the new world and the first entry selected, which loads
        ' that player's fields through cboSpieler_SelectedIndexChanged.
        SortSpieler()
        cboSpieler.SelectedIndex = 0
        CalculateFight()
        CalculateFightPlayer()
    End Sub
    Private Sub txtInt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtInt.Validating
        With txtInt
            If .Text <> CheckNO(.Text) Then .Text = CheckNO(.Text)
        End With
    End Sub
    Private Sub txtInt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInt.Validated
        arrMe(cboWelt.SelectedIndex).I = txtInt.Text
    End Sub
    Private Sub chkInnerAka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInnerAka.CheckedChanged
        If blnInitializing Then Return
        arrMe(cboWelt.SelectedIndex).Inner = chkInnerAka.Checked

        ' Recalculation is triggered only once blnReady is set.
        If blnReady Then btnErmitteln.PerformClick()

    End Sub

    Private Sub btnErmitteln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErmitteln.Click

        ' CalculateAkas runs once for each value in a fixed ascending series, always with 0 as the
        ' second argument.
        CalculateAkas(0, 0)
        CalculateAkas(0.25, 0)
        CalculateAkas(0.5, 0)
        CalculateAkas(1.0, 0)
        CalculateAkas(2.75, 0)
        CalculateAkas(5.1, 0)
        CalculateAkas(7.5, 0)
        CalculateAkas(10.0, 0)
        CalculateAkas(25.0, 0)
        CalculateAkas(50.0, 0)


    End Sub
    Private Sub chkBestAkaOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBestAkaOnly.CheckedChanged
        btnErmitteln.PerformClick()
    End Sub
    Private Sub txtInt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInt.TextChanged
        ResetlblResult()
    End Sub

    Private Sub btnNpcLpG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcLpG.Click
        Dim i_NPCLP As Integer = txtNPCLP.Text
        ' About a third is taken off, capped at 50. Once the Abrunden result exceeds 50 the cap
        ' applies, so 300 LP drops to 250.
        i_NPCLP -= Math.Min(Abrunden(0.33 * i_NPCLP), 50)
        txtNPCLP.Text = CStr(i_NPCLP)
        CalculateFight()
    End Sub

    Private Sub btnNpcOrgLp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcOrgLp.Click
        ' The original LP is restored from arrNPCFilter at the selected combo index.
        txtNPCLP.Text = arrNPCFilter(cboNPC.SelectedIndex).lngLP
        CalculateFight()
    End Sub

    Private Sub btnNpcLpS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcLpS.Click
        ' The player's hit applies only if the NPC's offence is below the player's LP plus
        ' defence. The NPC loses the player's A and is floored at 0, so 30 LP with A = 12 gives
        ' 18, and 10 LP with A = 12 gives 0.
        If CInt(txtNPCOffence.Text) < (CInt(txtLP.Text) + CInt(txtV.Text)) Then
            txtNPCLP.Text = Math.Max(CInt(txtNPCLP.Text) - CInt(txtA.Text), 0)
        Else
            MsgBox("Du stirbst bei einem Schlag!", MsgBoxStyle.Information)
        End If
        CalculateFight()
    End Sub

    Private Sub btnNPCCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        CalculateFight()
    End Sub
    Private Sub mainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                btn4.PerformClick()
                Exit Select
            ' Keys.F1 has the value 112, so subtracting 111 passes 1–3 for F1–F3 and 5–8 for
            ' F5–F8. F4 is handled separately above.
            Case Keys.F1 To Keys.F3, Keys.F5 To Keys.F8
                SetContent(e.KeyCode - 111)
                Exit Select
            Case Keys.F9
                btnMinimize.PerformClick()
                Exit Select
            Case Keys.F10
                btnMinimizeToTop.PerformClick()
                Exit Select
            Case Keys.F12
                btnClose.PerformClick()
                Exit Select
            Case Keys.Escape
                Me.Close()
                Exit Select
        End Select
    End Sub

#End Region
#Region "Mitspieler Berechnungen"
    Private Sub cboSpieler_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSpieler.SelectedIndexChanged
        Dim i_Player, i_Welt As Integer
        i_Player = cboSpieler.SelectedIndex
        i_Welt = cboWelt.SelectedIndex
        ' arrSpieler holds one player array per world, so both the world index and the player
        ' index are needed.
        txtSpA.Text = arrSpieler(i_Welt)(i_Player).A
        txtSpV.Text = arrSpieler(i_Welt)(i_Player).V
        txtSpLP.Text = arrSpieler(i_Welt)(i_Player).LP
        txtSpXP.Text = arrSpieler(i_Welt)(i_Player).XP
        txtComment.Text = arrSpieler(i_Welt)(i_Player).strComment
        cboSpRasse.SelectedIndex = arrSpieler(i_Welt)(i_Player).intRasse
        btnM.Visible = False
        CalculateFightPlayer()
    End Sub

    Private Sub btnSpLpP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpLpP.Click
        ' The text is converted implicitly to Integer, then halved through Abrunden.
        Dim i_LP As Integer = txtSpLP.Text
        i_LP = Abrunden(0.5 * i_LP)
        txtSpLP.Text = CStr(i_LP)
        Call CalculateFightPlayer()
    End Sub

    Private Sub btnSpLpH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpLpH.Click
        ' The base is the stored LP, not the displayed value. 75% of it is shown only if it is
        ' lower than the current text, so 100 stored and 40 shown stays 40.
        Dim i_LP As Integer = arrSpieler(cboWelt.SelectedIndex)(cboSpieler.SelectedIndex).LP
        i_LP = Abrunden(0.75 * i_LP)
        txtSpLP.Text = CStr(Math.Min(i_LP, CInt(txtSpLP.Text)))
        CalculateFightPlayer()
    End Sub

    Private Sub btnA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnA.Click
        Dim strPlayer As String
        Dim strNewPlayer, indexWelt
        Dim blnTop As Boolean
        Dim y, indexSpieler As Integer
        ' Index 0 can't be renamed, matching btnU_Click for NPCs.
        If cboSpieler.SelectedIndex <= 0 Then Return
        indexWelt = cboWelt.SelectedIndex
        strPlayer = cboSpieler.Text
        blnTop = TopMost
        If blnTop Then TopMost = False
        strNewPlayer = InputBox("Spieler """ & strPlayer & """ umbenennen:", _
                                       "Spieler umbenennen", strPlayer)
        If blnTop Then TopMost = True

        strNewPlayer = CheckStr(strNewPlayer)
        If strNewPlayer <> strPlayer And strNewPlayer <> "" Then
            ' Only the current world's player list is searched, so the same name may exist in
            ' other worlds.
            For y = 0 To UBound(arrSpieler(indexWelt))
                If arrSpieler(indexWelt)(y).Name = strNewPlayer Then
                    MsgBox(strNewPlayer & " existiert bereits in der Liste!", MsgBoxStyle.Exclamation)
                    Return
                ElseIf arrSpieler(indexWelt)(y).Name = strPlayer Then
                    indexSpieler = y
                End If
            Next y
            arrSpieler(indexWelt)(indexSpieler).Name = strNewPlayer
            ' Sorting is done before setting the combo text, so the renamed player is selected at
            ' its new position.
            SortSpieler()
            cboSpieler.Text = strNewPlayer
        End If
    End Sub

#End Region

End Class
