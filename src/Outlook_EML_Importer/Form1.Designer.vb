Namespace Outlook_EML_Importer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ButtonQuellverzeichnisWählen = New System.Windows.Forms.Button()
        Me.Unterverzeichnisliste = New System.Windows.Forms.ListBox()
        Me.Dateiliste = New System.Windows.Forms.ListBox()
        Me.OutlookOrdner = New System.Windows.Forms.ListBox()
        Me.ButtonLoadOutlookFolders = New System.Windows.Forms.Button()
        Me.OutlookUnterordner = New System.Windows.Forms.ListBox()
        Me.OutlookUnterordner1 = New System.Windows.Forms.ListBox()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.LabelDateiZähler = New System.Windows.Forms.Label()
        Me.LabelRecounter = New System.Windows.Forms.Label()
        Me.ButtonAbbrechen = New System.Windows.Forms.Button()
        Me.LabelQuellvz = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxPausenzeit = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelLastImportIndex = New System.Windows.Forms.Label()
        Me.LabelID = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.SelectedPath = "C:\Users\Benutzer\Desktop\DAVID-Archiv"
        '
        'ButtonQuellverzeichnisWählen
        '
        Me.ButtonQuellverzeichnisWählen.Location = New System.Drawing.Point(13, 10)
        Me.ButtonQuellverzeichnisWählen.Name = "ButtonQuellverzeichnisWählen"
        Me.ButtonQuellverzeichnisWählen.Size = New System.Drawing.Size(101, 23)
        Me.ButtonQuellverzeichnisWählen.TabIndex = 0
        Me.ButtonQuellverzeichnisWählen.Text = "Quellverzeichnis wählen"
        Me.ButtonQuellverzeichnisWählen.UseVisualStyleBackColor = True
        '
        'Unterverzeichnisliste
        '
        Me.Unterverzeichnisliste.FormattingEnabled = True
        Me.Unterverzeichnisliste.Location = New System.Drawing.Point(12, 40)
        Me.Unterverzeichnisliste.Name = "Unterverzeichnisliste"
        Me.Unterverzeichnisliste.Size = New System.Drawing.Size(394, 394)
        Me.Unterverzeichnisliste.TabIndex = 1
        '
        'Dateiliste
        '
        Me.Dateiliste.FormattingEnabled = True
        Me.Dateiliste.Location = New System.Drawing.Point(413, 40)
        Me.Dateiliste.Name = "Dateiliste"
        Me.Dateiliste.Size = New System.Drawing.Size(798, 394)
        Me.Dateiliste.TabIndex = 2
        '
        'OutlookOrdner
        '
        Me.OutlookOrdner.FormattingEnabled = True
        Me.OutlookOrdner.Location = New System.Drawing.Point(13, 505)
        Me.OutlookOrdner.Name = "OutlookOrdner"
        Me.OutlookOrdner.Size = New System.Drawing.Size(393, 160)
        Me.OutlookOrdner.TabIndex = 4
        '
        'ButtonLoadOutlookFolders
        '
        Me.ButtonLoadOutlookFolders.Location = New System.Drawing.Point(13, 466)
        Me.ButtonLoadOutlookFolders.Name = "ButtonLoadOutlookFolders"
        Me.ButtonLoadOutlookFolders.Size = New System.Drawing.Size(393, 33)
        Me.ButtonLoadOutlookFolders.TabIndex = 3
        Me.ButtonLoadOutlookFolders.Text = "Outlook Ordnerstruktur einlesen"
        Me.ButtonLoadOutlookFolders.UseVisualStyleBackColor = True
        '
        'OutlookUnterordner
        '
        Me.OutlookUnterordner.FormattingEnabled = True
        Me.OutlookUnterordner.Location = New System.Drawing.Point(413, 507)
        Me.OutlookUnterordner.Name = "OutlookUnterordner"
        Me.OutlookUnterordner.Size = New System.Drawing.Size(404, 160)
        Me.OutlookUnterordner.TabIndex = 5
        '
        'OutlookUnterordner1
        '
        Me.OutlookUnterordner1.FormattingEnabled = True
        Me.OutlookUnterordner1.Location = New System.Drawing.Point(823, 507)
        Me.OutlookUnterordner1.Name = "OutlookUnterordner1"
        Me.OutlookUnterordner1.Size = New System.Drawing.Size(388, 160)
        Me.OutlookUnterordner1.TabIndex = 6
        '
        'ButtonImport
        '
        Me.ButtonImport.Location = New System.Drawing.Point(416, 466)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(607, 35)
        Me.ButtonImport.TabIndex = 8
        Me.ButtonImport.Text = "Obige Dateiliste ab markierter Position in unten gewähltes Outlook-Archiv importi" &
    "eren"
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'LabelDateiZähler
        '
        Me.LabelDateiZähler.AutoSize = True
        Me.LabelDateiZähler.Location = New System.Drawing.Point(413, 437)
        Me.LabelDateiZähler.Name = "LabelDateiZähler"
        Me.LabelDateiZähler.Size = New System.Drawing.Size(60, 13)
        Me.LabelDateiZähler.TabIndex = 10
        Me.LabelDateiZähler.Text = "Dateizähler"
        '
        'LabelRecounter
        '
        Me.LabelRecounter.AutoSize = True
        Me.LabelRecounter.Location = New System.Drawing.Point(1154, 437)
        Me.LabelRecounter.Name = "LabelRecounter"
        Me.LabelRecounter.Size = New System.Drawing.Size(57, 13)
        Me.LabelRecounter.TabIndex = 11
        Me.LabelRecounter.Text = "Recounter"
        Me.LabelRecounter.Visible = False
        '
        'ButtonAbbrechen
        '
        Me.ButtonAbbrechen.Location = New System.Drawing.Point(1030, 466)
        Me.ButtonAbbrechen.Name = "ButtonAbbrechen"
        Me.ButtonAbbrechen.Size = New System.Drawing.Size(181, 33)
        Me.ButtonAbbrechen.TabIndex = 9
        Me.ButtonAbbrechen.Text = "Anhalten"
        Me.ButtonAbbrechen.UseVisualStyleBackColor = True
        Me.ButtonAbbrechen.Visible = False
        '
        'LabelQuellvz
        '
        Me.LabelQuellvz.AutoSize = True
        Me.LabelQuellvz.Location = New System.Drawing.Point(130, 15)
        Me.LabelQuellvz.Name = "LabelQuellvz"
        Me.LabelQuellvz.Size = New System.Drawing.Size(0, 13)
        Me.LabelQuellvz.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(556, 437)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Pausenzeit (ms):"
        '
        'TextBoxPausenzeit
        '
        Me.TextBoxPausenzeit.Location = New System.Drawing.Point(646, 434)
        Me.TextBoxPausenzeit.Name = "TextBoxPausenzeit"
        Me.TextBoxPausenzeit.Size = New System.Drawing.Size(72, 20)
        Me.TextBoxPausenzeit.TabIndex = 7
        Me.TextBoxPausenzeit.Text = "500"
        Me.TextBoxPausenzeit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(802, 437)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "letzter importierter Datei-Index:"
        '
        'LabelLastImportIndex
        '
        Me.LabelLastImportIndex.AutoSize = True
        Me.LabelLastImportIndex.Location = New System.Drawing.Point(957, 437)
        Me.LabelLastImportIndex.Name = "LabelLastImportIndex"
        Me.LabelLastImportIndex.Size = New System.Drawing.Size(33, 13)
        Me.LabelLastImportIndex.TabIndex = 17
        Me.LabelLastImportIndex.Text = "Index"
        '
        'LabelID
        '
        Me.LabelID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelID.Location = New System.Drawing.Point(933, 15)
        Me.LabelID.Name = "LabelID"
        Me.LabelID.Size = New System.Drawing.Size(278, 18)
        Me.LabelID.TabIndex = 18
        Me.LabelID.Text = "BIOS-ID: "
        Me.LabelID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(68, 440)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(305, 17)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "http://www.beispielfirma.example"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1223, 672)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabelID)
        Me.Controls.Add(Me.LabelLastImportIndex)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxPausenzeit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelQuellvz)
        Me.Controls.Add(Me.ButtonAbbrechen)
        Me.Controls.Add(Me.LabelRecounter)
        Me.Controls.Add(Me.LabelDateiZähler)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.OutlookUnterordner1)
        Me.Controls.Add(Me.OutlookUnterordner)
        Me.Controls.Add(Me.ButtonLoadOutlookFolders)
        Me.Controls.Add(Me.OutlookOrdner)
        Me.Controls.Add(Me.Dateiliste)
        Me.Controls.Add(Me.Unterverzeichnisliste)
        Me.Controls.Add(Me.ButtonQuellverzeichnisWählen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Outlook EML-Importer (C)'2018 by Max Mustermann, Beispielfirma"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ButtonQuellverzeichnisWählen As Button
    Friend WithEvents Unterverzeichnisliste As ListBox
    Friend WithEvents Dateiliste As ListBox
    Friend WithEvents OutlookOrdner As ListBox
    Friend WithEvents ButtonLoadOutlookFolders As Button
    Friend WithEvents OutlookUnterordner As ListBox
    Friend WithEvents OutlookUnterordner1 As ListBox
    Friend WithEvents ButtonImport As Button
    Friend WithEvents LabelDateiZähler As Label
    Friend WithEvents LabelRecounter As Label
    Friend WithEvents ButtonAbbrechen As Button
    Friend WithEvents LabelQuellvz As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxPausenzeit As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents LabelLastImportIndex As Label
    Friend WithEvents LabelID As Label
    Friend WithEvents Label3 As Label
End Class
End Namespace
