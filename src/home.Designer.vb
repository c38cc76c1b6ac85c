<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class home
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
        Me.LogoPicture = New System.Windows.Forms.PictureBox()
        Me.OpenButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.InjectButton = New System.Windows.Forms.Button()
        Me.AboutButton = New System.Windows.Forms.Button()
        Me.ConCheck = New System.Windows.Forms.CheckBox()
        Me.MiscLabel = New System.Windows.Forms.Label()
        Me.MiscBox1 = New System.Windows.Forms.TextBox()
        Me.MiscBox2 = New System.Windows.Forms.TextBox()
        Me.MiscBox3 = New System.Windows.Forms.TextBox()
        Me.CharacterPicture = New System.Windows.Forms.PictureBox()
        Me.CharacterGrid = New System.Windows.Forms.DataGridView()
        Me.BackpackGrid = New System.Windows.Forms.DataGridView()
        Me.ItemLabel = New System.Windows.Forms.Label()
        Me.ItemPicker = New System.Windows.Forms.ComboBox()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CharacterPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CharacterGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackpackGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPicture
        '
        Me.LogoPicture.Image = Global.bde.My.Resources.Resources.Blue_Dragon_Img
        Me.LogoPicture.Location = New System.Drawing.Point(12, 12)
        Me.LogoPicture.Name = "LogoPicture"
        Me.LogoPicture.Size = New System.Drawing.Size(400, 120)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LogoPicture.TabIndex = 0
        '
        'OpenButton
        '
        Me.OpenButton.Location = New System.Drawing.Point(424, 12)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(90, 27)
        Me.OpenButton.TabIndex = 1
        Me.OpenButton.Text = "Open"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(520, 12)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(90, 27)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Save"
        '
        'InjectButton
        '
        Me.InjectButton.Location = New System.Drawing.Point(616, 12)
        Me.InjectButton.Name = "InjectButton"
        Me.InjectButton.Size = New System.Drawing.Size(90, 27)
        Me.InjectButton.TabIndex = 3
        Me.InjectButton.Text = "Inject"
        '
        'AboutButton
        '
        Me.AboutButton.Location = New System.Drawing.Point(712, 12)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(90, 27)
        Me.AboutButton.TabIndex = 4
        Me.AboutButton.Text = "About"
        '
        'ConCheck
        '
        Me.ConCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ConCheck.Checked = True
        Me.ConCheck.Location = New System.Drawing.Point(424, 50)
        Me.ConCheck.Name = "ConCheck"
        Me.ConCheck.Size = New System.Drawing.Size(120, 20)
        Me.ConCheck.TabIndex = 5
        Me.ConCheck.Text = "CON package"
        '
        'MiscLabel
        '
        Me.MiscLabel.Location = New System.Drawing.Point(424, 87)
        Me.MiscLabel.Name = "MiscLabel"
        Me.MiscLabel.Size = New System.Drawing.Size(40, 20)
        Me.MiscLabel.TabIndex = 6
        Me.MiscLabel.Text = "Misc"
        '
        'MiscBox1
        '
        Me.MiscBox1.Location = New System.Drawing.Point(470, 84)
        Me.MiscBox1.Name = "MiscBox1"
        Me.MiscBox1.Size = New System.Drawing.Size(90, 20)
        Me.MiscBox1.TabIndex = 7
        '
        'MiscBox2
        '
        Me.MiscBox2.Location = New System.Drawing.Point(566, 84)
        Me.MiscBox2.Name = "MiscBox2"
        Me.MiscBox2.Size = New System.Drawing.Size(90, 20)
        Me.MiscBox2.TabIndex = 8
        '
        'MiscBox3
        '
        Me.MiscBox3.Location = New System.Drawing.Point(662, 84)
        Me.MiscBox3.Name = "MiscBox3"
        Me.MiscBox3.Size = New System.Drawing.Size(90, 20)
        Me.MiscBox3.TabIndex = 9
        '
        'CharacterPicture
        '
        Me.CharacterPicture.Image = Global.bde.My.Resources.Resources.shu_char
        Me.CharacterPicture.Location = New System.Drawing.Point(12, 144)
        Me.CharacterPicture.Name = "CharacterPicture"
        Me.CharacterPicture.Size = New System.Drawing.Size(96, 96)
        Me.CharacterPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.CharacterPicture.TabIndex = 10
        '
        'CharacterGrid
        '
        Me.CharacterGrid.AllowUserToAddRows = False
        Me.CharacterGrid.AllowUserToDeleteRows = False
        Me.CharacterGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.CharacterGrid.Location = New System.Drawing.Point(114, 144)
        Me.CharacterGrid.Name = "CharacterGrid"
        Me.CharacterGrid.RowHeadersVisible = False
        Me.CharacterGrid.Size = New System.Drawing.Size(860, 160)
        Me.CharacterGrid.TabIndex = 11
        '
        'BackpackGrid
        '
        Me.BackpackGrid.AllowUserToAddRows = False
        Me.BackpackGrid.AllowUserToDeleteRows = False
        Me.BackpackGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.BackpackGrid.Location = New System.Drawing.Point(12, 316)
        Me.BackpackGrid.Name = "BackpackGrid"
        Me.BackpackGrid.RowHeadersVisible = False
        Me.BackpackGrid.Size = New System.Drawing.Size(400, 340)
        Me.BackpackGrid.TabIndex = 12
        '
        'ItemLabel
        '
        Me.ItemLabel.Location = New System.Drawing.Point(424, 319)
        Me.ItemLabel.Name = "ItemLabel"
        Me.ItemLabel.Size = New System.Drawing.Size(40, 20)
        Me.ItemLabel.TabIndex = 13
        Me.ItemLabel.Text = "Item"
        '
        'ItemPicker
        '
        Me.ItemPicker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ItemPicker.Enabled = False
        Me.ItemPicker.Location = New System.Drawing.Point(470, 316)
        Me.ItemPicker.Name = "ItemPicker"
        Me.ItemPicker.Size = New System.Drawing.Size(250, 21)
        Me.ItemPicker.TabIndex = 14
        '
        'home
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(986, 668)
        Me.Controls.Add(Me.LogoPicture)
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.InjectButton)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.ConCheck)
        Me.Controls.Add(Me.MiscLabel)
        Me.Controls.Add(Me.MiscBox1)
        Me.Controls.Add(Me.MiscBox2)
        Me.Controls.Add(Me.MiscBox3)
        Me.Controls.Add(Me.CharacterPicture)
        Me.Controls.Add(Me.CharacterGrid)
        Me.Controls.Add(Me.BackpackGrid)
        Me.Controls.Add(Me.ItemLabel)
        Me.Controls.Add(Me.ItemPicker)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "home"
        Me.Text = "bde"
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CharacterPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CharacterGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackpackGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoPicture As System.Windows.Forms.PictureBox
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents InjectButton As System.Windows.Forms.Button
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents ConCheck As System.Windows.Forms.CheckBox
    Friend WithEvents MiscLabel As System.Windows.Forms.Label
    Friend WithEvents MiscBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MiscBox2 As System.Windows.Forms.TextBox
    Friend WithEvents MiscBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CharacterPicture As System.Windows.Forms.PictureBox
    Friend WithEvents CharacterGrid As System.Windows.Forms.DataGridView
    Friend WithEvents BackpackGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ItemLabel As System.Windows.Forms.Label
    Friend WithEvents ItemPicker As System.Windows.Forms.ComboBox

End Class
