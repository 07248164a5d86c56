<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Bin2K7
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Bin2K7))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Historik = New System.Windows.Forms.RichTextBox()
        Me.RichTextHelp = New System.Windows.Forms.RichTextBox()
        Me.Process1 = New System.Diagnostics.Process()
        Me.OpenFileDialogBinairy = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialogK7 = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonAjout = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Buttonopen = New System.Windows.Forms.Button()
        Me.ButtonHelper = New System.Windows.Forms.Button()
        Me.TextBox_Binary = New System.Windows.Forms.TextBox()
        Me.TextBox_Octet = New System.Windows.Forms.TextBox()
        Me.Label_Binary = New System.Windows.Forms.Label()
        Me.Label_Octet = New System.Windows.Forms.Label()
        Me.Label_Adr_Pile = New System.Windows.Forms.Label()
        Me.TextBox_Adr_Pile = New System.Windows.Forms.TextBox()
        Me.Label_Adr_Lanc = New System.Windows.Forms.Label()
        Me.TextBox_Adr_Lanc = New System.Windows.Forms.TextBox()
        Me.Label_Long = New System.Windows.Forms.Label()
        Me.TextBox_Long = New System.Windows.Forms.TextBox()
        Me.Label_Adr_Charg = New System.Windows.Forms.Label()
        Me.TextBox_Adr_Charg = New System.Windows.Forms.TextBox()
        Me.ComboBoxTypeBloc = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1292, 614)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 28)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Exit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Historik
        '
        Me.Historik.Location = New System.Drawing.Point(780, 58)
        Me.Historik.Margin = New System.Windows.Forms.Padding(4)
        Me.Historik.Name = "Historik"
        Me.Historik.ReadOnly = True
        Me.Historik.Size = New System.Drawing.Size(567, 404)
        Me.Historik.TabIndex = 1
        Me.Historik.Text = ""
        '
        'RichTextHelp
        '
        Me.RichTextHelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextHelp.Location = New System.Drawing.Point(16, 15)
        Me.RichTextHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextHelp.Name = "RichTextHelp"
        Me.RichTextHelp.ReadOnly = True
        Me.RichTextHelp.Size = New System.Drawing.Size(756, 213)
        Me.RichTextHelp.TabIndex = 2
        Me.RichTextHelp.Text = resources.GetString("RichTextHelp.Text")
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'OpenFileDialogBinairy
        '
        Me.OpenFileDialogBinairy.FileName = "OpenFileDialog1"
        '
        'ButtonAjout
        '
        Me.ButtonAjout.Location = New System.Drawing.Point(575, 270)
        Me.ButtonAjout.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonAjout.Name = "ButtonAjout"
        Me.ButtonAjout.Size = New System.Drawing.Size(100, 28)
        Me.ButtonAjout.TabIndex = 17
        Me.ButtonAjout.Text = "Ajout Bloc"
        Me.ButtonAjout.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(1036, 482)
        Me.ButtonClear.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(100, 28)
        Me.ButtonClear.TabIndex = 18
        Me.ButtonClear.Text = "Clear all !"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(508, 49)
        Me.ButtonSave.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(167, 36)
        Me.ButtonSave.TabIndex = 19
        Me.ButtonSave.Text = "Sauvegarde fichier K7"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Buttonopen)
        Me.GroupBox1.Controls.Add(Me.ButtonHelper)
        Me.GroupBox1.Controls.Add(Me.TextBox_Binary)
        Me.GroupBox1.Controls.Add(Me.TextBox_Octet)
        Me.GroupBox1.Controls.Add(Me.Label_Binary)
        Me.GroupBox1.Controls.Add(Me.ButtonAjout)
        Me.GroupBox1.Controls.Add(Me.Label_Octet)
        Me.GroupBox1.Controls.Add(Me.Label_Adr_Pile)
        Me.GroupBox1.Controls.Add(Me.TextBox_Adr_Pile)
        Me.GroupBox1.Controls.Add(Me.Label_Adr_Lanc)
        Me.GroupBox1.Controls.Add(Me.TextBox_Adr_Lanc)
        Me.GroupBox1.Controls.Add(Me.Label_Long)
        Me.GroupBox1.Controls.Add(Me.TextBox_Long)
        Me.GroupBox1.Controls.Add(Me.Label_Adr_Charg)
        Me.GroupBox1.Controls.Add(Me.TextBox_Adr_Charg)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTypeBloc)
        Me.GroupBox1.Location = New System.Drawing.Point(40, 235)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(683, 305)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "1 - Création des blocs"
        '
        'Buttonopen
        '
        Me.Buttonopen.Location = New System.Drawing.Point(611, 229)
        Me.Buttonopen.Margin = New System.Windows.Forms.Padding(4)
        Me.Buttonopen.Name = "Buttonopen"
        Me.Buttonopen.Size = New System.Drawing.Size(60, 27)
        Me.Buttonopen.TabIndex = 31
        Me.Buttonopen.Text = "..."
        Me.Buttonopen.UseVisualStyleBackColor = True
        Me.Buttonopen.Visible = False
        '
        'ButtonHelper
        '
        Me.ButtonHelper.Location = New System.Drawing.Point(508, 91)
        Me.ButtonHelper.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonHelper.Name = "ButtonHelper"
        Me.ButtonHelper.Size = New System.Drawing.Size(117, 28)
        Me.ButtonHelper.TabIndex = 30
        Me.ButtonHelper.Text = "Help..."
        Me.ButtonHelper.UseVisualStyleBackColor = True
        Me.ButtonHelper.Visible = False
        '
        'TextBox_Binary
        '
        Me.TextBox_Binary.Location = New System.Drawing.Point(312, 231)
        Me.TextBox_Binary.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox_Binary.Name = "TextBox_Binary"
        Me.TextBox_Binary.ReadOnly = True
        Me.TextBox_Binary.Size = New System.Drawing.Size(293, 22)
        Me.TextBox_Binary.TabIndex = 29
        Me.TextBox_Binary.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBox_Binary.Visible = False
        '
        'TextBox_Octet
        '
        Me.TextBox_Octet.Location = New System.Drawing.Point(385, 96)
        Me.TextBox_Octet.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox_Octet.Name = "TextBox_Octet"
        Me.TextBox_Octet.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Octet.TabIndex = 28
        Me.TextBox_Octet.Visible = False
        Me.TextBox_Octet.WordWrap = False
        '
        'Label_Binary
        '
        Me.Label_Binary.AutoSize = True
        Me.Label_Binary.Location = New System.Drawing.Point(76, 231)
        Me.Label_Binary.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Binary.Name = "Label_Binary"
        Me.Label_Binary.Size = New System.Drawing.Size(146, 16)
        Me.Label_Binary.TabIndex = 27
        Me.Label_Binary.Text = "Choix du fichier binaire :"
        Me.Label_Binary.Visible = False
        '
        'Label_Octet
        '
        Me.Label_Octet.AutoSize = True
        Me.Label_Octet.Location = New System.Drawing.Point(76, 100)
        Me.Label_Octet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Octet.Name = "Label_Octet"
        Me.Label_Octet.Size = New System.Drawing.Size(184, 16)
        Me.Label_Octet.TabIndex = 26
        Me.Label_Octet.Text = "Octet de remplissage (Hexa) :"
        Me.Label_Octet.Visible = False
        '
        'Label_Adr_Pile
        '
        Me.Label_Adr_Pile.AutoSize = True
        Me.Label_Adr_Pile.Location = New System.Drawing.Point(76, 192)
        Me.Label_Adr_Pile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Adr_Pile.Name = "Label_Adr_Pile"
        Me.Label_Adr_Pile.Size = New System.Drawing.Size(151, 16)
        Me.Label_Adr_Pile.TabIndex = 25
        Me.Label_Adr_Pile.Text = "Adresse de pile (Hexa) :"
        Me.Label_Adr_Pile.Visible = False
        '
        'TextBox_Adr_Pile
        '
        Me.TextBox_Adr_Pile.Location = New System.Drawing.Point(385, 188)
        Me.TextBox_Adr_Pile.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox_Adr_Pile.Name = "TextBox_Adr_Pile"
        Me.TextBox_Adr_Pile.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Adr_Pile.TabIndex = 24
        Me.TextBox_Adr_Pile.Visible = False
        '
        'Label_Adr_Lanc
        '
        Me.Label_Adr_Lanc.AutoSize = True
        Me.Label_Adr_Lanc.Location = New System.Drawing.Point(76, 162)
        Me.Label_Adr_Lanc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Adr_Lanc.Name = "Label_Adr_Lanc"
        Me.Label_Adr_Lanc.Size = New System.Drawing.Size(191, 16)
        Me.Label_Adr_Lanc.TabIndex = 23
        Me.Label_Adr_Lanc.Text = "Adresse de lancement (Hexa) :"
        Me.Label_Adr_Lanc.Visible = False
        '
        'TextBox_Adr_Lanc
        '
        Me.TextBox_Adr_Lanc.Location = New System.Drawing.Point(385, 159)
        Me.TextBox_Adr_Lanc.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox_Adr_Lanc.Name = "TextBox_Adr_Lanc"
        Me.TextBox_Adr_Lanc.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Adr_Lanc.TabIndex = 22
        Me.TextBox_Adr_Lanc.Visible = False
        '
        'Label_Long
        '
        Me.Label_Long.AutoSize = True
        Me.Label_Long.Location = New System.Drawing.Point(76, 130)
        Me.Label_Long.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Long.Name = "Label_Long"
        Me.Label_Long.Size = New System.Drawing.Size(274, 16)
        Me.Label_Long.TabIndex = 21
        Me.Label_Long.Text = "Longueur du bloc de remplissage (Hexa) :"
        Me.Label_Long.Visible = False
        '
        'TextBox_Long
        '
        Me.TextBox_Long.Location = New System.Drawing.Point(385, 127)
        Me.TextBox_Long.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox_Long.Name = "TextBox_Long"
        Me.TextBox_Long.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Long.TabIndex = 20
        Me.TextBox_Long.Visible = False
        '
        'Label_Adr_Charg
        '
        Me.Label_Adr_Charg.AutoSize = True
        Me.Label_Adr_Charg.Location = New System.Drawing.Point(76, 69)
        Me.Label_Adr_Charg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Adr_Charg.Name = "Label_Adr_Charg"
        Me.Label_Adr_Charg.Size = New System.Drawing.Size(200, 16)
        Me.Label_Adr_Charg.TabIndex = 19
        Me.Label_Adr_Charg.Text = "Adresse de chargement (Hexa) :"
        Me.Label_Adr_Charg.Visible = False
        '
        'TextBox_Adr_Charg
        '
        Me.TextBox_Adr_Charg.Location = New System.Drawing.Point(385, 65)
        Me.TextBox_Adr_Charg.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox_Adr_Charg.Name = "TextBox_Adr_Charg"
        Me.TextBox_Adr_Charg.Size = New System.Drawing.Size(84, 22)
        Me.TextBox_Adr_Charg.TabIndex = 18
        Me.TextBox_Adr_Charg.Visible = False
        '
        'ComboBoxTypeBloc
        '
        Me.ComboBoxTypeBloc.FormattingEnabled = True
        Me.ComboBoxTypeBloc.Items.AddRange(New Object() {"FF : Bloc de données", "FE : Bloc de remplissage avec une donnée", "FD : Bloc de fin de cassette (obligatoire)"})
        Me.ComboBoxTypeBloc.Location = New System.Drawing.Point(76, 28)
        Me.ComboBoxTypeBloc.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxTypeBloc.Name = "ComboBoxTypeBloc"
        Me.ComboBoxTypeBloc.Size = New System.Drawing.Size(389, 24)
        Me.ComboBoxTypeBloc.TabIndex = 17
        Me.ComboBoxTypeBloc.Text = "Choisissez le type de bloc !"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonSave)
        Me.GroupBox2.Location = New System.Drawing.Point(40, 550)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(683, 92)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "2 - Sauvegarde du fichier K7"
        '
        'Bin2K7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1408, 654)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonClear)
        Me.Controls.Add(Me.RichTextHelp)
        Me.Controls.Add(Me.Historik)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "Bin2K7"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bin2K7"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Historik As RichTextBox
    Friend WithEvents RichTextHelp As RichTextBox
    Friend WithEvents Process1 As Process
    Friend WithEvents OpenFileDialogBinairy As OpenFileDialog
    Friend WithEvents SaveFileDialogK7 As SaveFileDialog
    Friend WithEvents ButtonAjout As Button
    Friend WithEvents ButtonClear As Button
    Friend WithEvents ButtonSave As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBox_Binary As TextBox
    Friend WithEvents TextBox_Octet As TextBox
    Friend WithEvents Label_Binary As Label
    Friend WithEvents Label_Octet As Label
    Friend WithEvents Label_Adr_Pile As Label
    Friend WithEvents TextBox_Adr_Pile As TextBox
    Friend WithEvents Label_Adr_Lanc As Label
    Friend WithEvents TextBox_Adr_Lanc As TextBox
    Friend WithEvents Label_Long As Label
    Friend WithEvents TextBox_Long As TextBox
    Friend WithEvents Label_Adr_Charg As Label
    Friend WithEvents TextBox_Adr_Charg As TextBox
    Friend WithEvents ComboBoxTypeBloc As ComboBox
    Friend WithEvents ButtonHelper As Button
    Friend WithEvents Buttonopen As Button
End Class
