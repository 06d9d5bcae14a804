' Runs a 4×4 sliding-tile puzzle on the form, switches the form between a collapsed and an
' expanded height, and computes academy (Aka) recommendations that split the available XP between
' Stärke and LP. InitializePuzzle keeps its game state in static locals. It must first be called
' with 0 to shuffle and start a game; only then do calls with any other value and the clicked
' control move tiles, and -1 ends the game. DrawPuzzle paints each tile control with its 32-pixel
' slice of PuzzleBitmap, using the same column-first order that InitializePuzzle uses for
' positions. CalculateAkas reads the player's values for the selected world from arrMe and the
' race base values from arrRassen, then either writes result text to the lblResultAka labels or
' returns one figure, using Abrunden as its floor function.
Imports System.String
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' intParam selects the action: 0 shuffles and starts a game, -1 gives up, and any other value
    ''' treats cParam as the clicked tile and tries to slide it into the gap. Positions are numbered
    ''' 1 to 16 and run down each column first, so position p sits at column (p-1)\4 and row (p-1)
    ''' Mod 4 of 32-pixel cells starting at xlblPuzzleBackground.
    ''' </summary>
    Private Sub InitializePuzzle(ByVal intParam As Integer, ByVal cParam As Control)
        ' Static, so the active flag and the move counter survive between calls. Clicks are
        ' ignored while the flag is False, which is also its value before the first start.
        Static blnPuzzleActive As Boolean
        Static intPuzzleCount As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim NachbarOffset() As Integer
        Dim Rnd_NachbarOffset As Integer
        Dim TempNachbarPos As Integer
        Dim arrInPosition() As Byte
        Dim P0 As Integer
        Dim P1 As Integer
        Dim P2 As Integer
        Dim P3 As Integer
        Dim Q0 As Integer
        Dim Q1 As Integer
        Dim Q2 As Integer
        Dim Q3 As Integer
        ' Grid origin for both placing the tiles and the solved test; every cell offset is a
        ' multiple of 32 from here.
        Dim iX0 As Integer = xlblPuzzleBackground.Left
        Dim iY0 As Integer = xlblPuzzleBackground.Top

        Select Case intParam
            Case 0

                ' arrInPosition is the inverse of arrPuzzle: arrInPosition(p-1) holds the index of
                ' the tile at position p, so the shuffle can find the tile to swap with the gap
                ' without searching.
                ReDim arrInPosition(15)

                lblStatusPuzzle.Text = ""
                blnPuzzleActive = True
                intPuzzleCount = 0
                Randomize()

                '########### change to be in washed state - start #########################
                If intParam = 0 Then
                    ' Fixed start layout in which arrPuzzle(i) is the position of tile i+1, and
                    ' index 15 is the gap tile pctPuzzle16. Each value from 1 to 16 appears
                    ' exactly once, which the inverse table below relies on.
                    arrPuzzle(0) = 14
                    arrPuzzle(1) = 1
                    arrPuzzle(2) = 16
                    arrPuzzle(3) = 3
                    arrPuzzle(4) = 12
                    arrPuzzle(5) = 10
                    arrPuzzle(6) = 11
                    arrPuzzle(7) = 5
                    arrPuzzle(8) = 13
                    arrPuzzle(9) = 8
                    arrPuzzle(10) = 9
                    arrPuzzle(11) = 2
                    arrPuzzle(12) = 6
                    arrPuzzle(13) = 15
                    arrPuzzle(14) = 4
                    arrPuzzle(15) = 7
                End If

                ' Example: arrPuzzle(0) = 14 gives arrInPosition(13) = 0, meaning position 14
                ' holds tile index 0.
                For X = 0 To 15
                    arrInPosition(arrPuzzle(X) - 1) = X
                Next


                ' Shuffles by making random legal moves of the gap, so the scrambled layout can
                ' always be solved. Inside this case intParam is 0, so 200 moves are made.
                For X = 1 To (200 + (100 * Abs(intParam)))
                    Y = 0
                    ' NachbarOffset(0) stays unused. Candidates are stored from index 1 up to Y,
                    ' where Y counts the positions next to the gap.
                    ReDim NachbarOffset(0)
                    ' In this numbering p-4 and p+4 are the neighbouring columns, and the two Mod
                    ' 4 tests keep the gap from stepping past the top or bottom of its column.
                    ' Example: a gap at 5 yields 1, 9 and 6, but not 4, because (5-1) Mod 4 = 0.
                    If arrPuzzle(15) - 4 > 0 Then
                        Y = Y + 1
                        ReDim Preserve NachbarOffset(Y)
                        NachbarOffset(Y) = arrPuzzle(15) - 4
                    End If
                    If arrPuzzle(15) + 4 < 17 Then
                        Y = Y + 1
                        ReDim Preserve NachbarOffset(Y)
                        NachbarOffset(Y) = arrPuzzle(15) + 4
                    End If
                    If (arrPuzzle(15) - 1) Mod 4 > 0 Then
                        Y = Y + 1
                        ReDim Preserve NachbarOffset(Y)
                        NachbarOffset(Y) = arrPuzzle(15) - 1
                    End If
                    If (arrPuzzle(15)) Mod 4 > 0 Then
                        Y = Y + 1
                        ReDim Preserve NachbarOffset(Y)
                        NachbarOffset(Y) = arrPuzzle(15) + 1
                    End If
                    ' Picks an index from 1 to Y, because Rnd returns values from 0 up to but not
                    ' including 1.
                    Rnd_NachbarOffset = Int(Y * Rnd()) + 1
                    ' Swaps the gap with the chosen neighbour in both tables. The gap takes the
                    ' neighbour's position, the tile found there through arrInPosition takes the
                    ' old gap position, and the two inverse entries are exchanged. TempNachbarPos
                    ' keeps the old gap position because Y is reused for the tile index.
                    Y = arrPuzzle(15)
                    TempNachbarPos = Y
                    arrPuzzle(15) = NachbarOffset(Rnd_NachbarOffset)
                    arrPuzzle(arrInPosition(NachbarOffset(Rnd_NachbarOffset) - 1)) = Y
                    Y = arrInPosition(NachbarOffset(Rnd_NachbarOffset) - 1)
                    arrInPosition(NachbarOffset(Rnd_NachbarOffset) - 1) = 15
                    arrInPosition(TempNachbarPos - 1) = Y
                Next
                '########### change to be in washed state - end ##########################

                pctPuzzle01.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(0) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(0) - 1) Mod 4)))
                ' Every tile uses the same mapping: x comes from (p-1)\4 and y from (p-1) Mod 4.
                ' Example: p = 6 places the tile one cell right of and one cell below the origin.
                pctPuzzle02.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(1) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(1) - 1) Mod 4)))
                pctPuzzle03.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(2) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(2) - 1) Mod 4)))
                pctPuzzle04.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(3) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(3) - 1) Mod 4)))
                pctPuzzle05.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(4) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(4) - 1) Mod 4)))
                pctPuzzle06.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(5) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(5) - 1) Mod 4)))
                pctPuzzle07.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(6) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(6) - 1) Mod 4)))
                pctPuzzle08.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(7) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(7) - 1) Mod 4)))
                pctPuzzle09.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(8) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(8) - 1) Mod 4)))
                pctPuzzle10.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(9) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(9) - 1) Mod 4)))
                pctPuzzle11.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(10) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(10) - 1) Mod 4)))
                pctPuzzle12.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(11) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(11) - 1) Mod 4)))
                pctPuzzle13.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(12) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(12) - 1) Mod 4)))
                pctPuzzle14.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(13) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(13) - 1) Mod 4)))
                pctPuzzle15.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(14) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(14) - 1) Mod 4)))
                pctPuzzle16.Location = New System.Drawing.Point(iX0 + (32 * ((arrPuzzle(15) - 1) \ 4)), iY0 + (32 * ((arrPuzzle(15) - 1) Mod 4)))
                ' The gap tile keeps a Location but is hidden during play; it is shown again only
                ' once the puzzle is solved.
                pctPuzzle16.Visible = False
                lblBlackPuzzle.Visible = False
                Timer1.Enabled = True
                ' DiffZeit records the moment the game starts, together with enabling Timer1;
                ' Timer1 is disabled again on giving up and on solving.
                DiffZeit = Date.Now


            ' Giving up leaves the tiles where they are, stops Timer1, clears the status text and
            ' blocks further moves.
            Case -1 ' aufgeben
                blnPuzzleActive = False
                lblBlackPuzzle.Visible = True
                Timer1.Enabled = False
                lblStatusPuzzle.Text = ""
            Case Else
                If blnPuzzleActive Then
                    ' Every click while a game is active is counted, including clicks on tiles
                    ' that are not next to the gap and so do not move.
                    intPuzzleCount = intPuzzleCount + 1

                    With pctPuzzle16
                        P0 = .Left
                        P1 = .Top
                    End With

                    ' A tile moves only when its Manhattan distance to the hidden gap tile is
                    ' exactly one 32-pixel cell; the two controls then swap locations. arrPuzzle
                    ' is not updated on moves, so the solved test reads the control positions
                    ' directly.
                    If Abs(Abs(P0 - cParam.Left) + Abs(P1 - cParam.Top)) = 32 Then
                        pctPuzzle16.Location = New System.Drawing.Point(cParam.Left, cParam.Top)
                        cParam.Location = New System.Drawing.Point(P0, P1)
                    End If

                    ' Left edges P0 to P3 of the four columns and top edges Q0 to Q3 of the four
                    ' rows.
                    P0 = iX0
                    P1 = iX0 + 32
                    P2 = iX0 + 64
                    P3 = iX0 + 96

                    Q0 = iY0
                    Q1 = iY0 + 32
                    Q2 = iY0 + 64
                    Q3 = iY0 + 96

                    ' The puzzle counts as solved when tile n sits at position n: tiles 1 to 4
                    ' fill the first column from top to bottom, tiles 5 to 8 the second column,
                    ' and so on.
                    If (pctPuzzle16.Left = P3 And _
                        pctPuzzle15.Left = P3 And _
                        pctPuzzle14.Left = P3 And _
                        pctPuzzle13.Left = P3) AndAlso _
                        (pctPuzzle16.Top = Q3 And _
                        pctPuzzle15.Top = Q2 And _
                        pctPuzzle14.Top = Q1 And _
                        pctPuzzle13.Top = Q0) AndAlso _
                        (pctPuzzle12.Left = P2 And _
                        pctPuzzle11.Left = P2 And _
                        pctPuzzle10.Left = P2 And _
                        pctPuzzle09.Left = P2) AndAlso _
                        (pctPuzzle12.Top = Q3 And _
                        pctPuzzle11.Top = Q2 And _
                        pctPuzzle10.Top = Q1 And _
                        pctPuzzle09.Top = Q0) AndAlso _
                        (pctPuzzle08.Left = P1 And _
                        pctPuzzle07.Left = P1 And _
                        pctPuzzle06.Left = P1 And _
                        pctPuzzle05.Left = P1) AndAlso _
                        (pctPuzzle08.Top = Q3 And _
                        pctPuzzle07.Top = Q2 And _
                        pctPuzzle06.Top = Q1 And _
                        pctPuzzle05.Top = Q0) AndAlso _
                        (pctPuzzle04.Left = P0 And _
                        pctPuzzle03.Left = P0 And _
                        pctPuzzle02.Left = P0 And _
                        pctPuzzle01.Left = P0) AndAlso _
                        (pctPuzzle04.Top = Q3 And _
                        pctPuzzle03.Top = Q2 And _
                        pctPuzzle02.Top = Q1 And _
                        pctPuzzle01.Top = Q0) Then
                        Timer1.Enabled = False
                        blnPuzzleActive = False
                        pctPuzzle16.Visible = True
                        ' The label's current text is kept inside the message, followed by the
                        ' move count.
                        lblStatusPuzzle.Text = "Geschafft in: " & lblStatusPuzzle.Text & vbCrLf & "Anzahl Züge: " & intPuzzleCount
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Draws each tile's 32×32 slice of PuzzleBitmap at the control's top-left corner. Source
    ''' slices are taken column by column (x steps after every four tiles, y steps within a column),
    ''' the same order the puzzle uses, so tile n belongs at position n. Drawing through
    ''' CreateGraphics is not retained, so a repaint of a tile erases it until this runs again.
    ''' </summary>
    Private Sub DrawPuzzle()
        Dim myGraphics As Graphics
        myGraphics = pctPuzzle01.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(0, _
             0, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle02.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(0, _
             32, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle03.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(0, _
             64, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle04.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(0, _
             96, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle05.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(32, _
             0, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle06.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(32, _
             32, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle07.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(32, _
             64, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle08.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(32, _
             96, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle09.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(64, _
             0, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle10.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(64, _
             32, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle11.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(64, _
             64, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle12.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(64, _
             96, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle13.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(96, _
             0, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle14.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(96, _
             32, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle15.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(96, _
             64, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics = pctPuzzle16.CreateGraphics()
        myGraphics.DrawImage(PuzzleBitmap, 0, 0, New System.Drawing.Rectangle(96, _
             96, 32, 32), System.Drawing.GraphicsUnit.Pixel)

        myGraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Collapses the form to MIN_HEIGHT or expands it to fit the visible group boxes, with both
    ''' heights scaled by dblPixelFactor. intParam 0 toggles, a negative value can only expand, and
    ''' a positive value can only collapse; blnParam True forces the expand branch whatever the
    ''' current height.
    ''' </summary>
    Private Sub ChangeWindowSize(ByVal intParam As Integer _
                                 , Optional ByVal blnParam As Boolean = False)
        Dim intGroupBoxes As Integer
        ' The collapsed state is recognised only by an exact height match, so the form must have
        ' been sized with the same CInt(MIN_HEIGHT * dblPixelFactor) value for a toggle to expand
        ' it.
        If (Me.Height = CInt(MIN_HEIGHT * dblPixelFactor) And intParam <= 0) Or blnParam Then
            ' The expanded height follows the deepest visible group: 463 when grp3 or grp4 is
            ' shown, 336 for grp2, and otherwise 294. Example: with dblPixelFactor 1.25 and grp2
            ' visible, the height becomes 420.
            If grp3.Visible Or grp4.Visible Then intGroupBoxes = 463 * dblPixelFactor _
            Else If grp2.Visible Then intGroupBoxes = 336 * dblPixelFactor _
            Else intGroupBoxes = 294 * dblPixelFactor
            With Me
                .Size = New System.Drawing.Size(.Width, intGroupBoxes)
            End With
            With btnMinimizeToTop
                .Text = "¯"
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, _
        System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .TextAlign = System.Drawing.ContentAlignment.TopCenter
            End With
        Else
            If Me.Height > CInt(MIN_HEIGHT * dblPixelFactor) And intParam >= 0 Then
                ' With 99, pending window messages are processed first, and the collapse is
                ' abandoned if blnEnter is set by then.
                If intParam = 99 Then
                    System.Windows.Forms.Application.DoEvents()
                    If blnEnter Then Exit Sub
                End If
                With Me
                    .Size = New System.Drawing.Size(.Width, MIN_HEIGHT * dblPixelFactor)
                End With
                With btnMinimizeToTop
                    ' The collapsed state shows the Webdings "1" glyph aligned to the bottom,
                    ' while the expand branch sets a bold overline aligned to the top.
                    .Text = "1"
                    .Font = New System.Drawing.Font("Webdings", 11.25!, _
                    System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    .TextAlign = System.Drawing.ContentAlignment.BottomCenter
                End With

            End If
        End If
    End Sub

    ''' <summary>
    ''' Floors a Double to a Long. Round uses banker's rounding and can land above the input, so
    ''' stepping down by one gives the floor. Examples: 2.5 rounds to 2 and stays 2, 2.7 rounds to 3
    ''' and becomes 2, and -2.3 rounds to -2 and becomes -3.
    ''' </summary>
    Private Function Abrunden(ByVal dblParam As Double) As Long
        Abrunden = Round(dblParam)
        If dblParam < Abrunden Then Abrunden = Abrunden - 1
    End Function

#Region " Calculate Akas "
    ' intParam > 0 impacts intChart:
    '       Einkauf rechnen
    ' intParam = 0 impacts intchart:
    '       eigene Akas Limit
    ' intParam < 0 impacts intchart:
    '       Gegner-XP knacken
    Private Function CalculateAkas(ByVal intParam As Double, Optional ByVal intChart As Integer = 0) As Integer
        ' intChart = 0 -> Result for Akas
        ' intChart = 1 -> Needed Stärke 
        ' intChart = 2 -> Needed LPs
        ' intChart = 3 -> Needed XPs

        Const intAkaXP As Integer = 100

        ' Aka costs used throughout: a Stärke aka costs 130 XP, an LP aka costs intAkaXP (100) XP,
        ' and an Int aka costs 40 XP. intParam is a Double despite its name, so fractional steps
        ' such as 0.25 are possible.
        Dim strAkaLimit As String
        Dim intStärkeItems As Integer
        Dim intStärkeSet As Integer
        Dim intVW As Integer

        Dim intMinVerteidigung As Integer
        Dim intLP_Rasse As Integer
        Dim dblQuot As Double
        Dim dblBestQuot As Double
        Dim intStärke_Limit As Integer
        Dim intBestStärke As Integer
        Dim intBestLP As Integer
        Dim lngXP As Long

        Dim intAW As Integer
        Dim intLPE As Integer
        Dim intBestLPE_anteil As Integer
        Dim intSp_VW As Long
        Dim intSp_LP As Long
        Dim intSpStärke As Long
        Dim offLDA_Limit As Integer
        Dim offInt_Limit As Integer
        Dim intPercent10 As Integer
        Dim intEndLPE_anteil As Integer

        Dim intAkaWelt As Integer

        Dim intAkaVar As Integer
        Dim lngAkaVar As Long

        ' cboLPE must hold a number, and cboWelt and cboRasse must have a selection. CInt throws
        ' on other text, and an index of -1 falls outside arrMe and arrRassen.
        intLPE = CInt(cboLPE.Text)
        If chk10Angriff.Checked Then
            intPercent10 = 10
        Else
            intPercent10 = 0
        End If

        intAkaWelt = cboWelt.SelectedIndex
        ' if I am in the inner universe then there are 110 free Stärkepunkte
        If arrMe(intAkaWelt).Inner Then
            ' The inner universe adds 110 XP to the displayed limit. When chkBestAkaOnly is
            ' checked, the same amount is also taken off the XP available to the search.
            offInt_Limit = 110
        End If

        ' calculate Akalimit coming from Stärke + LP
        intStärkeSet = Max(0, arrMe(intAkaWelt).A - arrMe(intAkaWelt).AW - arrRassen(cboRasse.SelectedIndex).A - Abrunden(arrMe(intAkaWelt).XP / intAkaXP))

        ' Here intLP_Rasse means LP above the race base, that is, LP akas already visited. Further
        ' down it is reused for the race base LP itself.
        intLP_Rasse = Max(0, arrMe(intAkaWelt).LP - arrRassen(cboRasse.SelectedIndex).LP)

        intStärkeItems = Max(0, arrMe(intAkaWelt).I - arrRassen(cboRasse.SelectedIndex).I - Abrunden(arrMe(intAkaWelt).XP / (intAkaXP * 10 / 12)))

        ' Runs only for intParam <= 0. The XP already spent is Stärke akas × 130 + LP akas × 100 +
        ' Int akas × 40 + the inner bonus, where Stärke akas are A minus AW, race A and
        ' floor(XP/100). Example: 2 Stärke, 3 LP and 5 Int akas outside the inner universe give
        ' 260 + 300 + 200 = 760.
        If intParam <= 0 Then
            strAkaLimit = "Errechnetes Akademie-Limit: " _
            & (intStärkeSet * 130) + (intLP_Rasse * intAkaXP) + (intStärkeItems * 40) + offInt_Limit
            If (intStärkeSet * 130) + (intLP_Rasse * intAkaXP) + (intStärkeItems * 40) + offInt_Limit > arrMe(intAkaWelt).XP Then
                strAkaLimit = strAkaLimit & "  (Aka-Limit übersteigt XP)"
            End If
            strAkaLimit = strAkaLimit & vbCrLf & intLP_Rasse & " LP  -  " & intStärkeSet & " Stärke  -  " & intStärkeItems & " Int Akas besucht"
            If intChart = 0 Then lblResultAka1.Text = strAkaLimit
        End If

        ' calculate Akalimit coming from Stärke + LP

        intAkaWelt = cboWelt.SelectedIndex

        ' get my starting values as calculation basis
        ' keep in mind only VW, AW and XPs can change
        lngXP = arrMe(intAkaWelt).XP
        intAW = arrMe(intAkaWelt).AW
        intVW = arrMe(intAkaWelt).VW

        ' if this calculation is based on intParam
        ' --> the userinput added to User's XPs
        ' else better as function param...
        If intParam > 0 Then
            ' With intChart 0, intParam is an XP increase counted in hundreds, so 0.25 adds 25 XP.
            ' With any other intChart it replaces the XP outright.
            If intChart = 0 Then
                lngXP = lngXP + Round(intParam * intAkaXP)
            Else
                lngXP = intParam
            End If
        End If

        ' When checked, the XP already committed to Int akas and the inner bonus are deducted
        ' before the search. When unchecked, both are zeroed so the full XP is searched.
        If chkBestAkaOnly.Checked Then
            offLDA_Limit = intStärkeItems * 40
        Else
            intStärkeItems = 0
            offInt_Limit = 0
        End If

        intAkaVar = cboRasse.SelectedIndex

        ' add rasse values A, LP to own values
        intAW = intAW + arrRassen(intAkaVar).A
        intLP_Rasse = arrRassen(intAkaVar).LP

        ' add the XP bonus to AW and VW
        intAW = intAW + (Abrunden(lngXP / intAkaXP))
        ' The bonuses use the XP including any intParam increase but before the deductions below:
        ' one attack point per 100 XP and one defence point per 250 XP. Example: 760 XP adds 7 to
        ' intAW and 3 to intVW.
        intVW = intVW + (Abrunden(lngXP / 250))

        ' take XP minus the limits already used
        lngXP = Max(lngXP - offInt_Limit - offLDA_Limit, 0)

        ' maximum possible Stärke Akas
        intMinVerteidigung = CInt(Max(Abrunden(lngXP / 130), 0))

        ' Searches from the most Stärke akas the XP allows down to none, with each candidate
        ' spending the rest on LP akas. Example: 500 XP gives the candidates 3 Stärke + 1 LP, 2 +
        ' 2, 1 + 3 and 0 + 5. For negative intParam the search is skipped and both best values
        ' stay 0.
        If intParam >= 0 Then
            intBestLP = 0
            intBestStärke = intMinVerteidigung
            For lngAkaVar = intMinVerteidigung To 0 Step -1

                ' maximum possible LP Akas with the remaining XP
                intStärke_Limit = CInt(Abrunden((lngXP - lngAkaVar * 130) / intAkaXP))

                ' Both margins are attack above intVW. The AW-independent part (race A, XP bonus,
                ' Stärke akas) is raised by the 10 % from chk10Angriff and floored, AW is added
                ' back, and intVW is subtracted. The result is clamped to at least 1 so the
                ' division below never meets zero or a negative. intEndLPE_anteil uses the current
                ' best Stärke, intBestLPE_anteil the candidate's.
                intEndLPE_anteil = CInt(Abrunden((intAW + intBestStärke - arrMe(cboWelt.SelectedIndex).AW) _
                             * (1 + (intPercent10 / 100))) + arrMe(cboWelt.SelectedIndex).AW - intVW)
                If intEndLPE_anteil < 1 Then intEndLPE_anteil = 1
                intBestLPE_anteil = CInt(Abrunden((intAW + lngAkaVar - arrMe(cboWelt.SelectedIndex).AW) _
                              * (1 + (intPercent10 / 100))) + arrMe(cboWelt.SelectedIndex).AW - intVW)
                If intBestLPE_anteil < 1 Then intBestLPE_anteil = 1

                ' Each quotient is boosted LP over an attack margin, where boosted LP is (race LP
                ' + LP akas) raised by the cboLPE percentage and floored. dblQuot takes the
                ' candidate's LP akas, dblBestQuot the best so far.
                dblQuot = Abrunden((intLP_Rasse + intStärke_Limit) * (1 + (intLPE / 100))) / intEndLPE_anteil
                dblBestQuot = Abrunden((intLP_Rasse + intBestLP) * (1 + (intLPE / 100))) / intBestLPE_anteil

                ' Using >= lets ties go to the later candidate, which has fewer Stärke akas
                ' because the loop counts down.
                If dblQuot >= dblBestQuot Then
                    intBestLP = intStärke_Limit
                    intBestStärke = CInt(lngAkaVar)
                End If
            Next
        End If

        ' intChart 0 only writes labels and returns the default 0. Other values return a figure
        ' and leave every result label untouched.
        If intChart = 0 Then
            ' write result to display
            Select Case intParam
                Case 0
                    ' lngXP here is the XP after the deductions. The totals line repeats the
                    ' boosted LP and the attack formula of the search, but without subtracting
                    ' intVW.
                    strAkaLimit = lngXP & " max. verfügbares Aka-Limit für LP und Stärke" & vbCrLf
                    strAkaLimit = strAkaLimit & intBestLP & " LP und " & intBestStärke & " Stärke - empfohlene Akakombination (" & intBestLP * intAkaXP + intBestStärke * 130 & ")" & vbCrLf
                    strAkaLimit = strAkaLimit & Abrunden((intBestLP + intLP_Rasse) * (1 + (intLPE / 100))) & " LP und " & Abrunden((intAW + intBestStärke - arrMe(cboWelt.SelectedIndex).AW) _
                              * (1 + (intPercent10 / 100))) + arrMe(cboWelt.SelectedIndex).AW & " Angriff - resultierende Gesamtwerte mit Waffe"

                Case -1
                    strAkaLimit = "Gegner " & cboSpieler.Text & " (" & cboSpRasse.Text & ")" & vbCrLf & "hat A=" _
                            & intSpStärke & " / V=" & intSp_VW & " / LP=" & intSp_LP & vbCrLf & vbCrLf
                    strAkaLimit = strAkaLimit & intBestLP & " LP und " & intBestStärke & " Stärke - empfohlene Akakombination (" & intBestLP * intAkaXP + intBestStärke * 130 & ")" & vbCrLf
                    strAkaLimit = strAkaLimit & Abrunden((intBestLP + intLP_Rasse) * (1 + (intLPE / 100))) & " LP und " & Abrunden((intAW + intBestStärke - arrMe(cboWelt.SelectedIndex).AW) _
                              * (1 + (intPercent10 / 100))) + arrMe(cboWelt.SelectedIndex).AW & " Angriff - resultierende Gesamtwerte mit Waffe"
                Case Else
                    ' A call with 0.25 clears lblResultAka3 first, and later positive values each
                    ' append one line to it. The XP shown is txtXP plus the same increase applied
                    ' above.
                    If intParam = 0.25 Then lblResultAka3.Text = ""
                    strAkaLimit = lblResultAka3.Text
                    strAkaLimit = strAkaLimit & CInt(txtXP.Text) + Round((intParam) * intAkaXP) & " XP  -  " & intBestLP & " LP und " & intBestStärke & " Stärke  -  (" & intBestLP * intAkaXP + intBestStärke * 130 & ")" & vbCrLf
            End Select
            ' Only intParam 0 writes to lblResultAka2. Every other value, including -1, writes to
            ' lblResultAka3.
            If intParam = 0 Then
                lblResultAka2.Text = strAkaLimit
            Else
                lblResultAka3.Text = strAkaLimit
            End If
        Else
            ' intChart 1 returns the recommended Stärke aka count and 2 the LP aka count. Any
            ' other value returns the XP left after the deductions.
            Select Case intChart
                Case 1
                    Return intBestStärke
                Case 2
                    Return intBestLP
                Case Else
                    Return CInt(lngXP)
            End Select
        End If

    End Function
#End Region
End Class
