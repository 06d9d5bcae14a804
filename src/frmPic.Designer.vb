<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPic
#Region "Vom Windows Form Designer generierter Code"

    'Die Form überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Erforderlich für die Windows Form-Designer-Unterstützung
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents pbXPBild As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPic))
        Me.pbXPBild = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'pbXPBild
        '
        Me.pbXPBild.Location = New System.Drawing.Point(0, 0)
        Me.pbXPBild.Name = "pbXPBild"
        Me.pbXPBild.Size = New System.Drawing.Size(240, 198)
        Me.pbXPBild.TabIndex = 0
        Me.pbXPBild.TabStop = False
        Me.pbXPBild.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(104, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Lädt..."
        '
        'frmPic
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(240, 198)
        Me.Controls.Add(Me.pbXPBild)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPic"
        Me.Text = "XP Bild von xpbilder.example"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
