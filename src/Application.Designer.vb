Partial Class Application
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Application))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.OpenButton = New System.Windows.Forms.ToolStripButton
        Me.SaveButton = New System.Windows.Forms.ToolStripButton
        Me.DeleteButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.CutButton = New System.Windows.Forms.ToolStripButton
        Me.CopyButton = New System.Windows.Forms.ToolStripButton
        Me.PasteButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.BoldButton = New System.Windows.Forms.ToolStripButton
        Me.ItalicButton = New System.Windows.Forms.ToolStripButton
        Me.UnderlineButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AlignLeftButton = New System.Windows.Forms.ToolStripButton
        Me.AlignCenterButton = New System.Windows.Forms.ToolStripButton
        Me.AlignRightButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.SymbolsButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TJ = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.FontNameBox = New System.Windows.Forms.ToolStripComboBox
        Me.FontSizeBox = New System.Windows.Forms.ToolStripComboBox
        Me.TextEditor = New System.Windows.Forms.RichTextBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.LanguageLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.CreateButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.SelectTextButton = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.FileTitleBox = New System.Windows.Forms.ComboBox
        Me.SymbolPanel = New System.Windows.Forms.Panel
        Me.ToolStrip9 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton64 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton65 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip8 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton45 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton55 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton57 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton58 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton59 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton60 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton61 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton62 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton63 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton56 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton46 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton47 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton48 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton49 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton50 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton51 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton52 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton53 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton54 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton26 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton28 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton29 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton30 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton31 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton32 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton33 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton43 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton44 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton40 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton41 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton42 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton37 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton38 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton39 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton34 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton35 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton36 = New System.Windows.Forms.ToolStripButton
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.FileNameList = New System.Windows.Forms.ListBox
        Me.TextEditor3 = New System.Windows.Forms.RichTextBox
        Me.List1 = New System.Windows.Forms.ListBox
        Me.A_AboutPanel = New System.Windows.Forms.Panel
        Me.DG = New System.Windows.Forms.Button
        Me.MK = New System.Windows.Forms.Button
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SymbolPanel.SuspendLayout()
        Me.ToolStrip9.SuspendLayout()
        Me.ToolStrip8.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.A_AboutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenButton, Me.SaveButton, Me.DeleteButton, Me.ToolStripSeparator6, Me.CutButton, Me.CopyButton, Me.PasteButton, Me.ToolStripSeparator7, Me.BoldButton, Me.ItalicButton, Me.UnderlineButton, Me.ToolStripSeparator1, Me.AlignLeftButton, Me.AlignCenterButton, Me.AlignRightButton, Me.ToolStripSeparator4, Me.SymbolsButton, Me.ToolStripSeparator2, Me.TJ})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1, 28)
        Me.ToolStrip1.TabIndex = 20
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'OpenButton
        '
        Me.OpenButton.BackColor = System.Drawing.Color.Transparent
        Me.OpenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenButton.Image = CType(resources.GetObject("OpenButton.Image"), System.Drawing.Image)
        Me.OpenButton.ImageTransparentColor = System.Drawing.Color.White
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(23, 20)
        Me.OpenButton.Text = "Open"
        '
        'SaveButton
        '
        Me.SaveButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveButton.Image = CType(resources.GetObject("SaveButton.Image"), System.Drawing.Image)
        Me.SaveButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(23, 20)
        Me.SaveButton.Text = "Save"
        Me.SaveButton.ToolTipText = "Save"
        '
        'DeleteButton
        '
        Me.DeleteButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteButton.Image = CType(resources.GetObject("DeleteButton.Image"), System.Drawing.Image)
        Me.DeleteButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(23, 20)
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.ToolTipText = "Delete"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(160, 0, 3, 0)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 34)
        '
        'CutButton
        '
        Me.CutButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CutButton.Image = CType(resources.GetObject("CutButton.Image"), System.Drawing.Image)
        Me.CutButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutButton.Name = "CutButton"
        Me.CutButton.Size = New System.Drawing.Size(23, 20)
        Me.CutButton.Text = "Cut"
        Me.CutButton.ToolTipText = "Cut"
        '
        'CopyButton
        '
        Me.CopyButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyButton.Image = CType(resources.GetObject("CopyButton.Image"), System.Drawing.Image)
        Me.CopyButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(23, 20)
        Me.CopyButton.Text = "ToolStripButton4"
        Me.CopyButton.ToolTipText = "Copy"
        '
        'PasteButton
        '
        Me.PasteButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteButton.Image = CType(resources.GetObject("PasteButton.Image"), System.Drawing.Image)
        Me.PasteButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteButton.Name = "PasteButton"
        Me.PasteButton.Size = New System.Drawing.Size(23, 20)
        Me.PasteButton.Text = "ToolStripButton5"
        Me.PasteButton.ToolTipText = "Paste"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 34)
        '
        'BoldButton
        '
        Me.BoldButton.CheckOnClick = True
        Me.BoldButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BoldButton.Image = CType(resources.GetObject("BoldButton.Image"), System.Drawing.Image)
        Me.BoldButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BoldButton.Name = "BoldButton"
        Me.BoldButton.Size = New System.Drawing.Size(23, 20)
        Me.BoldButton.Text = "ToolStripButton1"
        Me.BoldButton.ToolTipText = "Bold"
        '
        'ItalicButton
        '
        Me.ItalicButton.CheckOnClick = True
        Me.ItalicButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ItalicButton.Image = CType(resources.GetObject("ItalicButton.Image"), System.Drawing.Image)
        Me.ItalicButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ItalicButton.Name = "ItalicButton"
        Me.ItalicButton.Size = New System.Drawing.Size(23, 20)
        Me.ItalicButton.Text = "ToolStripButton2"
        Me.ItalicButton.ToolTipText = "Italic"
        '
        'UnderlineButton
        '
        Me.UnderlineButton.CheckOnClick = True
        Me.UnderlineButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnderlineButton.Image = CType(resources.GetObject("UnderlineButton.Image"), System.Drawing.Image)
        Me.UnderlineButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnderlineButton.Name = "UnderlineButton"
        Me.UnderlineButton.Size = New System.Drawing.Size(23, 20)
        Me.UnderlineButton.Text = "ToolStripButton3"
        Me.UnderlineButton.ToolTipText = "Underline"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 34)
        '
        'AlignLeftButton
        '
        Me.AlignLeftButton.CheckOnClick = True
        Me.AlignLeftButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlignLeftButton.Image = CType(resources.GetObject("AlignLeftButton.Image"), System.Drawing.Image)
        Me.AlignLeftButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlignLeftButton.Name = "AlignLeftButton"
        Me.AlignLeftButton.Size = New System.Drawing.Size(23, 20)
        Me.AlignLeftButton.Text = "ToolStripButton4"
        Me.AlignLeftButton.ToolTipText = "Align Text Left"
        '
        'AlignCenterButton
        '
        Me.AlignCenterButton.CheckOnClick = True
        Me.AlignCenterButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlignCenterButton.Image = CType(resources.GetObject("AlignCenterButton.Image"), System.Drawing.Image)
        Me.AlignCenterButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlignCenterButton.Name = "AlignCenterButton"
        Me.AlignCenterButton.Size = New System.Drawing.Size(23, 20)
        Me.AlignCenterButton.Text = "ToolStripButton5"
        Me.AlignCenterButton.ToolTipText = "Center"
        '
        'AlignRightButton
        '
        Me.AlignRightButton.Checked = True
        Me.AlignRightButton.CheckOnClick = True
        Me.AlignRightButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AlignRightButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AlignRightButton.Image = CType(resources.GetObject("AlignRightButton.Image"), System.Drawing.Image)
        Me.AlignRightButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AlignRightButton.Name = "AlignRightButton"
        Me.AlignRightButton.Size = New System.Drawing.Size(23, 20)
        Me.AlignRightButton.Text = "ToolStripButton6"
        Me.AlignRightButton.ToolTipText = "Align Text Right"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 34)
        '
        'SymbolsButton
        '
        Me.SymbolsButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SymbolsButton.Image = CType(resources.GetObject("SymbolsButton.Image"), System.Drawing.Image)
        Me.SymbolsButton.ImageTransparentColor = System.Drawing.Color.White
        Me.SymbolsButton.Name = "SymbolsButton"
        Me.SymbolsButton.Size = New System.Drawing.Size(29, 20)
        Me.SymbolsButton.Text = "ToolStripDropDownButton1"
        Me.SymbolsButton.ToolTipText = "Symbols"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(3, 0, 20, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 34)
        '
        'TJ
        '
        Me.TJ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TJ.Image = CType(resources.GetObject("TJ.Image"), System.Drawing.Image)
        Me.TJ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TJ.Name = "TJ"
        Me.TJ.Size = New System.Drawing.Size(23, 20)
        Me.TJ.Text = "Help"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.FontNameBox, Me.FontSizeBox})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1, 28)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(41, 15)
        Me.ToolStripLabel1.Text = "Font : "
        '
        'FontNameBox
        '
        Me.FontNameBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FontNameBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FontNameBox.AutoSize = False
        Me.FontNameBox.DropDownHeight = 300
        Me.FontNameBox.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.FontNameBox.IntegralHeight = False
        Me.FontNameBox.Items.AddRange(New Object() {""})
        Me.FontNameBox.Name = "FontNameBox"
        Me.FontNameBox.Size = New System.Drawing.Size(305, 23)
        Me.FontNameBox.Text = "Microsoft Sans Serif"
        '
        'FontSizeBox
        '
        Me.FontSizeBox.AutoSize = False
        Me.FontSizeBox.DropDownHeight = 200
        Me.FontSizeBox.DropDownWidth = 50
        Me.FontSizeBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FontSizeBox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontSizeBox.IntegralHeight = False
        Me.FontSizeBox.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.FontSizeBox.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.FontSizeBox.MaxDropDownItems = 20
        Me.FontSizeBox.Name = "FontSizeBox"
        Me.FontSizeBox.Size = New System.Drawing.Size(72, 23)
        Me.FontSizeBox.Text = "12"
        '
        'TextEditor
        '
        Me.TextEditor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TextEditor.Location = New System.Drawing.Point(1, 54)
        Me.TextEditor.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.TextEditor.Name = "TextEditor"
        Me.TextEditor.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TextEditor.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.TextEditor.ShowSelectionMargin = True
        Me.TextEditor.Size = New System.Drawing.Size(572, 157)
        Me.TextEditor.TabIndex = 1
        Me.TextEditor.Text = ""
        '
        'StatusStrip1
        '
        Me.StatusStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguageLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, -29)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1, 30)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.Stretch = False
        Me.StatusStrip1.TabIndex = 3
        '
        'LanguageLabel
        '
        Me.LanguageLabel.AutoSize = False
        Me.LanguageLabel.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LanguageLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.LanguageLabel.Name = "LanguageLabel"
        Me.LanguageLabel.Size = New System.Drawing.Size(628, 30)
        Me.LanguageLabel.Text = "Persian"
        Me.LanguageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateButton.Location = New System.Drawing.Point(4, 0)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(55, 23)
        Me.CreateButton.TabIndex = 4
        Me.CreateButton.Text = "Create"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ApplyButton.Location = New System.Drawing.Point(67, 0)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(57, 23)
        Me.ApplyButton.TabIndex = 5
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'SelectTextButton
        '
        Me.SelectTextButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SelectTextButton.Location = New System.Drawing.Point(132, 0)
        Me.SelectTextButton.Name = "SelectTextButton"
        Me.SelectTextButton.Size = New System.Drawing.Size(112, 23)
        Me.SelectTextButton.TabIndex = 6
        Me.SelectTextButton.Text = "Select Text For Edit"
        Me.SelectTextButton.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.SelectTextButton)
        Me.Panel1.Controls.Add(Me.ApplyButton)
        Me.Panel1.Controls.Add(Me.CreateButton)
        Me.Panel1.Location = New System.Drawing.Point(329, 211)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(260, 23)
        Me.Panel1.TabIndex = 8
        '
        'FileTitleBox
        '
        Me.FileTitleBox.FormattingEnabled = True
        Me.FileTitleBox.Items.AddRange(New Object() {"--< No Selection >--"})
        Me.FileTitleBox.Location = New System.Drawing.Point(79, 2)
        Me.FileTitleBox.Name = "FileTitleBox"
        Me.FileTitleBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.FileTitleBox.Size = New System.Drawing.Size(150, 21)
        Me.FileTitleBox.TabIndex = 0
        '
        'SymbolPanel
        '
        Me.SymbolPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SymbolPanel.Controls.Add(Me.ToolStrip9)
        Me.SymbolPanel.Controls.Add(Me.ToolStrip8)
        Me.SymbolPanel.Controls.Add(Me.ToolStrip7)
        Me.SymbolPanel.Controls.Add(Me.ToolStrip6)
        Me.SymbolPanel.Controls.Add(Me.ToolStrip5)
        Me.SymbolPanel.Controls.Add(Me.ToolStrip4)
        Me.SymbolPanel.Controls.Add(Me.ToolStrip3)
        Me.SymbolPanel.Location = New System.Drawing.Point(260, 16)
        Me.SymbolPanel.Name = "SymbolPanel"
        Me.SymbolPanel.Size = New System.Drawing.Size(268, 203)
        Me.SymbolPanel.TabIndex = 21
        Me.SymbolPanel.Visible = False
        '
        'ToolStrip9
        '
        Me.ToolStrip9.AutoSize = False
        Me.ToolStrip9.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip9.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip9.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton64, Me.ToolStripButton65})
        Me.ToolStrip9.Location = New System.Drawing.Point(4, 172)
        Me.ToolStrip9.Name = "ToolStrip9"
        Me.ToolStrip9.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip9.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip9.Size = New System.Drawing.Size(295, 25)
        Me.ToolStrip9.TabIndex = 6
        Me.ToolStrip9.Text = "ToolStrip9"
        '
        'ToolStripButton64
        '
        Me.ToolStripButton64.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton64.Image = CType(resources.GetObject("ToolStripButton64.Image"), System.Drawing.Image)
        Me.ToolStripButton64.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton64.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton64.Name = "ToolStripButton64"
        Me.ToolStripButton64.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton64.Text = "From…to"
        '
        'ToolStripButton65
        '
        Me.ToolStripButton65.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton65.Image = CType(resources.GetObject("ToolStripButton65.Image"), System.Drawing.Image)
        Me.ToolStripButton65.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton65.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton65.Name = "ToolStripButton65"
        Me.ToolStripButton65.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton65.Text = "For orientation constraint only"
        '
        'ToolStrip8
        '
        Me.ToolStrip8.AutoSize = False
        Me.ToolStrip8.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip8.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip8.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton45, Me.ToolStripButton55, Me.ToolStripButton57, Me.ToolStripButton58, Me.ToolStripButton59, Me.ToolStripButton60, Me.ToolStripButton61, Me.ToolStripButton62, Me.ToolStripButton63})
        Me.ToolStrip8.Location = New System.Drawing.Point(4, 144)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip8.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip8.Size = New System.Drawing.Size(295, 25)
        Me.ToolStrip8.TabIndex = 5
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripButton45
        '
        Me.ToolStripButton45.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton45.Image = CType(resources.GetObject("ToolStripButton45.Image"), System.Drawing.Image)
        Me.ToolStripButton45.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton45.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton45.Name = "ToolStripButton45"
        Me.ToolStripButton45.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton45.Text = "Circumference diameter (caculated size)"
        '
        'ToolStripButton55
        '
        Me.ToolStripButton55.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton55.Image = CType(resources.GetObject("ToolStripButton55.Image"), System.Drawing.Image)
        Me.ToolStripButton55.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton55.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton55.Name = "ToolStripButton55"
        Me.ToolStripButton55.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton55.Text = "Area diameter (calculated size)"
        '
        'ToolStripButton57
        '
        Me.ToolStripButton57.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton57.Image = CType(resources.GetObject("ToolStripButton57.Image"), System.Drawing.Image)
        Me.ToolStripButton57.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton57.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton57.Name = "ToolStripButton57"
        Me.ToolStripButton57.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton57.Text = "Volume diameter (calculated size)"
        '
        'ToolStripButton58
        '
        Me.ToolStripButton58.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton58.Image = CType(resources.GetObject("ToolStripButton58.Image"), System.Drawing.Image)
        Me.ToolStripButton58.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton58.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton58.Name = "ToolStripButton58"
        Me.ToolStripButton58.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton58.Text = "Maximum (rank order) size"
        '
        'ToolStripButton59
        '
        Me.ToolStripButton59.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton59.Image = CType(resources.GetObject("ToolStripButton59.Image"), System.Drawing.Image)
        Me.ToolStripButton59.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton59.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton59.Name = "ToolStripButton59"
        Me.ToolStripButton59.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton59.Text = "Miniimum (rank order) size"
        '
        'ToolStripButton60
        '
        Me.ToolStripButton60.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton60.Image = CType(resources.GetObject("ToolStripButton60.Image"), System.Drawing.Image)
        Me.ToolStripButton60.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton60.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton60.Name = "ToolStripButton60"
        Me.ToolStripButton60.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton60.Text = "Average (rank order) size"
        '
        'ToolStripButton61
        '
        Me.ToolStripButton61.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton61.Image = CType(resources.GetObject("ToolStripButton61.Image"), System.Drawing.Image)
        Me.ToolStripButton61.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton61.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton61.Name = "ToolStripButton61"
        Me.ToolStripButton61.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton61.Text = "Median (rank order) size"
        '
        'ToolStripButton62
        '
        Me.ToolStripButton62.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton62.Font = New System.Drawing.Font("CL Titr", 9.0!)
        Me.ToolStripButton62.Image = CType(resources.GetObject("ToolStripButton62.Image"), System.Drawing.Image)
        Me.ToolStripButton62.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton62.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton62.Name = "ToolStripButton62"
        Me.ToolStripButton62.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton62.Text = "Mid-range (rank order) size"
        '
        'ToolStripButton63
        '
        Me.ToolStripButton63.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton63.Font = New System.Drawing.Font("CL Titr", 9.0!)
        Me.ToolStripButton63.Image = CType(resources.GetObject("ToolStripButton63.Image"), System.Drawing.Image)
        Me.ToolStripButton63.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton63.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton63.Name = "ToolStripButton63"
        Me.ToolStripButton63.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton63.Text = "Range (rank order) size"
        '
        'ToolStrip7
        '
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip7.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton56, Me.ToolStripButton46, Me.ToolStripButton47, Me.ToolStripButton48, Me.ToolStripButton49, Me.ToolStripButton50, Me.ToolStripButton51, Me.ToolStripButton52, Me.ToolStripButton53, Me.ToolStripButton54})
        Me.ToolStrip7.Location = New System.Drawing.Point(4, 116)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip7.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip7.Size = New System.Drawing.Size(295, 25)
        Me.ToolStrip7.TabIndex = 4
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton56
        '
        Me.ToolStripButton56.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton56.Image = CType(resources.GetObject("ToolStripButton56.Image"), System.Drawing.Image)
        Me.ToolStripButton56.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton56.Name = "ToolStripButton56"
        Me.ToolStripButton56.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton56.Text = "Independency"
        '
        'ToolStripButton46
        '
        Me.ToolStripButton46.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton46.Image = CType(resources.GetObject("ToolStripButton46.Image"), System.Drawing.Image)
        Me.ToolStripButton46.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton46.Name = "ToolStripButton46"
        Me.ToolStripButton46.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton46.Text = "Datum translation"
        '
        'ToolStripButton47
        '
        Me.ToolStripButton47.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton47.Image = CType(resources.GetObject("ToolStripButton47.Image"), System.Drawing.Image)
        Me.ToolStripButton47.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton47.Name = "ToolStripButton47"
        Me.ToolStripButton47.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton47.Text = "Left-triangle"
        '
        'ToolStripButton48
        '
        Me.ToolStripButton48.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton48.Image = CType(resources.GetObject("ToolStripButton48.Image"), System.Drawing.Image)
        Me.ToolStripButton48.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton48.Name = "ToolStripButton48"
        Me.ToolStripButton48.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton48.Text = "Reciprocity"
        '
        'ToolStripButton49
        '
        Me.ToolStripButton49.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton49.Image = CType(resources.GetObject("ToolStripButton49.Image"), System.Drawing.Image)
        Me.ToolStripButton49.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton49.Name = "ToolStripButton49"
        Me.ToolStripButton49.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton49.Text = "Modifier A"
        '
        'ToolStripButton50
        '
        Me.ToolStripButton50.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton50.Image = CType(resources.GetObject("ToolStripButton50.Image"), System.Drawing.Image)
        Me.ToolStripButton50.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton50.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton50.Name = "ToolStripButton50"
        Me.ToolStripButton50.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton50.Text = "Two-point size"
        '
        'ToolStripButton51
        '
        Me.ToolStripButton51.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton51.Image = CType(resources.GetObject("ToolStripButton51.Image"), System.Drawing.Image)
        Me.ToolStripButton51.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton51.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton51.Name = "ToolStripButton51"
        Me.ToolStripButton51.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton51.Text = "Local size defined by a sphere"
        '
        'ToolStripButton52
        '
        Me.ToolStripButton52.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton52.Font = New System.Drawing.Font("CL Titr", 9.0!)
        Me.ToolStripButton52.Image = CType(resources.GetObject("ToolStripButton52.Image"), System.Drawing.Image)
        Me.ToolStripButton52.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton52.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton52.Name = "ToolStripButton52"
        Me.ToolStripButton52.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton52.Text = "Last square association criteria"
        '
        'ToolStripButton53
        '
        Me.ToolStripButton53.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton53.Image = CType(resources.GetObject("ToolStripButton53.Image"), System.Drawing.Image)
        Me.ToolStripButton53.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton53.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton53.Name = "ToolStripButton53"
        Me.ToolStripButton53.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton53.Text = "Maximum inscribed association criteria"
        '
        'ToolStripButton54
        '
        Me.ToolStripButton54.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton54.Image = CType(resources.GetObject("ToolStripButton54.Image"), System.Drawing.Image)
        Me.ToolStripButton54.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton54.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton54.Name = "ToolStripButton54"
        Me.ToolStripButton54.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton54.Text = "Minimum circumscribed association criteria"
        '
        'ToolStrip6
        '
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip6.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton26, Me.ToolStripButton27, Me.ToolStripButton28, Me.ToolStripButton29, Me.ToolStripButton30, Me.ToolStripButton31, Me.ToolStripButton32, Me.ToolStripButton33, Me.ToolStripButton43, Me.ToolStripButton44})
        Me.ToolStrip6.Location = New System.Drawing.Point(4, 88)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip6.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip6.Size = New System.Drawing.Size(295, 25)
        Me.ToolStrip6.TabIndex = 3
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripButton26
        '
        Me.ToolStripButton26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton26.Image = CType(resources.GetObject("ToolStripButton26.Image"), System.Drawing.Image)
        Me.ToolStripButton26.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton26.Name = "ToolStripButton26"
        Me.ToolStripButton26.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton26.Text = "Thread prefix"
        '
        'ToolStripButton27
        '
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        Me.ToolStripButton27.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripButton27.Text = "Slope"
        '
        'ToolStripButton28
        '
        Me.ToolStripButton28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton28.Image = CType(resources.GetObject("ToolStripButton28.Image"), System.Drawing.Image)
        Me.ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton28.Name = "ToolStripButton28"
        Me.ToolStripButton28.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton28.Text = "Conical taper"
        '
        'ToolStripButton29
        '
        Me.ToolStripButton29.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton29.Image = CType(resources.GetObject("ToolStripButton29.Image"), System.Drawing.Image)
        Me.ToolStripButton29.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton29.Name = "ToolStripButton29"
        Me.ToolStripButton29.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton29.Text = "Up-triangle"
        '
        'ToolStripButton30
        '
        Me.ToolStripButton30.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton30.Image = CType(resources.GetObject("ToolStripButton30.Image"), System.Drawing.Image)
        Me.ToolStripButton30.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton30.Name = "ToolStripButton30"
        Me.ToolStripButton30.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton30.Text = "Square"
        '
        'ToolStripButton31
        '
        Me.ToolStripButton31.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton31.Image = CType(resources.GetObject("ToolStripButton31.Image"), System.Drawing.Image)
        Me.ToolStripButton31.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton31.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton31.Name = "ToolStripButton31"
        Me.ToolStripButton31.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton31.Text = "  Statistical tolerance"
        '
        'ToolStripButton32
        '
        Me.ToolStripButton32.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton32.Image = CType(resources.GetObject("ToolStripButton32.Image"), System.Drawing.Image)
        Me.ToolStripButton32.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton32.Name = "ToolStripButton32"
        Me.ToolStripButton32.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton32.Text = "Between"
        '
        'ToolStripButton33
        '
        Me.ToolStripButton33.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton33.Image = CType(resources.GetObject("ToolStripButton33.Image"), System.Drawing.Image)
        Me.ToolStripButton33.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton33.Name = "ToolStripButton33"
        Me.ToolStripButton33.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton33.Text = "Unequally"
        '
        'ToolStripButton43
        '
        Me.ToolStripButton43.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton43.Image = CType(resources.GetObject("ToolStripButton43.Image"), System.Drawing.Image)
        Me.ToolStripButton43.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton43.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton43.Name = "ToolStripButton43"
        Me.ToolStripButton43.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton43.Text = "Spotface"
        '
        'ToolStripButton44
        '
        Me.ToolStripButton44.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton44.Image = CType(resources.GetObject("ToolStripButton44.Image"), System.Drawing.Image)
        Me.ToolStripButton44.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton44.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton44.Name = "ToolStripButton44"
        Me.ToolStripButton44.Size = New System.Drawing.Size(27, 20)
        Me.ToolStripButton44.Text = "Continuous feature"
        '
        'ToolStrip5
        '
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton24, Me.ToolStripButton25, Me.ToolStripButton18, Me.ToolStripButton19, Me.ToolStripButton20, Me.ToolStripButton21, Me.ToolStripButton22, Me.ToolStripButton23, Me.ToolStripButton40, Me.ToolStripButton41, Me.ToolStripButton42})
        Me.ToolStrip5.Location = New System.Drawing.Point(4, 60)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip5.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip5.Size = New System.Drawing.Size(273, 25)
        Me.ToolStrip5.TabIndex = 2
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton24
        '
        Me.ToolStripButton24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        Me.ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton24.Text = "CenterLine"
        '
        'ToolStripButton25
        '
        Me.ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        Me.ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton25.Text = "Ohm"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton18.Text = "Envelope"
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        Me.ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton19.Text = "Free state"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton20.Text = "Feature at least material condition" & Global.Microsoft.VisualBasic.ChrW(10) & "Datum at least material boundary"
        Me.ToolStripButton20.ToolTipText = "Feature at least material condition" & Global.Microsoft.VisualBasic.ChrW(10) & "Datum at least material boundary"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton21.Text = "Feature at maximum material condition"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton22.Text = "Projected tolerance zone"
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        Me.ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton23.Text = "Regardless of feature size"
        '
        'ToolStripButton40
        '
        Me.ToolStripButton40.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton40.Image = CType(resources.GetObject("ToolStripButton40.Image"), System.Drawing.Image)
        Me.ToolStripButton40.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton40.Name = "ToolStripButton40"
        Me.ToolStripButton40.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton40.Text = "Tangent plane"
        '
        'ToolStripButton41
        '
        Me.ToolStripButton41.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton41.Image = CType(resources.GetObject("ToolStripButton41.Image"), System.Drawing.Image)
        Me.ToolStripButton41.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton41.Name = "ToolStripButton41"
        Me.ToolStripButton41.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton41.Text = "Less-than or equal-to"
        '
        'ToolStripButton42
        '
        Me.ToolStripButton42.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton42.Image = CType(resources.GetObject("ToolStripButton42.Image"), System.Drawing.Image)
        Me.ToolStripButton42.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton42.Name = "ToolStripButton42"
        Me.ToolStripButton42.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton42.Text = "Greater-than or equal-to"
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton13, Me.ToolStripButton14, Me.ToolStripButton15, Me.ToolStripButton16, Me.ToolStripButton17, Me.ToolStripButton10, Me.ToolStripButton11, Me.ToolStripButton12, Me.ToolStripButton37, Me.ToolStripButton38, Me.ToolStripButton39})
        Me.ToolStrip4.Location = New System.Drawing.Point(4, 32)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip4.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip4.Size = New System.Drawing.Size(273, 25)
        Me.ToolStrip4.TabIndex = 1
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton13.Text = "Perpendicularity"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton14.Text = "Symmetry"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton15.Text = "Total Runout"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton16.Text = "Straightness"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton17.Text = "Flatness"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton10.Text = "Profile of a line"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton11.Text = "Profile of a Surface" & Global.Microsoft.VisualBasic.ChrW(160)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton12.Text = "Circular Runout"
        '
        'ToolStripButton37
        '
        Me.ToolStripButton37.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton37.Image = CType(resources.GetObject("ToolStripButton37.Image"), System.Drawing.Image)
        Me.ToolStripButton37.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton37.Name = "ToolStripButton37"
        Me.ToolStripButton37.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton37.Text = "Countersink"
        '
        'ToolStripButton38
        '
        Me.ToolStripButton38.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton38.Image = CType(resources.GetObject("ToolStripButton38.Image"), System.Drawing.Image)
        Me.ToolStripButton38.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton38.Name = "ToolStripButton38"
        Me.ToolStripButton38.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton38.Text = "Counterbore"
        '
        'ToolStripButton39
        '
        Me.ToolStripButton39.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton39.Image = CType(resources.GetObject("ToolStripButton39.Image"), System.Drawing.Image)
        Me.ToolStripButton39.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton39.Name = "ToolStripButton39"
        Me.ToolStripButton39.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton39.Text = "Depth"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton34, Me.ToolStripButton35, Me.ToolStripButton36})
        Me.ToolStrip3.Location = New System.Drawing.Point(4, 4)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Padding = New System.Windows.Forms.Padding(1)
        Me.ToolStrip3.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip3.Size = New System.Drawing.Size(273, 25)
        Me.ToolStrip3.TabIndex = 0
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton2.Text = "Diameter"
        Me.ToolStripButton2.ToolTipText = "Diameter"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton3.Text = "Position"
        Me.ToolStripButton3.ToolTipText = "Position"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton4.Text = "Plus-minus"
        Me.ToolStripButton4.ToolTipText = "Plus-minus"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton5.Text = "Degree"
        Me.ToolStripButton5.ToolTipText = "Degree"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton6.Text = "Micro"
        Me.ToolStripButton6.ToolTipText = "Micro"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton7.Text = "Angularity"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton8.Text = "Circularity"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton9.Text = "Concentricity"
        '
        'ToolStripButton34
        '
        Me.ToolStripButton34.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton34.Image = CType(resources.GetObject("ToolStripButton34.Image"), System.Drawing.Image)
        Me.ToolStripButton34.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton34.Name = "ToolStripButton34"
        Me.ToolStripButton34.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton34.Text = "Cylndricity"
        '
        'ToolStripButton35
        '
        Me.ToolStripButton35.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton35.Image = CType(resources.GetObject("ToolStripButton35.Image"), System.Drawing.Image)
        Me.ToolStripButton35.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton35.Name = "ToolStripButton35"
        Me.ToolStripButton35.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton35.Text = "Parallelism"
        '
        'ToolStripButton36
        '
        Me.ToolStripButton36.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton36.Image = CType(resources.GetObject("ToolStripButton36.Image"), System.Drawing.Image)
        Me.ToolStripButton36.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton36.Name = "ToolStripButton36"
        Me.ToolStripButton36.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton36.Text = "ToolStripButton36"
        '
        'FileNameList
        '
        Me.FileNameList.FormattingEnabled = True
        Me.FileNameList.Items.AddRange(New Object() {"--< No Selection >--"})
        Me.FileNameList.Location = New System.Drawing.Point(351, 298)
        Me.FileNameList.Name = "FileNameList"
        Me.FileNameList.Size = New System.Drawing.Size(58, 30)
        Me.FileNameList.TabIndex = 24
        '
        'TextEditor3
        '
        Me.TextEditor3.Font = New System.Drawing.Font("MelveNor Symbol", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.TextEditor3.Location = New System.Drawing.Point(225, 296)
        Me.TextEditor3.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.TextEditor3.Name = "TextEditor3"
        Me.TextEditor3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TextEditor3.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.TextEditor3.ShowSelectionMargin = True
        Me.TextEditor3.Size = New System.Drawing.Size(39, 32)
        Me.TextEditor3.TabIndex = 32
        Me.TextEditor3.Text = ""
        '
        'List1
        '
        Me.List1.FormattingEnabled = True
        Me.List1.Location = New System.Drawing.Point(279, 298)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(57, 30)
        Me.List1.TabIndex = 44
        Me.List1.TabStop = False
        '
        'A_AboutPanel
        '
        Me.A_AboutPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.A_AboutPanel.Controls.Add(Me.DG)
        Me.A_AboutPanel.Controls.Add(Me.MK)
        Me.A_AboutPanel.Location = New System.Drawing.Point(0, 0)
        Me.A_AboutPanel.Name = "A_AboutPanel"
        Me.A_AboutPanel.Size = New System.Drawing.Size(583, 255)
        Me.A_AboutPanel.TabIndex = 97
        Me.A_AboutPanel.Visible = False
        '
        'DG
        '
        Me.DG.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DG.Location = New System.Drawing.Point(84, 226)
        Me.DG.Name = "DG"
        Me.DG.Size = New System.Drawing.Size(64, 23)
        Me.DG.TabIndex = 102
        Me.DG.Text = "Registry"
        Me.DG.UseVisualStyleBackColor = False
        '
        'MK
        '
        Me.MK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MK.Location = New System.Drawing.Point(14, 225)
        Me.MK.Name = "MK"
        Me.MK.Size = New System.Drawing.Size(64, 23)
        Me.MK.TabIndex = 101
        Me.MK.Text = "Back"
        Me.MK.UseVisualStyleBackColor = False
        '
        'Application
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(193, Byte), Integer))
        Me.Controls.Add(Me.A_AboutPanel)
        Me.Controls.Add(Me.SymbolPanel)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.TextEditor3)
        Me.Controls.Add(Me.FileNameList)
        Me.Controls.Add(Me.FileTitleBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TextEditor)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "Application"
        Me.Size = New System.Drawing.Size(600, 265)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.SymbolPanel.ResumeLayout(False)
        Me.ToolStrip9.ResumeLayout(False)
        Me.ToolStrip9.PerformLayout()
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.A_AboutPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
