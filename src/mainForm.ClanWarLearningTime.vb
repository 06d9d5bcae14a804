Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "Für LdB Tabelle"

#Region "Einfügen"

    Private Sub chkFieldNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFieldNames.CheckedChanged
        If chkFieldNames.Checked = False Then
            DataGridTextBoxColumn1.Width = 135
            DataGridTextBoxColumn2.Width = 57
            DataGridTextBoxColumn3.HeaderText = "Pos. X"
            DataGridTextBoxColumn3.MappingName = "Pos. X"
            DataGridTextBoxColumn3.Width = 57
            ' Format is only reset here. The other branch leaves it unchanged.
            DataGridTextBoxColumn4.Format = ""
            DataGridTextBoxColumn4.Width = 57
        Else
            DataGridTextBoxColumn1.Width = 110
            DataGridTextBoxColumn2.Width = 50
            DataGridTextBoxColumn3.HeaderText = "Feldname"
            DataGridTextBoxColumn3.MappingName = "Feldname"
            DataGridTextBoxColumn3.Width = 180
            ' Width 0 hides column 4 while field names are shown. In that mode, btnClanWar_Click
            ' appends column 4 to each hit.
            DataGridTextBoxColumn4.Width = 0
        End If
    End Sub

#End Region

#Region "Clanwar"

    Private Sub btnClanWar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClanWar.Click

        '### Variablendefinitionen
        Dim intPos As Integer
        Dim intFoundPos As Integer
        Dim strTemp As String
        Dim strUser As String
        Dim strResult As String
        '### Suchenliste bereinigen und abschließendes "Return" hinzufügen
        strTemp = String.Join(vbCrLf, txtClanWar.Lines) & vbNewLine
        ' The text box adds nothing beyond the appended vbNewLine (two characters), so the list is
        ' empty.
        If Len(strTemp) <= 2 Then
            chkClanWar.Checked = True
            MsgBox("Um diese Funktion zu nutzen, gib bitte erst eine Liste der Spieler (untereinander) in das Textfeld ein.")
            Exit Sub
        End If
        ' This view is only built as a probe. Any exception here is taken to mean that no
        ' observation list has been pasted yet.
        Try
            '### Prüfen, ob die LdB Tabelle vorhanden ist
            Dim dv As DataView = New DataView(Me.LdBDataSet.Tables("LdBTable"))
        Catch x As Exception
            MsgBox("Bitte füge zuerst eine Kopie der Liste der Beobachtung ein.", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        Dim dv2 As DataView = New DataView(Me.LdBDataSet.Tables("LdBTable"))
        ' Find searches the sort key, so the view must be sorted by Name before any Find call.
        dv2.Sort = "Name"
        strResult = ""
        ' Each pass takes the text up to the next line feed as one player name. Lines are expected
        ' to end in CR LF, because the character just before the LF is dropped. Example: "Bob" &
        ' vbCrLf has the LF at position 5, so Substring(0, 3) gives "Bob". The loop ends once
        ' InStr finds no more LF.
        Do
            '### Strings vergleichen
            intPos = InStr(strTemp, vbLf)
            If intPos > 1 Then
                strUser = strTemp.Substring(0, intPos - 2)
                intFoundPos = dv2.Find(strUser)
                If intFoundPos >= 0 Then
                    ' Columns are read by index. 1 is XP and 2 and 3 go into the brackets. Example
                    ' output: "Bob  XP: 1200 (34/56) *** ".
                    strResult = strResult & strUser & "  XP: " & dv2.Item(intFoundPos)(1) & " (" & dv2.Item(intFoundPos)(2) & "/" & dv2.Item(intFoundPos)(3) & ")"
                    If chkFieldNames.Checked = True Then
                        strResult = strResult & " - " & dv2.Item(intFoundPos)(4)
                    End If
                    strResult = strResult & " *** "
                End If
                ' This drops the name together with its CR LF, so the next InStr starts on the
                ' following line.
                strTemp = strTemp.Substring(intPos, Len(strTemp) - intPos)
            Else
                ' A LF at the very start is cut off here. When intPos is 0, Right keeps the whole
                ' string and the loop exits.
                strTemp = Microsoft.VisualBasic.Right(strTemp, Len(strTemp) - intPos)
            End If
        Loop While intPos <> 0
        If strResult = "" Then
            strResult = "Keiner der gesuchten Spieler ist gerade online!"
        End If
        ' With True, the text stays on the clipboard after the program exits.
        Clipboard.SetDataObject(strResult, True)
        chkClanWar.Checked = True
        MsgBox(strResult, , "In die Zwischenablage kopiert:")
        chkClanWar.Checked = False

    End Sub

    Private Sub chkClanWar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClanWar.CheckedChanged
        txtClanWar.Visible = Me.chkClanWar.Checked
    End Sub

#End Region

    Private Sub cboLPE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLPE.SelectedIndexChanged
        ' The flags keep recalculation from running before the inputs are set up.
        If blnInitializing = True Then Exit Sub
        If blnReady = True Then
            Me.btnErmitteln.PerformClick()
        End If
    End Sub

    Private Sub cboNPCGruppe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNPCGruppe.SelectedIndexChanged
        If blnInitializing = True Then Exit Sub
        If blnReady = True Then
            Me.CalculateFight()
        End If
    End Sub

#End Region

#Region "Für Gruppenrechner"

    Private Sub txtStufeA_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStufeA.Validating

        With txtStufeA
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
            ' Level A is at least 1.
            If CDbl(.Text) = 0 Then
                .Text = 1
            End If
            ' Level B must stay above A, so it is raised to A + 1. The same rule is enforced again
            ' when B is validated.
            If CInt(.Text) >= CInt(txtStufeB.Text) Then
                txtStufeB.Text = CInt(txtStufeA.Text) + 1
            End If
        End With
        Me.btnG.PerformClick()
    End Sub

    Private Sub txtStufeB_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStufeB.Validated

        With txtStufeB
            If .Text <> CheckNO(.Text) Then
                .Text = CheckNO(.Text)
            End If
            ' If B is not above A, it is pushed to A + 1 so the loop in btnG_Click always runs at
            ' least once.
            If CInt(.Text) <= CInt(txtStufeA.Text) Then
                .Text = CInt(txtStufeA.Text) + 1
            End If
        End With
        Me.btnG.PerformClick()
    End Sub

    ''' <summary>
    ''' Converts seconds into text, with a month counted as 30 days (2592000 s). Units that come out
    ''' as zero are left out, but the seconds part is always added. Example: 90061 gives "1 Tag, 1
    ''' Stunde, 1 Minute, 1 Sekunde".
    ''' </summary>
    Private Function Sekundenumrechnung(ByVal i As Long) As String

        '### Variablendefinitionen
        Dim strKomma As String
        Dim lngStep As Long
        Dim strResult As String = ""
        '### Komma festlegen
        strKomma = ", "
        '### Monate berechnen
        lngStep = i \ 2592000
        If lngStep > 1 Then
            strResult = strResult & lngStep & " Monate" & strKomma
        End If
        If lngStep = 1 Then
            strResult = strResult & lngStep & " Monat" & strKomma
        End If
        '### Tage berechnen
        i = i - (lngStep * 2592000)
        lngStep = i \ 86400
        If lngStep > 1 Then
            strResult = strResult & lngStep & " Tage" & strKomma
        End If
        If lngStep = 1 Then
            strResult = strResult & lngStep & " Tag" & strKomma
        End If
        '### Stunden berechnen
        i = i - (lngStep * 86400)
        lngStep = i \ 3600
        If lngStep > 1 Then
            strResult = strResult & lngStep & " Stunden" & strKomma
        End If
        If lngStep = 1 Then
            strResult = strResult & lngStep & " Stunde" & strKomma
        End If
        '### Minuten berechnen
        i = i - (lngStep * 3600)
        lngStep = i \ 60
        If lngStep > 1 Then
            strResult = strResult & lngStep & " Minuten" & strKomma
        End If
        If lngStep = 1 Then
            strResult = strResult & lngStep & " Minute" & strKomma
        End If
        '### Sekunden berechnen
        i = i - (lngStep * 60)
        If i = 1 Then
            strResult = strResult & i & " Sekunde"
        Else
            strResult = strResult & i & " Sekunden"
        End If
        Return strResult

    End Function

    Private Sub btnG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG.Click

        '### Variablendefinitionen
        Dim i As Long
        Dim y As Long
        Dim T0 As Long
        Dim strText As String = ""
        Dim leveln As Long
        '### Ansetzen der eigentlichen Klassenvariablen
        Dim m As Long
        Dim lngLevelA As Long
        Dim lngLevelB As Long
        Dim dblChara As Double = 0.97
        Dim dblBonus As Double = 1
        '### Anfangswerte setzen
        leveln = CLng(Me.cboLT.Text)
        lngLevelA = CLng(Me.txtStufeA.Text)
        lngLevelB = CLng(Me.txtStufeB.Text)
        '### Wenn der Kampfrechner-Bonus angehakt ist ...
        If Me.cbBonus.Checked = True Then
            dblBonus = 0.97
        End If
        Select Case cboChara.SelectedIndex
            Case 0      '### Asturianer DEF
                m = 200000
            Case 1      '### Asturianer OFF
                m = 200000
            Case 2      '### Basath
                m = 17200
            Case 3      '### Caveaner
                m = 70000
            Case 4      '### Famaraner
                m = 40000
            Case 5      '### Fumaner
                m = 29000
            Case 6      '### InAhSai
                m = 40000
            Case 7      '### Itatsker
                m = 110000
            Case 8      '### Kiuro
                m = 18000
            Case 9      '### Otareaner
                m = 90000
            Case 10     '### Saduhaner
                m = 58000
            Case 11     '### Sarindogh
                m = 55000
            Case 12     '### Tanatier
                m = 65000
            Case 13     '### Vankaner
                m = 85000
            Case 14     '### Xiabaner
                m = 0     '### Xiabaner haben keinen Preis, deshalb muss hier reingegriffen werden ...
            Case 15     '### Rhuter undEcohoth
                m = 120000
            Case 16     '### Tarakaner
                m = 25000
            Case 17     '### Oktadhaam
                m = 65000
            Case 18     '### Haiji
                m = 93000
            Case 19     '### Magalusia
                m = 30000
            Case 20     '### BetaCorps
                m = 160000
            Case 21     '### Arthra
                m = 80000
            Case 22     '### Whelarians
                m = 75000
            Case 23     '### Sinyara
                m = 85000
            Case 24     '### Wyvarna
                m = 65000
            Case 25     '### Wanderer
                m = 600000
            Case 26     '### Sonderlerecht
                m = 250000        '2.5er wird in der Zuweisung berechnet ...
        End Select
        ' Index 14, or any index without a case such as -1 when nothing is selected, leaves m at
        ' 0. That case uses a fixed 35000 without the 2.5 division. dblChara = 1 makes the LT
        ' level have no effect, and it also skips the heading and the level-50 comparison below.
        If m = 0 Then
            dblChara = 1
            m = 35000
        Else
            '### Normale Berechnung
            m = CLng(m / 2.5)   ' --> Die Preise sind aufgebläht, darum Rückrechnung
        End If


        '### Vorbereitungen zur Berechnung abgeschlossen...


        '### Dauer berechnen
        T0 = 0
        ' The time for each level step i is m * i * 0.97 ^ LT-level * bonus, summed for i = A to B
        ' - 1 and rounded to Long at every step. Example: Basath (m = 17200 / 2.5 = 6880), levels
        ' 1 to 3, LT 0, no bonus gives 6880 + 13760 = 20640 s.
        For i = lngLevelA To lngLevelB - 1
            T0 = CLng(T0 + m * i * dblChara ^ leveln * dblBonus)
        Next
        If dblChara < 1 Then
            strText = "Dauer bei Deiner angegebenen Lerntechnik-Stufe:" & vbNewLine
        End If
        strText = strText & Sekundenumrechnung(T0)
        ' The saving is only shown below level 50, and then T0 - y is never negative, because 0.97
        ' ^ 50 is smaller than 0.97 ^ leveln.
        If leveln < 50 And dblChara < 1 Then
            y = 0
            For i = lngLevelA To lngLevelB - 1
                y = CLng(y + m * i * dblChara ^ 50 * dblBonus)
            Next
            strText = strText & vbNewLine & vbNewLine & "ZEITERSPARNIS bei Lerntechnik Stufe 50:" & vbNewLine
            strText = strText & Sekundenumrechnung(T0 - y)
        End If

        '### Label füllen
        Me.lblResultChara.Text = strText

    End Sub

    Private Sub cboChara_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChara.SelectedIndexChanged
        If blnInitializing = True Then Exit Sub
        If blnReady = True Then
            Me.btnG.PerformClick()
        End If
    End Sub

    Private Sub cboLT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLT.SelectedIndexChanged
        If blnInitializing = True Then Exit Sub
        If blnReady = True Then
            Me.btnG.PerformClick()
        End If
    End Sub

    Private Sub cbBonus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBonus.CheckedChanged
        If blnInitializing = True Then Exit Sub
        If blnReady = True Then
            Me.btnG.PerformClick()
        End If
    End Sub

#End Region

#Region "Für 10-Angriff"

    Private Sub chk10Angriff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk10Angriff.CheckedChanged
        If blnInitializing = True Then Exit Sub
        If blnReady = True Then
            Me.btnErmitteln.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The share is applied to the value now in txtNPCLP, so repeated presses compound. Example:
    ''' 80% twice turns 1000 into 800 and then 640. CInt throws on non-numeric text.
    ''' </summary>
    Private Sub btnNpcLp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcLp2.Click
        '### LP auf 80% senken
        '### Variablendefinitionen
        Dim intLP As Integer
        '### NPC-LP übertragen
        intLP = CInt(Me.txtNPCLP.Text)
        '### TempLP errechnen
        intLP = CInt(Abrunden((0.8 * intLP)))
        '### TempLP zurückübertragen
        Me.txtNPCLP.Text = intLP
        Me.CalculateFight()
    End Sub

    Private Sub btnNpcLp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcLp1.Click
        '### LP auf 90% senken
        '### Variablendefinitionen
        Dim intLP As Integer
        '### NPC-LP übertragen
        intLP = CInt(Me.txtNPCLP.Text)
        '### TempLP errechnen
        intLP = CInt(Abrunden((0.9 * intLP)))
        '### TempLP zurückübertragen
        Me.txtNPCLP.Text = intLP
        Me.CalculateFight()
    End Sub

    Private Sub btnNpcLp5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcLp5.Click
        '### LP auf 50% senken
        '### Variablendefinitionen
        Dim intLP As Integer
        '### NPC-LP übertragen
        intLP = CInt(Me.txtNPCLP.Text)
        '### TempLP errechnen
        intLP = CInt(Abrunden((0.5 * intLP)))
        '### TempLP zurückübertragen
        Me.txtNPCLP.Text = intLP
        Me.CalculateFight()
    End Sub

    Private Sub btnNpcLp6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNpcLp6.Click
        '### LP auf 40% senken
        '### Variablendefinitionen
        Dim intLP As Integer
        '### NPC-LP übertragen
        intLP = CInt(Me.txtNPCLP.Text)
        '### TempLP errechnen
        intLP = CInt(Abrunden((0.4 * intLP)))
        '### TempLP zurückübertragen
        Me.txtNPCLP.Text = intLP
        Me.CalculateFight()
    End Sub

#End Region

    ''' <summary>
    ''' The Byte fields only hold 0 to 255.
    ''' </summary>
    Private Structure Rasse
        Public Name As String
        Public A As Byte
        Public LP As Byte
        Public I As Byte
    End Structure

    Private Structure myAccounts
        Public Rasse As Integer
        Public XP As Integer
        Public LP As Integer
        Public A As Integer
        Public V As Integer
        Public AW As Integer
        Public VW As Integer
        Public I As Integer
        Public Inner As Boolean
    End Structure

    Private Structure structNPC
        Public strName As String
        Public lngLP As Long
        Public lngOffence As Long
        Public lngDefence As Long
    End Structure

    Private Structure structSpieler
        Public Name As String
        Public XP As Long
        Public A As Long
        Public V As Long
        Public LP As Long
        Public intRasse As Integer
        Public strComment As String
    End Structure

End Class
