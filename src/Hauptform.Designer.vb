<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hauptform
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUHYDROpathIST = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblISTUHY_VERS = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblWWWUHY_VER = New System.Windows.Forms.Label()
        Me.lblWWWUHY_DATE = New System.Windows.Forms.Label()
        Me.lblUHYDROfile = New System.Windows.Forms.Label()
        Me.btnUpdUhy = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblUHYDROpdIST = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblUHYDROpdWWW = New System.Windows.Forms.Label()
        Me.lblPDfile = New System.Windows.Forms.Label()
        Me.btnUpdPD = New System.Windows.Forms.Button()
        Me.lblUHYDROurlWWW = New System.Windows.Forms.Label()
        Me.lblUpdateIntervall = New System.Windows.Forms.Label()
        Me.LinkWWW = New System.Windows.Forms.LinkLabel()
        Me.btnOptionen = New System.Windows.Forms.Button()
        Me.lblINFO = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUHYDROpathIST
        '
        Me.lblUHYDROpathIST.Location = New System.Drawing.Point(12, 9)
        Me.lblUHYDROpathIST.Name = "lblUHYDROpathIST"
        Me.lblUHYDROpathIST.Size = New System.Drawing.Size(440, 13)
        Me.lblUHYDROpathIST.TabIndex = 0
        Me.lblUHYDROpathIST.Text = "<Ordner>"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblISTUHY_VERS)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblWWWUHY_VER)
        Me.GroupBox1.Controls.Add(Me.lblWWWUHY_DATE)
        Me.GroupBox1.Controls.Add(Me.lblUHYDROfile)
        Me.GroupBox1.Controls.Add(Me.btnUpdUhy)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "UHYDRO"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "installiert:"
        '
        'lblISTUHY_VERS
        '
        Me.lblISTUHY_VERS.AutoSize = True
        Me.lblISTUHY_VERS.Location = New System.Drawing.Point(100, 22)
        Me.lblISTUHY_VERS.Name = "lblISTUHY_VERS"
        Me.lblISTUHY_VERS.Size = New System.Drawing.Size(40, 13)
        Me.lblISTUHY_VERS.TabIndex = 1
        Me.lblISTUHY_VERS.Text = "0.0.0.0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "auf dem Server:"
        '
        'lblWWWUHY_VER
        '
        Me.lblWWWUHY_VER.AutoSize = True
        Me.lblWWWUHY_VER.Location = New System.Drawing.Point(100, 50)
        Me.lblWWWUHY_VER.Name = "lblWWWUHY_VER"
        Me.lblWWWUHY_VER.Size = New System.Drawing.Size(40, 13)
        Me.lblWWWUHY_VER.TabIndex = 3
        Me.lblWWWUHY_VER.Text = "0.0.0.0"
        '
        'lblWWWUHY_DATE
        '
        Me.lblWWWUHY_DATE.AutoSize = True
        Me.lblWWWUHY_DATE.Location = New System.Drawing.Point(160, 50)
        Me.lblWWWUHY_DATE.Name = "lblWWWUHY_DATE"
        Me.lblWWWUHY_DATE.Size = New System.Drawing.Size(61, 13)
        Me.lblWWWUHY_DATE.TabIndex = 4
        Me.lblWWWUHY_DATE.Text = "01.01.2000"
        '
        'lblUHYDROfile
        '
        Me.lblUHYDROfile.AutoSize = True
        Me.lblUHYDROfile.Location = New System.Drawing.Point(230, 50)
        Me.lblUHYDROfile.Name = "lblUHYDROfile"
        Me.lblUHYDROfile.Size = New System.Drawing.Size(44, 13)
        Me.lblUHYDROfile.TabIndex = 5
        Me.lblUHYDROfile.Text = "<Datei>"
        '
        'btnUpdUhy
        '
        Me.btnUpdUhy.Enabled = False
        Me.btnUpdUhy.Location = New System.Drawing.Point(300, 17)
        Me.btnUpdUhy.Name = "btnUpdUhy"
        Me.btnUpdUhy.Size = New System.Drawing.Size(134, 25)
        Me.btnUpdUhy.TabIndex = 6
        Me.btnUpdUhy.Text = "&UHYDRO aktualisieren"
        Me.btnUpdUhy.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblUHYDROpdIST)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblUHYDROpdWWW)
        Me.GroupBox2.Controls.Add(Me.lblPDfile)
        Me.GroupBox2.Controls.Add(Me.btnUpdPD)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 114)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 80)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Prüftabellen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "installiert:"
        '
        'lblUHYDROpdIST
        '
        Me.lblUHYDROpdIST.AutoSize = True
        Me.lblUHYDROpdIST.Location = New System.Drawing.Point(100, 22)
        Me.lblUHYDROpdIST.Name = "lblUHYDROpdIST"
        Me.lblUHYDROpdIST.Size = New System.Drawing.Size(61, 13)
        Me.lblUHYDROpdIST.TabIndex = 1
        Me.lblUHYDROpdIST.Text = "01.01.2000"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "auf dem Server:"
        '
        'lblUHYDROpdWWW
        '
        Me.lblUHYDROpdWWW.AutoSize = True
        Me.lblUHYDROpdWWW.Location = New System.Drawing.Point(100, 50)
        Me.lblUHYDROpdWWW.Name = "lblUHYDROpdWWW"
        Me.lblUHYDROpdWWW.Size = New System.Drawing.Size(61, 13)
        Me.lblUHYDROpdWWW.TabIndex = 3
        Me.lblUHYDROpdWWW.Text = "01.01.2000"
        '
        'lblPDfile
        '
        Me.lblPDfile.AutoSize = True
        Me.lblPDfile.Location = New System.Drawing.Point(230, 50)
        Me.lblPDfile.Name = "lblPDfile"
        Me.lblPDfile.Size = New System.Drawing.Size(44, 13)
        Me.lblPDfile.TabIndex = 4
        Me.lblPDfile.Text = "<Datei>"
        '
        'btnUpdPD
        '
        Me.btnUpdPD.Enabled = False
        Me.btnUpdPD.Location = New System.Drawing.Point(300, 17)
        Me.btnUpdPD.Name = "btnUpdPD"
        Me.btnUpdPD.Size = New System.Drawing.Size(134, 25)
        Me.btnUpdPD.TabIndex = 5
        Me.btnUpdPD.Text = "&Prüftabellen aktualisieren"
        Me.btnUpdPD.UseVisualStyleBackColor = True
        '
        'lblUHYDROurlWWW
        '
        Me.lblUHYDROurlWWW.Location = New System.Drawing.Point(12, 204)
        Me.lblUHYDROurlWWW.Name = "lblUHYDROurlWWW"
        Me.lblUHYDROurlWWW.Size = New System.Drawing.Size(280, 13)
        Me.lblUHYDROurlWWW.TabIndex = 3
        Me.lblUHYDROurlWWW.Text = "<Server>"
        '
        'lblUpdateIntervall
        '
        Me.lblUpdateIntervall.Location = New System.Drawing.Point(300, 204)
        Me.lblUpdateIntervall.Name = "lblUpdateIntervall"
        Me.lblUpdateIntervall.Size = New System.Drawing.Size(152, 13)
        Me.lblUpdateIntervall.TabIndex = 4
        Me.lblUpdateIntervall.Text = "wöchentlich"
        '
        'LinkWWW
        '
        Me.LinkWWW.AutoSize = True
        Me.LinkWWW.Location = New System.Drawing.Point(12, 228)
        Me.LinkWWW.Name = "LinkWWW"
        Me.LinkWWW.Size = New System.Drawing.Size(89, 13)
        Me.LinkWWW.TabIndex = 5
        Me.LinkWWW.TabStop = True
        Me.LinkWWW.Text = "UHYDRO-Website"
        '
        'btnOptionen
        '
        Me.btnOptionen.Location = New System.Drawing.Point(334, 223)
        Me.btnOptionen.Name = "btnOptionen"
        Me.btnOptionen.Size = New System.Drawing.Size(118, 25)
        Me.btnOptionen.TabIndex = 6
        Me.btnOptionen.Text = "&Einstellungen"
        Me.btnOptionen.UseVisualStyleBackColor = True
        '
        'lblINFO
        '
        Me.lblINFO.Location = New System.Drawing.Point(12, 257)
        Me.lblINFO.Name = "lblINFO"
        Me.lblINFO.Size = New System.Drawing.Size(440, 13)
        Me.lblINFO.TabIndex = 7
        Me.lblINFO.Text = ""
        '
        'Hauptform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 279)
        Me.Controls.Add(Me.lblINFO)
        Me.Controls.Add(Me.btnOptionen)
        Me.Controls.Add(Me.LinkWWW)
        Me.Controls.Add(Me.lblUpdateIntervall)
        Me.Controls.Add(Me.lblUHYDROurlWWW)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblUHYDROpathIST)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Hauptform"
        Me.Text = "UHYDRO32 Online-Update"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblUHYDROpathIST As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblISTUHY_VERS As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblWWWUHY_VER As Label
    Friend WithEvents lblWWWUHY_DATE As Label
    Friend WithEvents lblUHYDROfile As Label
    Friend WithEvents btnUpdUhy As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents lblUHYDROpdIST As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblUHYDROpdWWW As Label
    Friend WithEvents lblPDfile As Label
    Friend WithEvents btnUpdPD As Button
    Friend WithEvents lblUHYDROurlWWW As Label
    Friend WithEvents lblUpdateIntervall As Label
    Friend WithEvents LinkWWW As LinkLabel
    Friend WithEvents btnOptionen As Button
    Friend WithEvents lblINFO As Label
End Class
