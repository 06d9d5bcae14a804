''' <summary>
''' Shows a player's picture, downloaded from a web service, in a picture box. A caller passes the
''' name and world through setValues. Before the form has loaded, the values are only stored and the
''' Load handler performs the first download. After that, each setValues call disposes the shown
''' image and downloads again. LoadPic builds the URL, saves the PNG to a temp file beside the
''' assembly and loads it as a Bitmap. Closing disposes the image and deletes that file.
''' </summary>
Public Class frmPic
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        System.Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu. 

    End Sub

#End Region

    Public Sub setValues(ByVal strName As String, ByVal strWelt As String)
        ' Disposing the Bitmap releases its lock on the temp file, so the next download can delete
        ' and reuse a file name.
        If blnLoaded = True AndAlso pbXPBild.Image IsNot Nothing Then pbXPBild.Image.Dispose() : pbXPBild.Image = Nothing
        strSpieler = strName
        strServer = strWelt
        If blnLoaded = True Then LoadPic()
    End Sub

    Private Sub LoadPic()
        Dim wc As System.Net.WebClient = New System.Net.WebClient
        Dim ToUrl As String = "http://xpbilder.example/xp/"
        Dim Pfad As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location()) & System.IO.Path.DirectorySeparatorChar
        Dim strWeltZahl As String

        ' The world value is expected as "Welt " plus a number. Values outside the number range or
        ' "RP" fall back to "af".
        strWeltZahl = Replace(strServer, "Welt ", "")
        Select Case strWeltZahl
            Case "1" To "99"
            Case "RP", "rp"
            Case Else
                strWeltZahl = "af"
        End Select

        ToUrl &= LCase(strWeltZahl) & "/1/" & CheckStr(strSpieler) & ".png"

        Dim lVersion As Integer = 0, bFertig As Boolean
        ' File.Delete throws while a file is locked, for example by a Bitmap still open on it. The
        ' loop then tries temp1.png, temp2.png and so on until a name can be freed.
        Do
            Try
                sTempFile = Pfad & "temp" & lVersion & ".png"
                System.IO.File.Delete(sTempFile)
                bFertig = True
            Catch ex As Exception
                lVersion += 1
            End Try
        Loop Until bFertig

        Try
            sLinkUrl = ToUrl
            wc.DownloadFile(ToUrl, sTempFile)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & vbNewLine & "URL: " & ToUrl, MsgBoxStyle.Exclamation, "Fehler beim Bilddownload von xpbilder.example")
            Exit Sub
        Finally
            wc.Dispose()
        End Try

        ' This is a second check after the download, because the handler above only catches
        ' exceptions.
        If System.IO.File.Exists(sTempFile) = False Then
            MsgBox("Bild konnte nicht heruntergeladen werden.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Application.DoEvents()

        Try
            ' A Bitmap built from a file keeps that file locked until it is disposed.
            pbXPBild.Image = New Bitmap(sTempFile)
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & vbNewLine & "URL: " & ToUrl, MsgBoxStyle.Exclamation, "Fehler beim Bilddownload von xpbilder.example")
        End Try
    End Sub

#Region "---- Deklarationen für Bild Download -------------------------------------------------"
    Private strSpieler As String
    Private strServer As String
    ''' <summary>
    ''' This stays False until the first Load has run. It tells setValues whether to download at
    ''' once or leave the download to Load.
    ''' </summary>
    Private blnLoaded As Boolean
    Private sTempFile As String
    Private sLinkUrl As String
#End Region

    Private Sub frmPic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        Call LoadPic()
        pbXPBild.Visible = True
        blnLoaded = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub frmPic_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' The image is disposed first so the file lock is released before the delete. Any
            ' failure is ignored so that closing always proceeds.
            If Not pbXPBild.Image Is Nothing Then pbXPBild.Image.Dispose()
            System.IO.File.Delete(sTempFile)
        Catch ex As Exception
        End Try
        blnLoaded = False
    End Sub

    Private Function CheckStr(ByVal strParam As String) As String
        ' An empty or Nothing name returns Nothing, which & treats as empty text in the URL.
        If strParam = "" Or strParam Is Nothing Then Exit Function
        Dim cTeil As String, strReturn As String

        For Each cTeil In strParam
            Select Case cTeil
                ' Each listed character is replaced by a percent escape. Upper-case umlauts get
                ' the same escape as lower-case ones, and all other characters pass through
                ' unchanged.
                Case "ä", "Ä"
                    strReturn &= "%E4"
                Case "ö", "Ö"
                    strReturn &= "%F6"
                Case "ü", "Ü"
                    strReturn &= "%FC"
                Case "é"
                    strReturn &= "%E9"
                Case "ó"
                    strReturn &= "%F3"
                Case "ò"
                    strReturn &= "%F2"
                Case " "
                    strReturn &= "%20"
                Case "î"
                    strReturn &= "%EE"
                Case "ú"
                    strReturn &= "%FA"
                Case "ß"
                    strReturn &= "%DF"
                Case "ô"
                    strReturn &= "%F4"
                Case Else
                    strReturn &= cTeil
            End Select
        Next

        CheckStr = strReturn
    End Function

    ''' <summary>
    ''' Shows the URL of the last download attempt.
    ''' </summary>
    Private Sub pbXPBild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbXPBild.Click
        MsgBox(sLinkUrl, MsgBoxStyle.Information)
    End Sub

End Class
