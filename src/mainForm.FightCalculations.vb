' Lets the user drag the form by the mouse and computes fight outcomes, against an NPC or against
' another player, from the values in the attack, defence and LP text boxes. It also holds small
' string helpers, the tray and world context menus, and the link handler. The mouse handlers share
' MouseButton and CurrentPosition: a press stores the button and the grab offset, a move shifts
' the form by that offset while Left is held, and a release clears the button. CalculateFight
' writes only to lblResultNPC and CalculateFightPlayer writes only to lblResultSpieler, and
' ResetlblResult blanks the result labels in between. CalculateFightPlayer calls WinCFP to decide
' whether its reported minimum LP needs one extra point.
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private blnMapRead As Boolean

    ' Hier beginnt altes Zeug der Klasse

    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' The press point is stored relative to the form, so a later move keeps that same point
        ' under the cursor.
        MouseButton = e.Button
        With CurrentPosition
            .x = e.X
            .y = e.Y
        End With
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        MouseButton = Nothing
    End Sub

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                With Windows.Forms.Cursor.Position
                    ' The new edge is the screen cursor position minus the grab offset, clamped at
                    ' 0. For example, a cursor at screen y 300 grabbed at y 20 gives Top 280.
                    Me.Top = Math.Max(.y - CurrentPosition.y, 0)
                End With
                With Windows.Forms.Cursor.Position
                    Me.Left = Math.Max(.x - CurrentPosition.x, 0)
                End With

            Case MouseButtons.None

                ' CurrentPosition changes only on a press, so this tests the last press point and
                ' not the live cursor.
                If blnSpecialMode = False Then Return
                If CurrentPosition.x <= 0 Or CurrentPosition.y <= 0 Then
                    Call ChangeWindowSize(1, False)
                End If
        End Select
    End Sub

    ' Dynamische MouseEvents
    ''''''''''''''''''''''''
    Private Sub Dyn_OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim X As Integer
        Dim Y As Integer
        ' X and Y stay 0 for controls placed directly on the form. For a control inside a
        ' container, the container's offset is added so the stored point is relative to the form.
        ' Only one level of nesting is counted. For example, a click at e.X 5 on a control at Left
        ' 10 in a panel at Left 100 stores x 115.
        If Not Sender.Parent Is Me Then
            X = Sender.Parent.Left
            Y = Sender.Parent.Top
        End If
        MouseButton = e.Button
        With CurrentPosition
            .x = e.X + Sender.Left + X
            .y = e.Y + Sender.Top + Y
        End With
    End Sub

    Private Sub Dyn_OnMouseEnter(ByVal Sender As Object, ByVal e As System.EventArgs)
        blnEnter = True
    End Sub

    Private Sub Dyn_OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MouseButton = Nothing
    End Sub

    Private Sub Dyn_OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Select Case MouseButton
            Case MouseButtons.Left
                With Windows.Forms.Cursor.Position
                    Me.Top = Math.Max(.y - CurrentPosition.y, 0)
                End With
                With Windows.Forms.Cursor.Position
                    Me.Left = Math.Max(.x - CurrentPosition.x, 0)
                End With

            Case MouseButtons.None

        End Select
    End Sub

    Private Sub Dyn_OnDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Passing True keeps the copied text on the clipboard after the application exits.
        Clipboard.SetDataObject(sender.Text, True)
    End Sub

    Private Function ApplicationPath() As String
        ApplicationPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location())
    End Function

    Private Sub ResetlblResult()
        ' Skips clearing while the form is still initializing, the same guard CalculateFight uses.
        If blnInitializing = True Then Exit Sub

        lblResultNPC.Text = ""
        lblResultSpieler.Text = ""
        lblResultAka1.Text = ""
        lblResultAka2.Text = ""
        lblResultAka3.Text = ""
    End Sub

    Private Sub CalculateFight()
        Dim iA As Integer
        Dim iA_nd As Integer
        Dim iV As Integer
        Dim iLP As Integer
        Dim iA_ As Integer
        Dim iLP_ As Integer
        Dim iSchlag As Integer
        Dim dSchlag As Double
        Dim iSchlag_ As Integer
        Dim dSchlag_ As Double
        Dim iGruppe As Double
        Dim strResult As String
        Dim intSchläge As Integer
        Dim intSchläge2 As Integer

        If blnInitializing = True Then Exit Sub

        ' CInt throws on text that is empty or not numeric, so every box must hold a number before
        ' this runs.
        iA = CInt(txtA.Text)
        iV = CInt(txtV.Text)
        iLP = CInt(txtLP.Text)
        iA_ = CInt(txtNPCOffence.Text)
        iA_nd = 0
        iLP_ = CInt(txtNPCLP.Text)

        ' Each step of the group index adds 30 percent: index 0 gives 1.0 and index 2 gives 1.6.
        iGruppe = 1 + 0.3 * cboNPCGruppe.SelectedIndex

        ' The match ignores case. The message below cuts the last 9 characters, which is the
        ' length of " - UNIQUE" (and of " - GRUPPE").
        If InStr(UCase(cboNPC.Text), "- UNIQUE") <> 0 Then
            ' If the NPC's attack reaches the player's LP plus defence, one hit kills the player,
            ' so no hit count is given.
            If iA_ >= iLP + iV Then
                strResult = "Du solltest nicht schlagen" & vbCrLf & Strings.Left(cboNPC.Text, Len(cboNPC.Text) - 9) & " lacht amüsiert"
            Else
                iA = Abrunden(iA * iGruppe)
                ' Math.Round plus the check below gives the hit count. For example, LP_ 100 and
                ' attack 30 give 3.33, which rounds to 3; 90 <= 100 raises it to 4. An attack of 0
                ' makes the quotient infinite, and CInt then throws.
                intSchläge = CInt(Math.Round(iLP_ / iA))
                If intSchläge * iA <= iLP_ Then intSchläge = intSchläge + 1
                ' The same count is made with the attack raised by 25 for the amulet.
                intSchläge2 = CInt(Math.Round(iLP_ / (iA + 25)))
                If intSchläge2 * (iA + 25) <= iLP_ Then intSchläge2 = intSchläge2 + 1
                strResult = strResult & "Du benötigst " & intSchläge & " Schläge" & vbCrLf & _
                "Du verlierst " & Math.Max(1, iA_ - iV) & " LP pro Schlag" & vbCrLf & "(mit Amulett der Feuersbrunst ca. " & intSchläge2 & " Schläge)"
            End If
        ElseIf InStr(UCase(cboNPC.Text), "- GRUPPE") <> 0 Then
            ' Index 0 gives a factor of exactly 1, meaning no group, so a group NPC is refused.
            If iGruppe = 1 Then
                strResult = "Dieses NPC kann nur in einer Gruppe getötet werden."
            Else
                If iA_ >= iLP + iV Then
                    strResult = "Du solltest nicht schlagen" & vbCrLf & Strings.Left(cboNPC.Text, Len(cboNPC.Text) - 9) & " lacht amüsiert"
                Else
                    ' Only the group's share above the player's own attack is counted as damage
                    ' here.
                    iA = CInt(Abrunden(iA * iGruppe) - iA)
                    intSchläge = CInt(Math.Round(iLP_ / iA))
                    If intSchläge * iA <= iLP_ Then intSchläge = intSchläge + 1
                    intSchläge2 = CInt(Math.Round(iLP_ / (iA + 25)))
                    If intSchläge2 * (iA + 25) <= iLP_ Then intSchläge2 = intSchläge2 + 1
                    strResult = strResult & "Du benötigst " & intSchläge & " Schläge" & vbCrLf & _
                    "Du verlierst " & Math.Max(1, iA_ - iV) & " LP pro Schlag" & vbCrLf & "(mit Amulett der Feuersbrunst ca. " & intSchläge2 & " Schläge)"
                End If
            End If
        Else
            iA = Abrunden(iA * iGruppe)

            ' iA_nd is always 0, so the player's damage per hit is the scaled attack. Both damages
            ' are clamped to at least 1.
            iSchlag = iA - iA_nd
            If iSchlag < 1 Then iSchlag = 1

            iSchlag_ = iA_ - iV
            If iSchlag_ < 1 Then iSchlag_ = 1

            ' dSchlag is the number of hits the player needs to kill the NPC, and dSchlag_ is the
            ' number the NPC needs to kill the player.
            dSchlag = iLP_ / iSchlag
            dSchlag_ = iLP / iSchlag_

            ' The player dies first only when they need strictly more hits; a tie goes to the
            ' player.
            If dSchlag > dSchlag_ Then
                ' Damage dealt before dying is the NPC's hit count times the player's damage,
                ' rounded up. For example, LP 50 against NPC damage 10 is 5 hits, so with damage
                ' 20 the player deals 100.
                dSchlag = Math.Round(dSchlag_ * iSchlag, 0)
                If dSchlag < dSchlag_ * iSchlag Then dSchlag = dSchlag + 1

                ' This is the total number of hits needed, rounded up the same way, for the
                ' message below.
                dSchlag_ = Math.Round(iLP_ / iA, 0)
                If dSchlag_ < iLP_ / iA Then dSchlag_ = dSchlag_ + 1

                strResult = strResult & "NPC überlebt mit " & CInt(iLP_ - dSchlag) & " LP" & vbCrLf
                If iA_ >= iLP + iV Then
                    strResult = strResult & "Du stirbst auch bei einem Schlag" & vbCrLf & cboNPC.Text & " schmunzelt frech"
                Else
                    strResult = strResult & "Du benötigst insgesamt " & dSchlag_ & " Schläge" & vbCrLf & _
                    "Du verlierst " & Math.Max(1, iA_ - iV) & " LP pro Schlag"
                End If
            Else
                ' Damage taken is the player's fractional hit count times the NPC's damage,
                ' rounded up. For example, NPC LP 100 and player damage 30 give 3.33 hits; with
                ' NPC damage 10 that is 33.3, so 34 LP are lost. The same 34 is reported as the
                ' minimum LP needed.
                dSchlag_ = Math.Round(dSchlag * iSchlag_, 0)
                If dSchlag_ < dSchlag * iSchlag_ Then dSchlag_ = dSchlag_ + 1

                strResult = strResult & "Du gewinnst den Kampf" & vbCrLf
                strResult = strResult & "Du überlebst mit " & CInt(iLP - dSchlag_) & " LP" & vbCrLf

                strResult = strResult & "Minimal notwendige LP für einen Sieg: " & dSchlag_ & " LP"
            End If
        End If
        lblResultNPC.Text = strResult

    End Sub


    ''' <summary>
    ''' Compares hits needed: the first side needs iLP_ / (iA - iV) hits, and the second needs iLP /
    ''' (iA_ - iV_) hits, with each damage at least 1. It returns True when the first side needs no
    ''' more hits, so a tie counts as a win for the first side.
    ''' </summary>
    Private Function WinCFP(ByVal iA As Integer, ByVal iV As Integer, ByVal iLP As Integer, ByVal iA_ As Integer, ByVal iLP_ As Integer, ByVal iV_ As Integer) As Boolean
        Dim iSchlag As Integer
        Dim iSchlag_ As Integer
        Dim dSchlag As Double
        Dim dSchlag_ As Double

        iSchlag = iA - iV_
        If iSchlag < 1 Then iSchlag = 1

        iSchlag_ = iA_ - iV
        If iSchlag_ < 1 Then iSchlag_ = 1

        dSchlag = iLP_ / iSchlag
        dSchlag_ = iLP / iSchlag_

        If dSchlag <= dSchlag_ Then
            WinCFP = True
        Else
            WinCFP = False
        End If

    End Function

    Private Sub CalculateFightPlayer()
        Dim iA As Integer
        Dim iV As Integer
        Dim iLP As Integer
        Dim iA_ As Integer
        Dim iV_ As Integer
        Dim iLP_ As Integer
        Dim iSchlag As Integer
        Dim iSchlag_ As Integer
        Dim dSchlag As Double
        Dim dSchlag_ As Double
        Dim strResult As String
        Dim intWin As Integer
        Dim intLose As Integer
        Dim intWinGegner As Integer
        Dim intLoseGegner As Integer

        ' The checkbox only swaps which box set fills the plain variables and which fills the
        ' underscored ones. The arithmetic below is the same either way; only the messages differ.
        If chkGegnerAngreifer.Checked Then
            iA = CInt(txtA.Text)
            iV = CInt(txtV.Text)
            iLP = CInt(txtLP.Text)

            iA_ = CInt(txtSpA.Text)
            iV_ = CInt(txtSpV.Text)
            iLP_ = CInt(txtSpLP.Text)
        Else
            iA_ = CInt(txtA.Text)
            iV_ = CInt(txtV.Text)
            iLP_ = CInt(txtLP.Text)

            iA = CInt(txtSpA.Text)
            iV = CInt(txtSpV.Text)
            iLP = CInt(txtSpLP.Text)
        End If

        iSchlag = iA_ - iV
        If iSchlag < 1 Then iSchlag = 1

        iSchlag_ = iA - iV_
        If iSchlag_ < 1 Then iSchlag_ = 1

        ' dSchlag is the number of hits the underscored side needs to kill the plain side, and
        ' dSchlag_ is the reverse.
        dSchlag = iLP / iSchlag
        dSchlag_ = iLP_ / iSchlag_

        If dSchlag > dSchlag_ Then
            ' The plain side wins, and this is the damage it takes, rounded up.
            dSchlag = Math.Round(dSchlag_ * iSchlag, 0)
            If dSchlag < dSchlag_ * iSchlag Then dSchlag = dSchlag + 1

            If chkGegnerAngreifer.Checked Then
                ' iLP - (iLP - dSchlag) equals dSchlag. The check asks whether the underscored
                ' side would win if the plain side had only that much LP. If so, 1 is added to the
                ' reported minimum. For example, damages 10 and 20 with LP 100 and 50 give a
                ' damage of 25; 2.5 hits ties 2.5 hits, so WinCFP is True and the minimum becomes
                ' 26.
                If WinCFP(iA_, iV_, iLP_, iA, CInt(iLP - (iLP - dSchlag)), iV) Then
                    ' The counters start at 0 on every call and rise at most once, so they act as
                    ' a 0 or 1 correction.
                    intWinGegner = intWinGegner + 1
                End If

                strResult = "Gegner verliert den Kampf" & vbCrLf
                strResult = strResult & "Du überlebst mit " & Math.Max(0, CInt(iLP - dSchlag)) & " LP" & vbCrLf

                strResult = strResult & "Minimal notwendige LP für Deinen Sieg: " & iLP - (iLP - dSchlag) + intWinGegner
            Else

                If WinCFP(iA_, iV_, iLP_, iA, CInt(iLP - (iLP - dSchlag)), iV) Then
                    intLose = intLose + 1
                End If

                strResult = "Du verlierst den Kampf" & vbCrLf
                strResult = strResult & "Gegner überlebt mit " & Math.Max(0, CInt(iLP - dSchlag)) & " LP" & vbCrLf

                ' The upper bound on the opponent's LP is the damage minus 1, plus the same
                ' correction.
                strResult = strResult & "Willst Du gewinnen, darf der Gegner nur " & (iLP - (iLP - dSchlag) - 1 + intLose) & " LP haben"
            End If
        Else
            ' The underscored side wins or ties, and this is the damage it takes over its
            ' fractional hit count, rounded up.
            dSchlag_ = Math.Round(dSchlag * iSchlag_, 0)
            If dSchlag_ < dSchlag * iSchlag_ Then dSchlag_ = dSchlag_ + 1

            If chkGegnerAngreifer.Checked Then
                ' If the underscored side would no longer win with LP equal to that damage, the
                ' reported minimum is raised by 1.
                If Not WinCFP(iA_, iV_, CInt(iLP_ - (iLP_ - dSchlag_)), iA, iLP, iV) Then
                    intLoseGegner = intLoseGegner + 1
                End If
                strResult = "Gegner gewinnt den Kampf" & vbCrLf
                strResult = strResult & "Gegner überlebt mit " & Math.Max(0, CInt(iLP_ - dSchlag_)) & " LP" & vbCrLf
                strResult = strResult & "Minimal notwendige LP des Gegners für dessen Sieg: " & iLP_ - (iLP_ - dSchlag_) + intLoseGegner
            Else
                If Not WinCFP(iA_, iV_, CInt(iLP_ - (iLP_ - dSchlag_)), iA, iLP, iV) Then
                    intWin = intWin + 1
                End If
                strResult = "Du gewinnst den Kampf" & vbCrLf
                strResult = strResult & "Du überlebst mit " & Math.Max(0, CInt(iLP_ - dSchlag_)) & " LP" & vbCrLf

                strResult = strResult & "Minimal notwendige LP für Deinen Sieg: " & iLP_ - (iLP_ - dSchlag_) + intWin
            End If
        End If

        lblResultSpieler.Text = strResult

    End Sub

    ''' <summary>
    ''' Umlauts are spelled out as two letters, for example ä becomes ae. Characters that match no
    ''' case are dropped. Empty or Nothing input returns Nothing, because tmp is never assigned.
    ''' </summary>
    Private Function CheckStr(ByVal strParam As String) As String
        Dim tmp As String
        Dim i As String

        If Not (strParam = "" Or strParam Is Nothing) Then
            For Each i In strParam
                Select Case i
                    Case 0 To 9, "a" To "z", "A" To "Z", _
                    "-", " ", "_", "=", _
                    "é", "á", "ó", "í", "ú"
                        ' OK
                        tmp = tmp & i

                    Case "ä"
                        tmp = tmp & "ae"

                    Case "Ä"
                        tmp = tmp & "Ae"

                    Case "ü"
                        tmp = tmp & "ue"

                    Case "Ü"
                        tmp = tmp & "Ue"

                    Case "ö"
                        tmp = tmp & "oe"

                    Case "Ö"
                        tmp = tmp & "Oe"
                End Select
            Next
        End If

        Return tmp
    End Function

    ''' <summary>
    ''' Collects digits until the first space and skips any other character. For example, "12a3 45"
    ''' gives "123". Empty input, or input with no digits, gives "1".
    ''' </summary>
    Private Function CheckNO(ByVal strParam As String) As String
        Dim tmp As String
        Dim i As String

        If strParam = "" Or strParam Is Nothing Then Return "1"
        For Each i In strParam
            If i Like "[0-9]" Then
                ' eine Zahl --> OK
                tmp = tmp & i
            ElseIf i = " " Then
                Exit For
            End If
        Next
        If tmp = "" Then tmp = "1"
        Return tmp
    End Function


    ''' <summary>
    ''' The menu items are added on every call, so calling this twice duplicates them.
    ''' </summary>
    Private Sub InitializeNotifyIcon()

        With NotifyIcon1
            .Icon = Me.Icon
            .Text = "Lanlevia´s Kampfrechner v5.1"
            .Visible = True
            .ContextMenu = ContextMenuTray
        End With

        MenuItemTray1 = New MenuItem("Wiederherstellen", AddressOf MenuItemTray1_Click)
        MenuItemTray2 = New MenuItem("Beenden", AddressOf MenuItemTray2_Click)

        ContextMenuTray.MenuItems.Add(MenuItemTray1)
        ContextMenuTray.MenuItems.Add(MenuItemTray2)

        With cboWelt
            .ContextMenu = ContextMenuWelt
        End With

        MenuItemWelt1 = New MenuItem("Neue Welt hinzufügen", AddressOf MenuItemWelt1_Click)

        ContextMenuWelt.MenuItems.Add(MenuItemWelt1)

    End Sub

    Private Function getTextINI(ByVal strText As String, ByVal blnLeftText As Boolean) As String
        Dim iPos As Integer

        ' Splits at the first "=": "key=value" gives "key" or "value". Without "=", or with "=" as
        ' the first character, the result is Nothing.
        iPos = strText.IndexOf("=", 0)
        If iPos > 0 Then
            If blnLeftText = True Then
                getTextINI = strText.Substring(0, iPos)
            Else
                getTextINI = strText.Substring(iPos + 1, strText.Length - iPos - 1)
            End If
        End If
    End Function

    Private Sub DynLinkLabel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim strLink As String

        ' Only the first link of the label is marked visited, whichever link was clicked.
        sender.Links(0).Visited = True
        strLink = e.Link.LinkData

        ' Only data starting with "http" is launched. Any error from Process.Start is ignored by
        ' the On Error Resume Next around it.
        If Not vbNullString = strLink And strLink.StartsWith("http") Then
            On Error Resume Next
            System.Diagnostics.Process.Start(strLink)
            On Error GoTo 0
        End If

    End Sub

End Class
