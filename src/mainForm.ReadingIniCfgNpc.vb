' Loads the program's stored state from three text files beside the executable and rebuilds the
' NPC and player lists that the form's combo boxes show. readingCFG(False) fills cboWelt, the race
' array and the race combos, then sizes arrMe with one entry per world. readingINI clamps indexes
' against cboWelt and writes into arrMe, so it only works fully after readingCFG(False).
' readingNPC builds arrNPC with a fixed entry at index 0. SortNPC and SortSpieler join each record
' into a ";"-separated string, sort those strings and parse them back with getTxtZwSep, and
' fillcboNPC copies the matching NPCs into arrNPCFilter so that it lines up with cboNPC.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Drawing2D
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generierter Code "
#End Region

#Region " Declarations "
#End Region

#Region " Reading *.INI and *.CFG "
    ''' <summary>
    ''' Reads the settings file line by line and applies each key/value pair to the form at once;
    ''' keys it does not handle are ignored, and any read or conversion error ends the whole pass
    ''' with one message box.
    ''' </summary>
    Private Sub readingINI()
        Dim strText As String
        Dim strKey As String
        Dim strPathINI As String = ApplicationPath() & "\vbfwkr_ini.txt"
        Dim objReader As StreamReader = Nothing

        Try
            objReader = New StreamReader(strPathINI)

            strText = objReader.ReadLine
            Do Until strText Is Nothing
                ' Lines starting with "[" are section headers and carry no value.
                If Strings.Left(strText, 1) <> "[" Then
                    strKey = getTextINI(strText, True)
                    If strKey <> "" Then
                        Dim strContent As String = getTextINI(strText, False)
                        ' A local declared inside a loop keeps its value between iterations in VB,
                        ' so a non-numeric position reuses the previous number, or 0 if none was
                        ' read yet.
                        Dim intPosition As Integer

                        Select Case strKey
                            Case "Fensterposition X"
                                If IsNumeric(strContent) Then
                                    intPosition = strContent
                                End If
                                ' Positions outside 0..1600 fall back to 100; for example 2000
                                ' becomes 100, while 350 is kept.
                                If intPosition < 0 Or intPosition > 1600 Then
                                    intPosition = 100
                                End If
                                Me.Left = intPosition

                            Case "Fensterposition Y"
                                If IsNumeric(strContent) Then
                                    intPosition = strContent
                                End If
                                If intPosition < 0 Or intPosition > 1600 Then
                                    intPosition = 100
                                End If
                                Me.Top = intPosition

                            Case "Fenster im Vordergrund"
                                If strContent = "True" Then
                                    chkTopMost.Checked = True
                                End If

                            Case "Kampfberichte speichern"
                                If strContent = "True" Then
                                    chkSave.Checked = True
                                End If

                            Case "Transparenzstufe"
                                If IsNumeric(strContent) Then
                                    ' Only the first character is used, so "75" sets the slider to
                                    ' 7; a leading sign or space fails the digit test and leaves
                                    ' the slider unchanged.
                                    Dim strCheck As String = Strings.Left(strContent, 1)
                                    If strCheck >= "0" AndAlso strCheck <= "9" Then
                                        trbTransparency.Value = CInt(Strings.Left(strContent, 1))
                                    End If
                                End If

                            Case "Fensterhintergrundfarbe"
                                If IsNumeric(strContent) Then
                                    ' The stored number is a whole ARGB value, as produced by
                                    ' Color.ToArgb.
                                    Me.BackColor = Color.FromArgb(CInt(strContent))
                                End If

                            Case "Buttonhintergrundfarbe"
                                If IsNumeric(strContent) Then
                                    ChangeColors(2, Color.FromArgb(CInt(strContent)), "")
                                Else
                                    ChangeColors(2, Color.Transparent, "")
                                End If

                            Case "Schriftfarbe"
                                If IsNumeric(strContent) Then
                                    ChangeColors(3, Color.FromArgb(CInt(strContent)), "")
                                End If

                            ' A path that Dir cannot find as written is retried relative to the
                            ' application folder, and the image is applied only if one of the two
                            ' is found.
                            Case "Hintergrundbild"
                                If strContent <> "" Then
                                    If Dir(strContent) = "" Then
                                        strContent = ApplicationPath() & strContent
                                    End If
                                    If Dir(strContent) <> "" Then
                                        ChangeColors(4, Color.Empty, strContent)
                                        ' strPathBackgroundImage is only replaced when it already
                                        ' holds a path.
                                        If strPathBackgroundImage <> "" Then
                                            strPathBackgroundImage = strContent
                                        End If
                                    End If
                                End If

                            Case "Transparente Farbe"
                                If IsNumeric(strContent) Then
                                    ' The ARGB value of Color.Empty is passed as Color.Empty
                                    ' itself, not as a color built from that number.
                                    If CInt(strContent) = Color.Empty.ToArgb Then
                                        ChangeColors(5, Color.Empty, "")
                                    Else
                                        ChangeColors(5, Color.FromArgb(CInt(strContent)), "")
                                    End If
                                End If

                            Case "Markierte Welt"
                                If IsNumeric(strContent) Then
                                    ' Clamped into the range of the world combo; with 3 worlds a
                                    ' stored 7 becomes 2 and -4 becomes 0.
                                    intInitCboWelt = Math.Min(Math.Max(0, CInt(strContent)), cboWelt.Items.Count - 1)
                                Else
                                    intInitCboWelt = 0
                                End If

                            Case "NPC-Filterung"
                                If IsNumeric(strContent) Then
                                    intInitCboNPCFilt = Math.Min(Math.Max(0, CInt(strContent)), cboNPCLP.Items.Count - 1)
                                Else
                                    intInitCboNPCFilt = 0
                                End If

                            Case "Version NPC-Liste"
                                If IsNumeric(strContent) Then
                                    ' The stored list version is kept unless the file names a
                                    ' higher one, capped at 999; with "005" stored, 12 gives "012"
                                    ' and 3 gives "005".
                                    NPC_VERSION = Format(Math.Max(Math.Min(999, CInt(strContent)), CInt(NPC_VERSION)), "000")
                                End If

                            Case Else
                                ' Per-world character values: the key holds a two-digit world
                                ' index at positions 4-5 and a field code at 7-8.
                                If strKey.StartsWith("W-id") Then
                                    ' The padding space lets one-letter codes reach two
                                    ' characters, so "W-id03 A" reads world "03" and code "A ".
                                    strKey &= " "
                                    Dim i As Integer = CInt(CheckNO(strKey.Substring(4, 2)))
                                    ' Indexes above the size of arrMe, which readingCFG set to one
                                    ' entry per world, are ignored.
                                    If i <= UBound(arrMe) Then

                                        With arrMe(i)
                                            Select Case strKey.Substring(7, 2)
                                                Case "Ra" : .Rasse = CInt(CheckNO(strContent))
                                                Case "A " : .A = CInt(CheckNO(strContent))
                                                Case "V " : .V = CInt(CheckNO(strContent))
                                                Case "LP" : .LP = CInt(CheckNO(strContent))
                                                Case "XP" : .XP = CInt(CheckNO(strContent))
                                                Case "AW" : .AW = CInt(CheckNO(strContent))
                                                Case "VW" : .VW = CInt(CheckNO(strContent))
                                                Case "I " : .I = CInt(CheckNO(strContent))
                                                Case "In" : .Inner = (strContent = "True")
                                            End Select
                                        End With

                                    End If
                                End If

                        End Select
                    End If
                End If
                strText = objReader.ReadLine
            Loop
            objReader.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If Not objReader Is Nothing Then objReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' With blnAll True, returns the whole config file as text; otherwise parses it into worlds,
    ''' pixel factor and races, fills the race combos and returns Nothing.
    ''' </summary>
    Private Function readingCFG(ByVal blnAll As Boolean) As String
        Dim strText As String
        Dim strKey As String
        Dim strPathCFG As String = ApplicationPath() & "\vbfwkr.cfg"
        Dim objReader As StreamReader = Nothing

        Try
            objReader = New StreamReader(strPathCFG)
            Do
                If blnAll Then
                    strText = objReader.ReadToEnd
                    objReader.Close()
                    Return strText
                Else
                    strText = objReader.ReadLine
                    ' Strings.Left returns "" for Nothing, so the end-of-file line passes the
                    ' first test and is stopped by the second.
                    If Strings.Left(strText, 1) <> "[" And Not (strText Is Nothing) Then
                        strKey = getTextINI(strText, True)
                        ' Keys of two characters or fewer are skipped.
                        If Len(strKey) > 2 Then
                            Dim strContent As String = getTextINI(strText, False)
                            Dim i As Integer

                            Select Case strKey
                                Case "Welt+"
                                    ' At most 20 worlds are added; empty names are ignored.
                                    If Not strContent = "" And cboWelt.Items.Count < 20 Then
                                        cboWelt.Items.Add(strContent)
                                    End If

                                Case "PixelFaktor"
                                    If Not strContent = "" And IsNumeric(strContent) Then
                                        ' A factor of 0 makes the border resizable and uses 1.04;
                                        ' other values are raised to at least 0.5, and a missing
                                        ' or non-numeric value gives 1.
                                        If CDbl(strContent) = 0 Then
                                            Me.FormBorderStyle = FormBorderStyle.Sizable
                                            strContent = 1.04
                                        End If
                                        dblPixelFactor = Math.Max(0.5, CDbl(strContent))
                                    Else
                                        dblPixelFactor = 1
                                    End If
                                Case Else
                                    If strKey.StartsWith("Rasse") Then
                                        ' Keys look like "Rasse03 N": two digits at positions 5-6
                                        ' give the 1-based race number, and the letter at position
                                        ' 8 gives the field.
                                        i = CInt(strKey.Substring(5, 2))
                                        If i < 17 Then
                                            ' The array's upper bound is set to the current race
                                            ' number, so races must appear in ascending order; a
                                            ' lower number read later shortens the array.
                                            ReDim Preserve arrRassen(i - 1)
                                            With arrRassen(i - 1)
                                                Select Case strKey.Substring(8, 1)
                                                    Case "N" : .Name = strContent
                                                    Case "A" : .A = CByte(strContent)
                                                    Case "L" : .LP = CByte(strContent)
                                                    Case "I" : .I = CByte(strContent)
                                                End Select
                                            End With
                                        End If
                                    End If
                            End Select
                        End If
                    End If
                End If
            Loop Until strText Is Nothing
            objReader.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            If Not objReader Is Nothing Then objReader.Close()
        End Try

        ' Skipped when the whole text was requested, so that call leaves the combos and arrays
        ' untouched.
        If Not blnAll Then
            If cboWelt.Items.Count = 0 Then
                ' A placeholder world and race keep later index-based code from working on empty
                ' lists.
                cboWelt.Items.Add("Dummy Welt")
            End If
            If arrRassen Is Nothing Then
                ReDim arrRassen(0)
                arrRassen(0).Name = "Dummy"
            End If

            ' arrMe is recreated here, dropping any earlier values, so readingINI must run after
            ' this to fill it.
            ReDim arrMe(cboWelt.Items.Count - 1)
            For i As Integer = 0 To UBound(arrRassen)
                cboRasse.Items.Add(arrRassen(i).Name)
                cboSpRasse.Items.Add(arrRassen(i).Name)
            Next i
        End If
    End Function
    ''' <summary>
    ''' Counts characters equal to strSearchText, so only a one-character search text can ever
    ''' match; strText must not be Nothing.
    ''' </summary>
    Private Function getCountSubstring(ByVal strText As String, ByVal strSearchText As String) As Integer
        Dim ch As CharEnumerator = strText.GetEnumerator
        Dim strV As String
        Dim intC As Integer
        Do While ch.MoveNext
            strV = ch.Current
            If strV = strSearchText Then
                intC += 1
            End If
        Loop
        Return intC
    End Function
    ''' <summary>
    ''' Rebuilds cboNPC and the parallel arrNPCFilter from arrNPC according to the filter chosen in
    ''' cboNPCLP.
    ''' </summary>
    Private Sub fillcboNPC()
        If blnInitializing Then Exit Sub

        Dim intFilter As Integer
        Dim strName As String

        ' Indexes 3 and 4 become offence thresholds and all other non-negative values LP
        ' thresholds; -1 and -2 select name matching, and no selection gives 0, which lists
        ' everything.
        Select Case cboNPCLP.SelectedIndex
            Case 0 'Alle 
                intFilter = 0
            Case 1 'Uniques 
                intFilter = -1
                strName = "- Unique"
            Case 2 'Gruppen
                intFilter = -2
                strName = "- Gruppe"
            Case 3
                intFilter = 10
            Case 4
                intFilter = 20
            Case 5
                intFilter = 15
            Case 6
                intFilter = 50
            Case 7
                intFilter = 100
            Case 8
                intFilter = 200
            Case 9
                intFilter = 400
            Case 10
                intFilter = 750
            Case 11
                intFilter = 2000
            Case 12
                intFilter = 10000
        End Select

        Dim arrLength As Integer
        Dim i As Integer

        ReDim arrNPCFilter(0)
        cboNPC.Items.Clear()
        ' The fixed entry at index 0 of arrNPC is always kept first, so combo index n matches
        ' arrNPCFilter(n).
        arrNPCFilter(0) = arrNPC(0)
        cboNPC.Items.Add(arrNPCFilter(0).strName)
        arrLength = 1

        Select Case intFilter 'Filterung 
            Case 10, 20 'Glieder NPC-Liste eintragen, Filter 10/20:= Angriffspunkte
                For i = 1 To UBound(arrNPC)
                    If arrNPC(i).lngOffence >= intFilter Then
                        arrLength += 1
                        ' The array is always one longer than the number of entries filled: after
                        ' the first match arrLength is 2, the bound is 2 and index 1 is filled.
                        ReDim Preserve arrNPCFilter(arrLength)

                        arrNPCFilter(arrLength - 1) = arrNPC(i)
                        With arrNPCFilter(arrLength - 1)
                            cboNPC.Items.Add(.strName)
                        End With
                    End If
                Next

            ' Filter 0 lets every NPC through, since the LP test is ">= 0".
            Case Is >= 0 'Negativer Filter bedeutet Uniques/Gruppen -> Extra 
                For i = 1 To UBound(arrNPC)
                    If arrNPC(i).lngLP >= intFilter Then
                        arrLength += 1
                        ReDim Preserve arrNPCFilter(arrLength)

                        arrNPCFilter(arrLength - 1) = arrNPC(i)
                        With arrNPCFilter(arrLength - 1)
                            cboNPC.Items.Add(.strName)
                        End With
                    End If
                Next

            Case Else 'Uniques and Groups filtern 
                For i = 1 To UBound(arrNPC)
                    ' InStr gives the match position, and any non-zero position counts as True.
                    If (InStr(arrNPC(i).strName, strName)) Then
                        arrLength += 1
                        ReDim Preserve arrNPCFilter(arrLength)

                        arrNPCFilter(arrLength - 1) = arrNPC(i)
                        With arrNPCFilter(arrLength - 1)
                            cboNPC.Items.Add(.strName)
                        End With
                    End If
                Next

        End Select

        cboNPC.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Returns field number intCount (1-based) of a ";"-separated string, converted through CheckNO
    ''' when blnInt is set; "Orc;5;30;7" with 3 gives "30".
    ''' </summary>
    Private Function getTxtZwSep(ByVal strText As String, ByVal intCount As Integer, ByVal blnInt As Boolean) As Object
        'Split string by ";" -> Return: "Folge n" (intCount)
        Dim ch As CharEnumerator = strText.GetEnumerator
        Dim strV As String
        Dim intC As Integer = 1
        Dim strR As String

        Do While ch.MoveNext
            strV = ch.Current
            If strV = ";" Then
                intC += 1
            ElseIf intC = intCount Then
                strR &= strV
            ElseIf intC > intCount Then
                ' Stops at the separator after the wanted field, so later fields are never
                ' scanned.
                Exit Do
            End If
        Loop

        If blnInt Then
            Return CheckNO(strR)
        Else
            ' A field past the last separator leaves strR unset, so Nothing is returned.
            Return strR
        End If

    End Function
    ''' <summary>
    ''' Sorts the selected world's players by name (index 0 stays first) and refills cboSpieler.
    ''' </summary>
    Private Sub SortSpieler()
        Dim intC As Integer
        Dim intWelt As Integer = cboWelt.SelectedIndex

        ' Index 0 is left out of sorting, so intC is the last index of the buffer that holds the
        ' remaining entries.
        intC = UBound(arrSpieler(intWelt)) - 1
        Dim strZwi(intC) As String

        For i As Integer = 0 To intC
            ' Joining the fields and sorting the strings orders by name first, with ties decided
            ' by the following fields compared as text; names must not contain ";" or the fields
            ' shift on parsing.
            strZwi(i) = arrSpieler(intWelt)(i + 1).Name & ";" & arrSpieler(intWelt)(i + 1).V & ";" & arrSpieler(intWelt)(i + 1).LP & ";" & arrSpieler(intWelt)(i + 1).A & ";" & arrSpieler(intWelt)(i + 1).intRasse & ";" & arrSpieler(intWelt)(i + 1).XP & ";" & arrSpieler(intWelt)(i + 1).strComment
        Next

        System.Array.Sort(strZwi)

        For i As Integer = 1 To intC + 1
            arrSpieler(intWelt)(i).Name = getTxtZwSep(strZwi(i - 1), 1, False)
            arrSpieler(intWelt)(i).V = CInt(getTxtZwSep(strZwi(i - 1), 2, True))
            arrSpieler(intWelt)(i).LP = CInt(getTxtZwSep(strZwi(i - 1), 3, True))
            arrSpieler(intWelt)(i).A = CInt(getTxtZwSep(strZwi(i - 1), 4, True))
            arrSpieler(intWelt)(i).intRasse = getTxtZwSep(strZwi(i - 1), 5, True)
            arrSpieler(intWelt)(i).XP = CInt(getTxtZwSep(strZwi(i - 1), 6, True))
            arrSpieler(intWelt)(i).strComment = getTxtZwSep(strZwi(i - 1), 7, False)
        Next

        cboSpieler.Items.Clear()
        For i As Integer = 0 To intC + 1
            cboSpieler.Items.Add(arrSpieler(intWelt)(i).Name)
        Next
    End Sub
    Private Sub SortNPC()
        Dim strZwi(UBound(arrNPC) - 1) As String
        Dim i As Integer

        For i = 0 To UBound(arrNPC) - 1 'Resort NPC-Liste
            ' Same round trip as SortSpieler, over name, defence, LP and offence, keeping the
            ' fixed entry at index 0 in place.
            strZwi(i) = arrNPC(i + 1).strName & ";" & arrNPC(i + 1).lngDefence & ";" & arrNPC(i + 1).lngLP & ";" & arrNPC(i + 1).lngOffence
        Next
        System.Array.Sort(strZwi)
        For i = 1 To UBound(arrNPC)
            arrNPC(i).strName = getTxtZwSep(strZwi(i - 1), 1, False)
            arrNPC(i).lngDefence = CInt(getTxtZwSep(strZwi(i - 1), 2, True))
            arrNPC(i).lngLP = CInt(getTxtZwSep(strZwi(i - 1), 3, True))
            arrNPC(i).lngOffence = CInt(getTxtZwSep(strZwi(i - 1), 4, True))
        Next
        ' The combo is only refilled outside initialisation, and fillcboNPC checks the same flag
        ' itself.
        If Not blnInitializing Then
            fillcboNPC()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds arrNPC from the NPC text file, one entry per non-empty line, after the fixed first
    ''' entry.
    ''' </summary>
    Private Sub readingNPC()
        Dim strPathText As String = ApplicationPath() & "\npc.txt"
        Dim strText As String
        Dim lngLen As Integer
        Dim intInnerPos As Integer
        Dim i As Integer = 0
        Dim objReader As StreamReader = Nothing

        ' ReDim Preserve to bound 0 drops any earlier list, so a second call starts over.
        ReDim Preserve arrNPC(i)

        With arrNPC(i) 'Fill Dummy-Line:
            .strName = "Dummy-NPC"
            .lngLP = 15
            .lngOffence = 3
        End With

        Try
            ' Without the file the list holds only the fixed entry; leaving inside Try still runs
            ' Finally.
            If Dir(strPathText) = "" Then Exit Sub
            objReader = New StreamReader(strPathText)
            ' Empty lines are skipped, since "" equals Nothing in the <> test below.
            Do
                strText = objReader.ReadLine
                ' A line starting with "Eigene" is replaced by the line after it without being
                ' parsed.
                If strText Like "Eigene*" Then
                    strText = objReader.ReadLine()
                End If
                If strText <> "" Then
                    lngLen = strText.Length
                    intInnerPos = strText.IndexOf(";")

                    i += 1
                    ReDim Preserve arrNPC(i)

                    With arrNPC(i)
                        ' The number of ";" decides the layout; lines with three or more keep the
                        ' whole text as the name and no values.
                        Select Case getCountSubstring(strText, ";")
                            Case 0 'Nur Name
                                .strName = CheckStr(strText)

                            Case 1 'Name, OF
                                .strName = CheckStr(Strings.Left(strText, intInnerPos))
                                ' Assigning the text to a numeric field converts it implicitly; a
                                ' non-number throws and ends reading, keeping the entries already
                                ' added.
                                .lngOffence = Strings.Right(strText, lngLen - intInnerPos - 1)

                            Case 2 'Name, LP, OF
                                .strName = CheckStr(Strings.Left(strText, intInnerPos))
                                ' With two separators the last field is LP and the middle one
                                ' offence, so "Wolf;4;20" gives offence 4 and LP 20.
                                .lngLP = Strings.Right(strText, lngLen - strText.LastIndexOf(";") - 1)
                                .lngOffence = strText.Substring(intInnerPos + 1, strText.LastIndexOf(";") - intInnerPos - 1)

                            Case 3 'Name, Def, LP, OF
                                .strName = CheckStr(strText)

                            Case Else
                                .strName = CheckStr(strText)

                        End Select

                    End With

                End If
            Loop Until strText Is Nothing
            objReader.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If Not objReader Is Nothing Then objReader.Close()
        End Try

    End Sub

#End Region

End Class 'mainForm
