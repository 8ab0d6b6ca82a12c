Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnagrammi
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnagrammi))
        Me.txtNumCarat = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCaratInChiaro = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.butDir = New System.Windows.Forms.Button()
        Me.lblDir = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.butGeneraFile = New System.Windows.Forms.Button()
        Me.chkNumera = New System.Windows.Forms.CheckBox()
        Me.txtNumFinestre = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblNumOfComb = New System.Windows.Forms.Label()
        Me.lblMsgScritt = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'txtNumCarat
        '
        Me.txtNumCarat.Location = New System.Drawing.Point(12, 58)
        Me.txtNumCarat.Name = "txtNumCarat"
        Me.txtNumCarat.Size = New System.Drawing.Size(96, 20)
        Me.txtNumCarat.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Numero di caratteri"
        '
        'txtCaratInChiaro
        '
        Me.txtCaratInChiaro.Location = New System.Drawing.Point(12, 103)
        Me.txtCaratInChiaro.Name = "txtCaratInChiaro"
        Me.txtCaratInChiaro.Size = New System.Drawing.Size(235, 20)
        Me.txtCaratInChiaro.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Caratteri in chiaro"
        '
        'butDir
        '
        Me.butDir.Location = New System.Drawing.Point(12, 140)
        Me.butDir.Name = "butDir"
        Me.butDir.Size = New System.Drawing.Size(51, 23)
        Me.butDir.TabIndex = 4
        Me.butDir.Text = "Cartella"
        Me.butDir.UseVisualStyleBackColor = True
        '
        'lblDir
        '
        Me.lblDir.AutoSize = True
        Me.lblDir.Location = New System.Drawing.Point(69, 145)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.Size = New System.Drawing.Size(30, 13)
        Me.lblDir.TabIndex = 5
        Me.lblDir.Text = "lblDir"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(12, 192)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(155, 20)
        Me.txtFileName.TabIndex = 6
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(12, 176)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(68, 13)
        Me.lblFileName.TabIndex = 7
        Me.lblFileName.Text = "Nome del file"
        '
        'butGeneraFile
        '
        Me.butGeneraFile.Enabled = False
        Me.butGeneraFile.Location = New System.Drawing.Point(12, 264)
        Me.butGeneraFile.Name = "butGeneraFile"
        Me.butGeneraFile.Size = New System.Drawing.Size(75, 23)
        Me.butGeneraFile.TabIndex = 8
        Me.butGeneraFile.Text = "Genera file"
        Me.butGeneraFile.UseVisualStyleBackColor = True
        '
        'chkNumera
        '
        Me.chkNumera.AutoSize = True
        Me.chkNumera.Location = New System.Drawing.Point(12, 229)
        Me.chkNumera.Name = "chkNumera"
        Me.chkNumera.Size = New System.Drawing.Size(138, 17)
        Me.chkNumera.TabIndex = 9
        Me.chkNumera.Text = "Numera le combinazioni"
        Me.chkNumera.UseVisualStyleBackColor = True
        '
        'txtNumFinestre
        '
        Me.txtNumFinestre.Location = New System.Drawing.Point(137, 58)
        Me.txtNumFinestre.Name = "txtNumFinestre"
        Me.txtNumFinestre.Size = New System.Drawing.Size(110, 20)
        Me.txtNumFinestre.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(134, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Numero di finestre"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 337)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(167, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Numero di combinazioni generate:"
        '
        'lblNumOfComb
        '
        Me.lblNumOfComb.AutoSize = True
        Me.lblNumOfComb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumOfComb.Location = New System.Drawing.Point(9, 361)
        Me.lblNumOfComb.Name = "lblNumOfComb"
        Me.lblNumOfComb.Size = New System.Drawing.Size(0, 13)
        Me.lblNumOfComb.TabIndex = 13
        '
        'lblMsgScritt
        '
        Me.lblMsgScritt.AutoSize = True
        Me.lblMsgScritt.Location = New System.Drawing.Point(101, 269)
        Me.lblMsgScritt.Name = "lblMsgScritt"
        Me.lblMsgScritt.Size = New System.Drawing.Size(0, 13)
        Me.lblMsgScritt.TabIndex = 14
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 308)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(235, 10)
        Me.ProgressBar1.TabIndex = 39
        '
        'frmAnagrammi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(259, 394)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblMsgScritt)
        Me.Controls.Add(Me.lblNumOfComb)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNumFinestre)
        Me.Controls.Add(Me.chkNumera)
        Me.Controls.Add(Me.butGeneraFile)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.lblDir)
        Me.Controls.Add(Me.butDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCaratInChiaro)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNumCarat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAnagrammi"
        Me.Text = "Anagrammi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNumCarat As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCaratInChiaro As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents butDir As System.Windows.Forms.Button
    Friend WithEvents lblDir As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents butGeneraFile As System.Windows.Forms.Button
    Friend WithEvents chkNumera As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumFinestre As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblNumOfComb As System.Windows.Forms.Label
    Friend WithEvents lblMsgScritt As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
End Namespace
