' Handles the player section of the main form: it keeps the per-world arrays
' arrSpieler(world)(index) through add, delete and save handlers, and fills the edit fields from
' game text copied to the clipboard. The handlers assume that the index of cboSpieler is also the
' array index. Entry 0 is never deleted or saved from here. btnZ and btnN parse clipboard text in
' two ways. For a known name, they reload the entry through btnSpOrgLp and then overwrite fields.
' For a new name, they add it through btnAddSpieler and treat a cleared txtNewSpieler as success.
' Both then save through SaveSpDaten with blnAddFromK set, so no confirmation prompt appears.
' Editing a field normalizes its text, shows btnM, and resets the result label.
' CalculateFightPlayer runs again after fight values change.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Reflection.Assembly

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    'von Update:

    ' Deklaration des Array:

    'von Kampfbericht:

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        ' Entry 0 can never be deleted. Only a Yes answer to the YesNoCancel prompt continues; No
        ' and Cancel both do nothing.
        If cboSpieler.SelectedIndex > 0 Then
            Dim sName As String = cboSpieler.Text
            If MsgBox("Willst Du wirklich den Spieler """ & sName & """ löschen?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Spieler löschen?") = MsgBoxResult.Yes Then
                Dim i, j As Integer
                Dim iWelt As Integer = cboWelt.SelectedIndex
                ' The search starts at 1, so slot 0 is never matched. When the name is found,
                ' every later entry's listed fields move down one slot, overwriting the deleted
                ' one.
                For i = 1 To UBound(arrSpieler(iWelt))
                    If sName = arrSpieler(iWelt)(i).Name Then
                        For j = i To UBound(arrSpieler(iWelt)) - 1
                            arrSpieler(iWelt)(j).Name = arrSpieler(iWelt)(j + 1).Name
                            arrSpieler(iWelt)(j).V = arrSpieler(iWelt)(j + 1).V
                            arrSpieler(iWelt)(j).LP = arrSpieler(iWelt)(j + 1).LP
                            arrSpieler(iWelt)(j).A = arrSpieler(iWelt)(j + 1).A
                            arrSpieler(iWelt)(j).XP = arrSpieler(iWelt)(j + 1).XP
                            arrSpieler(iWelt)(j).intRasse = arrSpieler(iWelt)(j + 1).intRasse
                            arrSpieler(iWelt)(j).strComment = arrSpieler(iWelt)(j + 1).strComment
                        Next j
                        ' After the shift, the last slot is a copy of the one before it, so
                        ' shrinking the array by one removes that duplicate while keeping the
                        ' rest.
                        ReDim Preserve arrSpieler(iWelt)(UBound(arrSpieler(iWelt)) - 1)
                        Exit For
                    ElseIf i = UBound(arrSpieler(iWelt)) Then
                        Exit For
                    End If
                Next i
                ' SortSpieler runs after the array changes, and the selection then returns to item
                ' 0, because the deleted item's index may now point at a different player.
                SortSpieler()
                cboSpieler.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub SaveSpDaten()
        ' Index 0 has nothing to save, so the method leaves without asking.
        If cboSpieler.SelectedIndex = 0 Then
            Return
        End If
        Dim iWelt As Integer
        Dim iSpieler As Integer

        Dim sName As String
        sName = cboSpieler.Text
        ' blnAddFromK is set only around the calls from the clipboard import handlers, which skips
        ' the confirmation prompt. A manual save through btnM must be confirmed with Yes.
        If Not blnAddFromK Then
            If MsgBox("Willst Du wirklich die Werte des Spielers """ & sName & """" & vbCrLf _
            & "in der Datenbank gemäß den aktuellen Werten in den Feldern verändern?", _
                     MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Veränderte Werte speichern?") <> MsgBoxResult.Yes Then Return
        End If
        iWelt = cboWelt.SelectedIndex
        iSpieler = cboSpieler.SelectedIndex
        ' The index here is never 0. It is -1 when the combo text matches no list item, for
        ' example a name typed but not yet added; that case ends up in the Else message.
        If iSpieler > 0 Then
            ' The write happens only if the array entry at the combo's index has the same name as
            ' the combo text. If combo and array are out of step, nothing is written and no
            ' message appears.
            If arrSpieler(iWelt)(iSpieler).Name = sName Then
                ' CLng throws InvalidCastException on text it cannot convert, and this method does
                ' not catch it.
                arrSpieler(iWelt)(iSpieler).LP = CLng(txtSpLP.Text)
                arrSpieler(iWelt)(iSpieler).A = CLng(txtSpA.Text)
                arrSpieler(iWelt)(iSpieler).intRasse = cboSpRasse.SelectedIndex
                arrSpieler(iWelt)(iSpieler).V = CLng(txtSpV.Text)
                arrSpieler(iWelt)(iSpieler).XP = CLng(txtSpXP.Text)
                arrSpieler(iWelt)(iSpieler).strComment = CheckStr(txtComment.Text)
            End If
        Else
            MsgBox("Der Spieler ist noch nicht angelegt.", MsgBoxStyle.Exclamation)
        End If
        ' btnM is hidden even when nothing was written. The Validating handlers and the race combo
        ' show it again after the next edit.
        btnM.Visible = False
    End Sub

    Private Sub btnM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnM.Click
        SaveSpDaten()
    End Sub

    Private Sub btnSpOrgLp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpOrgLp.Click
        ' Restores the stored LP of the selected entry into the edit field, discarding any reduced
        ' value that btnSpLpF or btnSpLpS left there. The clipboard handlers click this first so
        ' that txtSpLP starts from the stored value.
        txtSpLP.Text = arrSpieler(cboWelt.SelectedIndex)(cboSpieler.SelectedIndex).LP
        CalculateFightPlayer()
    End Sub

    Private Sub btnAddSpieler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSpieler.Click
        Dim i As Integer
        Dim iWelt As Integer = cboWelt.SelectedIndex
        Dim sName As String = txtNewSpieler.Text
        ' An empty name adds nothing and leaves txtNewSpieler unchanged.
        If sName = "" Then Return
        ' The duplicate check covers every slot, including 0, and compares exactly with =.
        For i = 0 To UBound(arrSpieler(iWelt))
            If arrSpieler(iWelt)(i).Name = sName Then
                MsgBox(sName & " existiert bereits in der Liste!", MsgBoxStyle.Exclamation)
                Return
            End If
        Next i
        i = UBound(arrSpieler(iWelt))
        ' The array grows by one slot at the end. The new entry starts with V, LP, A and XP set to
        ' 1 and intRasse set to 0; strComment is not set.
        ReDim Preserve arrSpieler(iWelt)(i + 1)
        With arrSpieler(iWelt)(i + 1)
            .Name = sName
            .V = 1
            .LP = 1
            .A = 1
            .XP = 1
            .intRasse = 0
        End With
        ' The new entry's final position depends on SortSpieler, so it is selected by name rather
        ' than by index.
        SortSpieler()
        cboSpieler.Text = sName
        ' Clearing the text box is the success signal: btnZ and btnN check for an empty
        ' txtNewSpieler after PerformClick to tell an added player from a rejected one.
        txtNewSpieler.Text = ""
        cboSpRasse.Focus()
    End Sub

    Private Sub txtNewSpieler_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNewSpieler.Validating
        ' Whatever CheckStr returns replaces the typed name before btnAddSpieler reads it.
        txtNewSpieler.Text = CheckStr(txtNewSpieler.Text)
    End Sub

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        CalculateFightPlayer()
    End Sub

    Private Sub txtSpA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpA.TextChanged
        ' Any edit to the four value fields calls ResetlblResult, so a result computed from
        ' earlier values is not left on display.
        ResetlblResult()
    End Sub

    Private Sub txtSpV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpV.TextChanged
        ResetlblResult()
    End Sub

    Private Sub txtSpLP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpLP.TextChanged
        ResetlblResult()
    End Sub

    Private Sub txtSpXP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpXP.TextChanged
        ResetlblResult()
    End Sub

    Private Sub txtSpA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpA.Validating
        With txtSpA
            ' The text is replaced only when CheckNO changes it, which avoids an extra TextChanged
            ' event. btnM is shown on every focus loss, even when nothing was edited.
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
            btnM.Visible = True
        End With
    End Sub

    Private Sub txtSpV_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpV.Validating
        With txtSpV
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
            btnM.Visible = True
        End With
    End Sub

    Private Sub txtSpLP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpLP.Validating
        With txtSpLP
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
            btnM.Visible = True
        End With
    End Sub

    Private Sub txtSpXP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSpXP.Validating
        With txtSpXP
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
            btnM.Visible = True
        End With
    End Sub

    Private Sub chkGegnerAngreifer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGegnerAngreifer.CheckedChanged
        CalculateFightPlayer()
    End Sub

    Private Sub btnSpLpF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpLpF.Click
        Dim iSpLp As Integer = CInt(arrSpieler(cboWelt.SelectedIndex)(cboSpieler.SelectedIndex).LP)
        Dim iSpakLp As Integer = CInt(txtSpLP.Text)

        ' Example: stored LP 20, current field 15. At most 6 points are taken off, namely
        ' Math.Min(6, Abrunden(13.2)), so at least 9 remain. The result also never falls below
        ' Abrunden(6.8), because Math.Max keeps the larger of the two.
        iSpakLp -= Math.Min(6L, Abrunden(0.66 * iSpLp))
        iSpLp = Abrunden(0.34 * iSpLp)
        txtSpLP.Text = Math.Max(iSpLp, iSpakLp)
        CalculateFightPlayer()
    End Sub

    Private Sub btnSpLpS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpLpS.Click
        Dim ip_a, ip_v, ip_lp As Integer
        Dim iSpAng, iSpVer, iSpLp As Integer
        Dim iSchaden As Integer
        Dim p_schaden As Double
        Dim s_schaden As Double

        iSpAng = CInt(txtA.Text)
        iSpVer = CInt(txtV.Text)
        iSpLp = CInt(txtLP.Text)
        ip_a = CInt(txtSpA.Text)
        ip_v = CInt(txtSpV.Text)
        ip_lp = CInt(txtSpLP.Text)

        ' Each side's damage per hit is its attack minus the other's value, floored at 1. Example:
        ' txtA 30 minus txtSpV 10 gives 20; txtSpA 15 minus txtV 5 gives 10.
        iSchaden = iSpAng - ip_v
        If iSchaden < 1 Then iSchaden = 1
        ip_a -= iSpVer
        If ip_a < 1 Then ip_a = 1
        ' These are the hit counts each side survives. Continuing the example: txtSpLP 100 / 20 =
        ' 5 and txtLP 50 / 10 = 5.
        p_schaden = ip_lp / iSchaden
        s_schaden = iSpLp / ip_a

        ' If the selected entry outlasts the txtLP side and that side falls to under one hit, only
        ' a message appears. Otherwise the entry loses one hit of damage; in the example the equal
        ' counts reach the last branch, and txtSpLP becomes 100 - 20 = 80.
        If p_schaden > s_schaden Then
            If s_schaden < 1 Then
                MsgBox("Du stirbst bei einem Schlag!", MsgBoxStyle.Exclamation)
            Else
                txtSpLP.Text = ip_lp - Math.Max(1, iSpAng - ip_v)
            End If
        ElseIf p_schaden < 1 Then
            MsgBox("Gegner stirbt bei einem Schlag!", MsgBoxStyle.Information)
        Else
            txtSpLP.Text = ip_lp - Math.Max(1, iSpAng - ip_v)
        End If
        CalculateFightPlayer()
    End Sub

    Private Sub btnZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZ.Click
        Dim pos1, pos2, pos3 As Integer
        Dim iAngLP As Integer = -1
        Dim iStr As Integer = -1
        Dim iKor As Integer
        Dim iVer As Integer = -1
        Dim iVerXP As Integer = -1
        Dim sSpName As String
        Dim iSpie As Integer
        Dim curClip As IDataObject = If(Clipboard.GetDataObject(), New DataObject())
        If curClip.GetDataPresent(DataFormats.Text) Then
            Dim curClipString As String = curClip.GetData(DataFormats.Text).ToString()
            ' Twelve padding characters let the fixed-width Substring reads below take characters
            ' even when a marker sits at the very end of the text, instead of running past it.
            curClipString &= "iiiiiiiiiiii"
            pos1 = InStr(curClipString, "Name: ")
            pos2 = InStr(curClipString, " (Erfahrung: ")
            If pos1 > 0 And pos2 > 0 And pos2 > pos1 Then
                ' InStr is 1-based and Substring is 0-based, so the name starts at pos1 + 5, just
                ' after "Name: ". Example: "Name: Bob (Erfahrung: 12)" gives pos1 1 and pos2 10,
                ' so Substring(6, 3) is "Bob".
                sSpName = CheckStr(curClipString.Substring(pos1 + 5, pos2 - pos1 - 6))
                pos3 = InStr(curClipString, "(Erfahrung: ")
                If pos3 > 0 Then
                    ' The seven characters right after "(Erfahrung: " are passed through CheckNO
                    ' before CInt. The -1 sentinel in iVerXP is replaced only when the marker
                    ' exists.
                    pos1 = CInt(CheckNO(curClipString.Substring(pos3 + 11, 7)))
                    iVerXP = pos1
                End If
                pos1 = InStr(curClipString, "Lebenspunkte: (")
                ' The text has either the life view, which gives only LP, or the strength view,
                ' which gives attack and defence. Values that are not read stay -1.
                If pos1 > 0 Then 'Sicht des Lebens
                    pos3 = InStr(curClipString, "/")
                    If pos3 > 0 Then
                        ' Takes six characters starting right after the first "/" in the whole
                        ' text.
                        pos1 = CInt(CheckNO(curClipString.Substring(pos3, 6)))
                        iAngLP = pos1
                    End If
                Else 'Sicht der Stärke
                    pos3 = InStr(curClipString, "Angriffsstärke: ")
                    If pos3 > 0 Then
                        ' The value starts right after the 16-character marker "Angriffsstärke: ".
                        ' If the marker is missing, pos1 still holds its earlier value.
                        pos1 = CInt(CheckNO(curClipString.Substring(pos3 + 15, 7)))
                    End If
                    pos3 = InStr(curClipString, "Angriffswaffe: keine")
                    If pos3 > 0 Then
                        iStr = pos1
                    Else
                        pos3 = InStr(curClipString, "(durch Waffe)")
                        If pos3 > 0 Then
                            ' The bonus is read from the four characters ending at the opening
                            ' parenthesis of "(durch Waffe)" and added to the base value.
                            iKor = CInt(CheckNO(curClipString.Substring(pos3 - 4, 4)))
                            iStr = pos1 + iKor
                        Else
                            iStr = pos1
                        End If
                    End If
                    pos3 = InStr(curClipString, "Verteidigungsstärke: ")
                    If pos3 > 0 Then
                        pos1 = CInt(CheckNO(curClipString.Substring(pos3 + 20, 7)))
                    End If
                    pos3 = InStr(curClipString, "Verteidigungswaffe: keine")
                    If pos3 > 0 Then
                        iVer = pos1
                    Else
                        ' The base number's digit count is added to the marker position, so the
                        ' four-character read starts after the base value, skipping the one
                        ' character that follows it. Example: base 50 moves the read two places
                        ' further along.
                        pos3 = InStr(curClipString, "Verteidigungsstärke: ") + pos1.ToString.Length
                        iKor = CInt(CheckNO(curClipString.Substring(pos3 + 21, 4)))
                        iVer = pos1 + iKor
                    End If
                End If
                iSpie = cboWelt.SelectedIndex

                Dim i As Integer
                ' Only fields whose value was actually read (>= 0) overwrite the values loaded by
                ' btnSpOrgLp. Setting iVerXP to -2 marks that the player was found.
                For i = 0 To UBound(arrSpieler(iSpie))
                    ' Wenn den Spieler schon in der Liste vorhanden ist:
                    If sSpName = arrSpieler(iSpie)(i).Name Then
                        ' SpielerNamen in der ComboBox einfügen:
                        cboSpieler.Text = sSpName
                        ' "Werte übernehmen"-Button anklicken:
                        btnSpOrgLp.PerformClick()
                        If iVerXP >= 0 Then txtSpXP.Text = iVerXP
                        If iAngLP >= 0 Then txtSpLP.Text = iAngLP
                        If iStr >= 0 Then txtSpA.Text = iStr
                        If iVer >= 0 Then txtSpV.Text = iVer
                        iVerXP = -2
                        Exit For
                    End If
                Next i

                ' For a new player, unread values become 0 through Math.Max. If btnAddSpieler
                ' rejected the name, txtNewSpieler is not empty, so it is cleared and the handler
                ' ends without saving.
                If iVerXP <> -2 Then 'Der Spieler ist nicht vorhanden und muss hinzugefügt werden
                    txtNewSpieler.Text = sSpName
                    btnAddSpieler.PerformClick()
                    If txtNewSpieler.Text = "" Then
                        txtSpA.Text = Math.Max(0, iStr)
                        txtSpLP.Text = Math.Max(0, iAngLP)
                        txtSpXP.Text = Math.Max(0, iVerXP)
                        txtSpV.Text = Math.Max(0, iVer)
                    Else
                        txtNewSpieler.Text = ""
                        Exit Sub
                    End If
                End If

                ' Saves without the confirmation prompt. cboSpieler must already select the
                ' player, because SaveSpDaten uses its index.
                blnAddFromK = True
                SaveSpDaten() ' Spieler in der Datenbank aktualisieren
                blnAddFromK = False

                cboSpieler.Text = sSpName
                CalculateFightPlayer()
                ' Focus moves to the result label only when an existing player was updated.
                If iVerXP = -2 Then
                    lblResultSpieler.Focus()
                End If
            Else
                MsgBox("Keine Sicht der Stärke oder des Lebens in der Zwischenablage!", MsgBoxStyle.OkOnly)
            End If
        Else
            MsgBox("In der Zwischenablage befindet sich kein Text!" & vbCrLf & vbCrLf & "Um diese Funktion zu nutzen, kopiere bitte den gesamten Text der" & vbCrLf & _
                    "Sicht der Stärke oder Sicht des Lebens des Spielers in die Zwischenablage.", MsgBoxStyle.Information, _
                    "Spielerdaten aus Sicht der Stärke/Leben aktualisieren/hinzufügen")
        End If
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        Dim i As Integer
        Dim iPosBeg, iPosGegner, iPosBeginnSieg As Integer
        Dim iPosEnde, iPosPosition, iPosRasse As Integer
        Dim iLPneu, iSchVer, iStrGeg As Integer
        Dim sGegName, sPosition As String
        Dim iKP As Integer
        Dim iSpRas As Integer = -1
        Dim iSpie As Integer = cboWelt.SelectedIndex
        Dim sPfad As String
        Dim curClip As IDataObject = If(Clipboard.GetDataObject(), New DataObject())
        If Not curClip.GetDataPresent(DataFormats.Text) Then
            MsgBox("In der Zwischenablage befindet sich kein Text!" & vbCrLf & vbCrLf & "Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & _
                    "Kampfberichtes mit dem Spieler in die Zwischenablage.", MsgBoxStyle.Information, _
                    "Spielerdaten aus einem Kampfbericht aktualisieren/hinzufügen")
            Return
        End If
        Dim curClipString As String = curClip.GetData(DataFormats.Text).ToString()

        iPosBeg = InStr(curClipString, "Gegner Verteidigungsstärke: ")
        ' Without the defence marker, the text is treated as not being a report and the handler
        ' ends silently.
        If iPosBeg = 0 Then Return
        iPosPosition = InStr(curClipString, "Gegner Angriffsstärke (inklusive Waffen): ")
        iPosGegner = InStr(curClipString, "Gegner Name: ")
        ' The name ends at the first " (" after "Gegner Name: "; the search starts one position
        ' past that marker.
        iPosRasse = InStr(iPosGegner + 1, curClipString, " (")
        iPosEnde = InStr(curClipString, "Gegner Lebenspunkte vor dem Angriff: ")
        If iPosGegner > 0 And iPosPosition > 0 And iPosRasse > 0 And iPosEnde > 0 Then
            Try
                ' Each value begins right after its marker, at InStr position plus marker length
                ' minus 1. Eight characters are read without padding, so a report cut off near a
                ' marker makes Substring throw, which the Catch reports as incomplete.
                sGegName = CheckStr(curClipString.Substring(iPosGegner + 12, iPosRasse - iPosGegner - 13))
                iStrGeg = CInt(CheckNO(curClipString.Substring(iPosPosition + 41, 8)))
                iSchVer = CInt(CheckNO(curClipString.Substring(iPosBeg + 27, 8)))
                ' The XP value is read from the eight characters just after the parenthesis that
                ' follows the opponent's name.
                iKP = CInt(CheckNO(curClipString.Substring(iPosRasse + 1, 8)))
                iLPneu = CInt(CheckNO(curClipString.Substring(iPosEnde + 36, 8)))
            Catch ex As Exception
                MsgBox("Der Kampfbericht ist nicht vollständig!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
            ' The race is looked for between the first " (" in the whole text and " angegriffen
            ' und". Only when the second comes later is the slice taken, starting at the "(".
            iPosPosition = InStr(curClipString, " (")
            iPosBeginnSieg = InStr(curClipString, " angegriffen und")
            If iPosBeginnSieg > iPosPosition Then
                sPosition = CheckStr(curClipString.Substring(iPosPosition, iPosBeginnSieg - iPosPosition))
                iSpRas = -1
                For i = 0 To UBound(arrRassen)
                    ' The first arrRassen name that occurs anywhere in the slice wins. iSpRas
                    ' stays -1 when none matches, and the race combo is then left unchanged.
                    If InStr(sPosition, arrRassen(i).Name) <> 0 Then
                        iSpRas = i
                        Exit For
                    End If
                Next i
            End If

            If chkSave.Checked Then
                Dim sSpeicherung, sErgebnis As String
                ' The file name is built from a path prefix, the world, the timestamp, the
                ' opponent, the XP and the outcome. Example: world W1, opponent Bob, 120 XP, won
                ' gives W1_yyMMdd_HHmm_Bob_(120 XP)_gewonnen.txt, with the pattern filled in from
                ' Now.
                sSpeicherung = Format(Now, "_yyMMdd_HHmm_")
                iPosPosition = InStr(curClipString, "Du hast den Angriff mit")
                If iPosPosition > 0 Then
                    sErgebnis = "gewonnen"
                Else
                    sErgebnis = "verloren"
                End If
                ' sPfad stays Nothing unless the report mentions "Kampfpunkte"; concatenating
                ' Nothing adds no characters to the name.
                If InStr(curClipString, "Kampfpunkte") <> 0 Then
                    sPfad = "\Kampfgebiet\"
                End If
                If InStr(curClipString, "Weiter") <> 0 Then
                    ' The saved text stops before the first "Weiter".
                    curClipString = curClipString.Substring(0, InStr(curClipString, "Weiter") - 1)
                End If
                savingKampfbericht(sPfad & cboWelt.Text & sSpeicherung & sGegName & "_(" & iKP & " XP)_" & sErgebnis & ".txt", curClipString)
            End If

            For i = 0 To UBound(arrSpieler(iSpie))
                ' Wenn den Spieler schon in der Liste vorhanden ist:
                If sGegName = arrSpieler(iSpie)(i).Name Then
                    ' SpielerNamen in der ComboBox einfügen:
                    cboSpieler.Text = sGegName
                    ' "Werte übernehmen"-Button anklicken:
                    btnSpOrgLp.PerformClick()
                    ' Stärke und Verteidigung eintragen.
                    txtSpA.Text = iStrGeg
                    txtSpV.Text = iSchVer
                    ' Spieler aktueller XP eintragen
                    txtSpXP.Text = iKP
                    ' btnSpOrgLp has just loaded the stored LP, so txtSpLP ends at the larger of
                    ' the stored LP and the report's LP. Example: stored 80, report 95 gives 95;
                    ' stored 120 keeps 120.
                    If arrSpieler(iSpie)(i).LP < iLPneu Then
                        txtSpLP.Text = iLPneu
                    End If
                    ' Zeige Rassenindex an:
                    If iSpRas >= 0 Then
                        cboSpRasse.SelectedIndex = iSpRas
                    End If

                    ' -2 marks the player as found. iKP's XP value has already been written to
                    ' txtSpXP, so it is no longer needed.
                    iKP = -2
                    Exit For
                End If
            Next i
            ' Wenn der Spieler in der Liste nicht vorhanden ist:
            If iKP <> -2 Then
                ' Neuen Spieler in das Textfeld "txtNewSpieler" eintragen:
                txtNewSpieler.Text = sGegName
                ' Spieler zur Liste hinzufügen:
                btnAddSpieler.PerformClick()
                ' An empty txtNewSpieler means btnAddSpieler added the name and selected it, so
                ' the parsed values go into the fields of the new entry.
                If txtNewSpieler.Text = "" Then
                    ' Werte des Spielers eintragen
                    txtSpA.Text = Math.Max(0, iStrGeg)
                    txtSpLP.Text = Math.Max(0, iLPneu)
                    txtSpXP.Text = Math.Max(0, iKP)
                    txtSpV.Text = Math.Max(0, iSchVer)
                    ' Zeige Rassenindex an:
                    If iSpRas >= 0 Then
                        cboSpRasse.SelectedIndex = iSpRas
                    End If
                Else
                    ' Den eingetragenen Namen wieder entfernen.
                    txtNewSpieler.Text = ""
                    Exit Sub
                End If
            End If
            ' Spieler in der Datenbank verändern.
            blnAddFromK = True
            ' Writes the filled fields into the array without a prompt. Setting cboSpRasse above
            ' also showed btnM, which SaveSpDaten hides again.
            SaveSpDaten()
            blnAddFromK = False

            ' Spieler in der cboSpieler anzeigen.
            cboSpieler.Text = sGegName
            CalculateFightPlayer()
        Else
            MsgBox("Um diese Funktion zu nutzen, kopiere bitte den gesamten Text des" & vbCrLf & _
                    "Kampfberichtes mit dem Spieler in die Zwischenablage.", MsgBoxStyle.Information, _
                    "Spieler aus einem Kampfbericht aktualisieren/hinzufügen")
            Exit Sub
        End If

    End Sub

    Private Sub cboSpRasse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSpRasse.SelectedIndexChanged
        ' Any change of race counts as an unsaved edit.
        btnM.Visible = True
    End Sub

    Private Sub CheckForUpdate()
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
    End Sub

    Private Sub mainForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If blnUpdate Then
            Application.DoEvents()
            ' blnUpdate decides whether sUpdate is started as a hidden process when the form
            ' closes. Shell does not wait for it, and DoEvents runs pending messages before and
            ' after.
            Shell(sUpdate, AppWinStyle.Hide, False)
            Application.DoEvents()
        End If
    End Sub

    Private Sub cboNPC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboNPC.KeyPress
        If Char.IsControl(e.KeyChar) Then
            Return
        End If
        Dim i As Integer
        Dim sText As String
        With cboNPC
            ' Builds the text the user would have, meaning everything before the caret plus the
            ' new key, and discards any selected completion. Backspace and other control keys skip
            ' this and keep their normal effect.
            sText = .Text.Substring(0, .SelectionStart) & e.KeyChar
            i = .FindStringExact(sText)
            If i = -1 Then
                ' An exact item match is preferred, then the first item that starts with the text.
                ' With no match, the key is typed normally.
                i = .FindString(sText)
            End If

            If i = -1 Then Return
            .SelectedIndex = i
            ' The completed part after the typed prefix is selected, so the next key replaces it.
            ' Example: items Anna and Andreas, "An" typed, key "d" selects Andreas with "reas"
            ' highlighted.
            .SelectionStart = sText.Length
            .SelectionLength = .Text.Length - .SelectionStart
            ' Handled stops the key from being inserted a second time on top of the selected
            ' item's text.
            e.Handled = True
        End With
    End Sub

    Private Sub cboSpieler_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSpieler.KeyPress
        If Char.IsControl(e.KeyChar) Then
            Return
        End If
        Dim i As Integer
        Dim sText As String
        With cboSpieler
            ' Same completion as the cboNPC handler, applied to the player list.
            sText = .Text.Substring(0, .SelectionStart) & e.KeyChar
            i = .FindStringExact(sText)
            If i = -1 Then
                i = .FindString(sText)
            End If

            If i = -1 Then Return
            .SelectedIndex = i
            .SelectionStart = sText.Length
            .SelectionLength = .Text.Length - .SelectionStart
            e.Handled = True
        End With
    End Sub

    Private Sub mainForm_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' A double-click on the form toggles blnSpecialMode; only while it is on do the mouse
        ' enter and leave handlers call ChangeWindowSize.
        blnSpecialMode = Not blnSpecialMode
    End Sub

    Private Sub mainForm_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        If blnSpecialMode Then
            ChangeWindowSize(-1, False)
        End If
    End Sub

    Private Sub mainForm_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        If blnSpecialMode Then
            blnEnter = False
            ' blnEnter is cleared before ChangeWindowSize runs.
            ChangeWindowSize(99, False)
        End If
    End Sub

    Private Sub btnP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnP.Click
        Try
            ' Only a real list entry opens a frmPic, passing the player name and world text. Any
            ' exception ends the handler without a message.
            If cboSpieler.SelectedIndex > 0 Then
                Dim popup As New frmPic
                popup.setValues(cboSpieler.Text, cboWelt.Text)
                popup.Show()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtComment_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtComment.Validating
        txtComment.Text = CheckStr(txtComment.Text)
        btnM.Visible = True
    End Sub

    Private Sub btnT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnT.Click
        Try
            ' The name comes from column 0 of the current row of dgLdB. An empty cell opens
            ' nothing, and exceptions end the handler without a message.
            Dim sCell As String = CStr(dgLdB.Item(dgLdB.CurrentCell.RowNumber, 0))
            If sCell <> "" Then
                Dim popup As New frmPic
                Application.DoEvents()
                popup.setValues(sCell, cboWelt.Text)
                popup.Show()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnInsertLdB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertLdB.Click
        ' This button adds no logic of its own; it raises btn4's Click handlers.
        btn4.PerformClick()
    End Sub

End Class
