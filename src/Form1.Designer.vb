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
        Me.txtPlanGFile = New System.Windows.Forms.TextBox()
        Me.txtSituationFile = New System.Windows.Forms.TextBox()
        Me.BtnConvert = New System.Windows.Forms.Button()
        Me.OpenPLG = New System.Windows.Forms.OpenFileDialog()
        Me.BtnOpenPLG = New System.Windows.Forms.Button()
        Me.OpenTXT = New System.Windows.Forms.OpenFileDialog()
        Me.BtnVS = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPlanGFile
        '
        Me.txtPlanGFile.Location = New System.Drawing.Point(12, 207)
        Me.txtPlanGFile.Name = "txtPlanGFile"
        Me.txtPlanGFile.Size = New System.Drawing.Size(258, 20)
        Me.txtPlanGFile.TabIndex = 0
        '
        'txtSituationFile
        '
        Me.txtSituationFile.Location = New System.Drawing.Point(287, 207)
        Me.txtSituationFile.Name = "txtSituationFile"
        Me.txtSituationFile.Size = New System.Drawing.Size(260, 20)
        Me.txtSituationFile.TabIndex = 1
        '
        'BtnConvert
        '
        Me.BtnConvert.Location = New System.Drawing.Point(218, 246)
        Me.BtnConvert.Name = "BtnConvert"
        Me.BtnConvert.Size = New System.Drawing.Size(108, 64)
        Me.BtnConvert.TabIndex = 2
        Me.BtnConvert.Text = "CONVERT"
        Me.BtnConvert.UseVisualStyleBackColor = True
        '
        'OpenPLG
        '
        Me.OpenPLG.DefaultExt = "plg"
        Me.OpenPLG.Filter = "Plan-G files (*.plg)|*.plg"
        Me.OpenPLG.InitialDirectory = ".."
        Me.OpenPLG.Title = "Open PLG"
        '
        'BtnOpenPLG
        '
        Me.BtnOpenPLG.Location = New System.Drawing.Point(12, 164)
        Me.BtnOpenPLG.Name = "BtnOpenPLG"
        Me.BtnOpenPLG.Size = New System.Drawing.Size(258, 23)
        Me.BtnOpenPLG.TabIndex = 3
        Me.BtnOpenPLG.Text = "Select PLG"
        Me.BtnOpenPLG.UseVisualStyleBackColor = True
        '
        'OpenTXT
        '
        Me.OpenTXT.DefaultExt = "txt"
        Me.OpenTXT.Filter = "VS Situation files (*.txt)|*.txt"
        Me.OpenTXT.InitialDirectory = ".."
        Me.OpenTXT.Title = "Open VS Situation"
        '
        'BtnVS
        '
        Me.BtnVS.Location = New System.Drawing.Point(287, 164)
        Me.BtnVS.Name = "BtnVS"
        Me.BtnVS.Size = New System.Drawing.Size(260, 23)
        Me.BtnVS.TabIndex = 4
        Me.BtnVS.Text = "Select VS Situation"
        Me.BtnVS.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 316)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(535, 271)
        Me.TextBox1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 300)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Wapoints Converted"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(562, 146)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 608)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.BtnVS)
        Me.Controls.Add(Me.BtnOpenPLG)
        Me.Controls.Add(Me.BtnConvert)
        Me.Controls.Add(Me.txtSituationFile)
        Me.Controls.Add(Me.txtPlanGFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "PLG2VS Plan Coverter"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtPlanGFile As TextBox
    Friend WithEvents txtSituationFile As TextBox
    Friend WithEvents BtnConvert As Button
    Friend WithEvents OpenPLG As OpenFileDialog
    Friend WithEvents BtnOpenPLG As Button
    Friend WithEvents OpenTXT As OpenFileDialog
    Friend WithEvents BtnVS As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
