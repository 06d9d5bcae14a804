' Holds the form-level state of a partial Windows Forms class: its controls, constants, a Win32
' import, context-menu items, record arrays, flags, a bitmap and two data sets. Option Strict On
' turns implicit narrowing conversions and late binding into compile errors, so values read from
' text boxes or combo boxes must be converted explicitly before they are assigned to typed fields.
' Every field starts at its default value (Nothing, False, zero) until code assigns it.
Option Explicit On 
Option Strict On


Imports System.Drawing 
Imports System.Drawing.Image
Imports System.Drawing.Bitmap
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Math
Imports System.Xml  'Zur Dokumentenmanipulation
Imports System.IO   'Für die StreamReader / Writer
Imports System.Data.OleDb  'Für die Access-Datenbank
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net  'Für die Http-Requests
Imports System.Text       'Für die Http-Requests
Imports System.Runtime.InteropServices  'Für die Höhe-Breite-Box
Imports System.Web.Services.Protocols
Imports System.Threading


Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

    ''' <summary>
    ''' Controls are declared Friend WithEvents, so methods of this class can attach to their events
    ''' through Handles clauses. Assigning a new control instance to one of these fields moves the
    ''' Handles-bound handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents pctPuzzle16 As System.Windows.Forms.PictureBox
    Friend WithEvents btnNpcLp1 As System.Windows.Forms.Button
    Friend WithEvents btnNpcLp2 As System.Windows.Forms.Button
    Friend WithEvents btnNpcLp6 As System.Windows.Forms.Button
    Friend WithEvents chk10Angriff As System.Windows.Forms.CheckBox
    Friend WithEvents cbBonus As System.Windows.Forms.CheckBox
    Friend WithEvents btnG As System.Windows.Forms.Button
    Friend WithEvents txtStufeB As System.Windows.Forms.TextBox
    Friend WithEvents txtStufeA As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblResultChara As System.Windows.Forms.Label
    Friend WithEvents cboChara As System.Windows.Forms.ComboBox
    Friend WithEvents cboLT As System.Windows.Forms.ComboBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cboNPCGruppe As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cboLPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtClanWar As System.Windows.Forms.TextBox
    Friend WithEvents chkClanWar As System.Windows.Forms.CheckBox
    Friend WithEvents btnClanWar As System.Windows.Forms.Button
    Friend WithEvents chkFieldNames As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DataGridTextBoxColumn styles format single columns of the legacy DataGrid and only take
    ''' effect inside a DataGridTableStyle.
    ''' </summary>
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' A DataGridTableStyle applies to a bound table only when its MappingName matches that table's
    ''' name; otherwise the DataGrid falls back to default column formatting.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents btnT As System.Windows.Forms.Button
    Friend WithEvents btnInsertLdB As System.Windows.Forms.Button
    Friend WithEvents dgLdB As System.Windows.Forms.DataGrid
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents btnP As System.Windows.Forms.Button
    ''' <summary>
    ''' This is the legacy ContextMenu class rather than ContextMenuStrip, so its entries are
    ''' MenuItem objects like the MenuItemTray and MenuItemWelt fields below.
    ''' </summary>
    Friend WithEvents ContextMenuWelt As System.Windows.Forms.ContextMenu
    Friend WithEvents xlblPuzzleBackground As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button

    Friend WithEvents lblInfoVersion As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkSave As System.Windows.Forms.CheckBox
    Friend WithEvents chkGegnerAngreifer As System.Windows.Forms.CheckBox
    Friend WithEvents txtNewSpieler As System.Windows.Forms.TextBox
    Friend WithEvents lblResultSpieler As System.Windows.Forms.Label
    Friend WithEvents btnAddSpieler As System.Windows.Forms.Button
    Friend WithEvents btnZ As System.Windows.Forms.Button
    Friend WithEvents btnN As System.Windows.Forms.Button
    Friend WithEvents btnM As System.Windows.Forms.Button
    Friend WithEvents btnA As System.Windows.Forms.Button
    Friend WithEvents btnL As System.Windows.Forms.Button
    Friend WithEvents btnY As System.Windows.Forms.Button
    Friend WithEvents txtSpXP As System.Windows.Forms.TextBox
    Friend WithEvents txtSpV As System.Windows.Forms.TextBox
    Friend WithEvents txtSpLP As System.Windows.Forms.TextBox
    Friend WithEvents txtSpA As System.Windows.Forms.TextBox
    Friend WithEvents cboSpieler As System.Windows.Forms.ComboBox
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents cboSpRasse As System.Windows.Forms.ComboBox
    Friend WithEvents btnSpLpF As System.Windows.Forms.Button
    Friend WithEvents btnSpOrgLp As System.Windows.Forms.Button
    Friend WithEvents btnSpLpH As System.Windows.Forms.Button
    Friend WithEvents btnSpLpP As System.Windows.Forms.Button
    Friend WithEvents btnSpLpS As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnNpcOrgLp As System.Windows.Forms.Button
    Friend WithEvents btnNpcLpG As System.Windows.Forms.Button
    Friend WithEvents btnNpcLpS As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnErmitteln As System.Windows.Forms.Button
    Friend WithEvents lblResultAka3 As System.Windows.Forms.Label
    Friend WithEvents lblResultAka2 As System.Windows.Forms.Label
    Friend WithEvents chkBestAkaOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblResultAka1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtInt As System.Windows.Forms.TextBox
    Friend WithEvents chkInnerAka As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblResultNPC As System.Windows.Forms.Label
    Friend WithEvents btnK As System.Windows.Forms.Button
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents btnU As System.Windows.Forms.Button
    Friend WithEvents btnD As System.Windows.Forms.Button
    Friend WithEvents txtNewNPC As System.Windows.Forms.TextBox
    Friend WithEvents btnAddNPC As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnMinimize As System.Windows.Forms.Button
    Friend WithEvents cboWelt As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A NotifyIcon places an icon in the notification area, separate from the form's taskbar
    ''' button.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuTray As System.Windows.Forms.ContextMenu
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboRasse As System.Windows.Forms.ComboBox
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkShowPuzzle As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatusPuzzle As System.Windows.Forms.Label
    ''' <summary>
    ''' The sixteen PictureBox fields pctPuzzle01 to pctPuzzle16 are declared out of numeric order.
    ''' Each is a separate field rather than an array element, so there is no index to loop over
    ''' them.
    ''' </summary>
    Friend WithEvents pctPuzzle01 As System.Windows.Forms.PictureBox
    Friend WithEvents btnStartPuzzle As System.Windows.Forms.Button
    Friend WithEvents btnStopPuzzle As System.Windows.Forms.Button
    Friend WithEvents pctPuzzle02 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle03 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle04 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle08 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle05 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle06 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle07 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle09 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle10 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle11 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle12 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle15 As System.Windows.Forms.PictureBox
    Friend WithEvents pctPuzzle14 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSelectBMP As System.Windows.Forms.Button
    Friend WithEvents btnNpcLp5 As System.Windows.Forms.Button
    Friend WithEvents pctPuzzle13 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBlackPuzzle As System.Windows.Forms.Label
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so Tick
    ''' handlers can touch controls without Invoke. Ticks do not arrive while that thread is busy.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnMinimizeToTop As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button

    ''' <summary>
    ''' Components added to this container are disposed along with it when the form is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    'Konstanten

    Const TXT_SEP As String = ";"
    ''' <summary>
    ''' Kept as a String, so any comparison against it is textual, not numeric.
    ''' </summary>
    Const MY_VERSION As String = "512038"
    ''' <summary>
    ''' Defaults to False until assigned.
    ''' </summary>
    Dim blnUpdate As Boolean

    'Minimize Taskbar/Systray
    'WindowState Property wird ignoriert
    Public Declare Auto Function ShowWindow Lib "User32.dll" (ByVal hwnd As IntPtr, ByVal nCmdshow As Integer) As Boolean
    ''' <summary>
    ''' SW_RESTORE is the Win32 ShowWindow command that activates and shows a minimized or maximized
    ''' window at its previous size and position. Declare Auto lets the runtime choose the ANSI or
    ''' Unicode entry point.
    ''' </summary>
    Public Const SW_RESTORE As Integer = 9

    'Kontextmenüs
    Dim MenuItemTray1 As MenuItem
    ''' <summary>
    ''' MenuItem fields are Nothing until created and added to a ContextMenu's MenuItems collection.
    ''' </summary>
    Dim MenuItemTray2 As MenuItem
    Dim MenuItemWelt1 As MenuItem

    'FensterBewegung

    'Minimizeheights
    'Spielerdaten
    Dim arrRassen() As Rasse

    ''' <summary>
    ''' A jagged array: each element of the outer array is its own inner array and may have a
    ''' different length. The outer array is Nothing until it is ReDim'd or assigned, and each inner
    ''' array stays Nothing until it is set separately.
    ''' </summary>
    Dim arrSpieler()() As structSpieler


    'NPCs
    Dim arrNPC() As structNPC
    ''' <summary>
    ''' Has the same element type as arrNPC but is a separate array variable. It is Nothing until
    ''' assigned, so calling UBound or reading an element before then throws.
    ''' </summary>
    Dim arrNPCFilter() As structNPC

    'EigenAccounts
    Dim arrMe() As myAccounts

#End Region

#Region "Eigenschaften"
    ''' <summary>
    ''' Defaults to Date.MinValue, and TSpan defaults to a zero-length TimeSpan.
    ''' </summary>
    Dim DiffZeit As Date
    Dim TSpan As TimeSpan
    ''' <summary>
    ''' Bitmap implements IDisposable and holds GDI+ resources. Replacing this reference does not
    ''' release the previous image.
    ''' </summary>
    Dim PuzzleBitmap As Bitmap

    ''' <summary>
    ''' Nothing until assigned, which is not the same as an empty string for checks such as
    ''' IsNothing.
    ''' </summary>
    Dim strPathBackgroundImage As String

    ''' <summary>
    ''' These Boolean flags all start False.
    ''' </summary>
    Dim blnAddFromK As Boolean
    Dim blnInitializing As Boolean
    Dim blnReady As Boolean
    Dim blnErrChart As Boolean
    ''' <summary>
    ''' These Integer counters start at 0.
    ''' </summary>
    Dim intInitCboWelt As Integer
    Dim intInitCboNPCFilt As Integer

    Dim blnAlt As Boolean
    Dim blnSpecialMode As Boolean

    ''' <summary>
    ''' At class level, Private and Dim give the same access, so this field is as visible as the Dim
    ''' fields around it.
    ''' </summary>
    Private blnEnter As Boolean

#End Region

#Region "Delegaten"
    ''' <summary>
    ''' Both DataSet fields are Nothing until a DataSet is created and assigned to them.
    ''' </summary>
    Dim LdBDataSet As DataSet
    Dim MapDataSet As DataSet
#End Region

End Class
