Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdIngrEdit = New System.Windows.Forms.Button
        Me.cmdNtrnEdit = New System.Windows.Forms.Button
        Me.cboRating = New System.Windows.Forms.ComboBox
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.cmdCatAdd = New System.Windows.Forms.Button
        Me.cmdMultiply = New System.Windows.Forms.Button
        Me.txtServes = New System.Windows.Forms.TextBox
        Me.cmdClearPic = New System.Windows.Forms.Button
        Me.cmdEnlarge = New System.Windows.Forms.Button
        Me.cmdPicture = New System.Windows.Forms.Button
        Me.txtPrepTime = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusStrip
        Me._StatusBar1_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._StatusBar1_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMenuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintSL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSyncWM = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHandheld = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSDtransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditMasterQty = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditMasterUnits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditMasterIngr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditNtrn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSource = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRating = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditAisle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditStore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditMeal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMenuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopySL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSplashShopper = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSepE2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrefs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecipe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSepEdit = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSmartPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSmartNtrn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUStoMetric = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConvertStdUnits = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.AddSelectedIngredientToShoppingListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddAllIngredientsToShoppingListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEquiv = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPurchase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegister = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuManual = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSepH1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuWebsite = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDnldUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMoreRecipes = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdListAll = New System.Windows.Forms.ToolStripButton
        Me.cmdSearch = New System.Windows.Forms.ToolStripButton
        Me.cmdViewMenu = New System.Windows.Forms.ToolStripButton
        Me.cmdViewShop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdMenuAdd = New System.Windows.Forms.ToolStripButton
        Me.cmdNew = New System.Windows.Forms.ToolStripButton
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.cmdDupe = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdNewSave = New System.Windows.Forms.ToolStripButton
        Me.cmdNewCancel = New System.Windows.Forms.ToolStripButton
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.gridRecipes = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.grdIngredients = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtIngredients = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.RecipeTabs = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtInstructions = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.gridNutrition = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblPrepTime = New System.Windows.Forms.Label
        Me.lstCatRecipe = New System.Windows.Forms.ListBox
        Me.lblRating = New System.Windows.Forms.Label
        Me.lblSource = New System.Windows.Forms.Label
        Me.lblCategories = New System.Windows.Forms.Label
        Me.lblServes = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.lblPicFile = New System.Windows.Forms.Label
        Me.lblPicture = New System.Windows.Forms.Label
        Me.imgPicture = New System.Windows.Forms.PictureBox
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.txtID = New System.Windows.Forms.TextBox
        Me.txtKey = New System.Windows.Forms.TextBox
        Me.txtNutrition = New System.Windows.Forms.TextBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.StatusBar1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.gridRecipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.grdIngredients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecipeTabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.gridNutrition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.imgPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdIngrEdit
        '
        Me.cmdIngrEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIngrEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIngrEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIngrEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIngrEdit.Location = New System.Drawing.Point(77, 26)
        Me.cmdIngrEdit.Name = "cmdIngrEdit"
        Me.cmdIngrEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIngrEdit.Size = New System.Drawing.Size(60, 21)
        Me.cmdIngrEdit.TabIndex = 75
        Me.cmdIngrEdit.Text = "Edit..."
        Me.cmdIngrEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdIngrEdit, "Edit Ingredients")
        Me.cmdIngrEdit.UseVisualStyleBackColor = False
        '
        'cmdNtrnEdit
        '
        Me.cmdNtrnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNtrnEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNtrnEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNtrnEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNtrnEdit.Location = New System.Drawing.Point(70, 6)
        Me.cmdNtrnEdit.Name = "cmdNtrnEdit"
        Me.cmdNtrnEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNtrnEdit.Size = New System.Drawing.Size(56, 21)
        Me.cmdNtrnEdit.TabIndex = 13
        Me.cmdNtrnEdit.Text = "Edit..."
        Me.cmdNtrnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdNtrnEdit, "Edit Nutrition List")
        Me.cmdNtrnEdit.UseVisualStyleBackColor = False
        '
        'cboRating
        '
        Me.cboRating.BackColor = System.Drawing.SystemColors.Window
        Me.cboRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRating.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRating.Location = New System.Drawing.Point(264, 58)
        Me.cboRating.MaxLength = 10
        Me.cboRating.Name = "cboRating"
        Me.cboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRating.Size = New System.Drawing.Size(150, 22)
        Me.cboRating.Sorted = True
        Me.cboRating.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.cboRating, "Select or enter a Rating")
        '
        'cboSource
        '
        Me.cboSource.BackColor = System.Drawing.SystemColors.Window
        Me.cboSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSource.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSource.Location = New System.Drawing.Point(264, 30)
        Me.cboSource.MaxLength = 32
        Me.cboSource.Name = "cboSource"
        Me.cboSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSource.Size = New System.Drawing.Size(150, 22)
        Me.cboSource.Sorted = True
        Me.cboSource.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.cboSource, "Select or enter a Source")
        '
        'cmdCatAdd
        '
        Me.cmdCatAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCatAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCatAdd.Location = New System.Drawing.Point(135, 3)
        Me.cmdCatAdd.Name = "cmdCatAdd"
        Me.cmdCatAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatAdd.Size = New System.Drawing.Size(57, 21)
        Me.cmdCatAdd.TabIndex = 54
        Me.cmdCatAdd.Text = "Edit..."
        Me.cmdCatAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdCatAdd, "Edit Categories")
        Me.cmdCatAdd.UseVisualStyleBackColor = False
        '
        'cmdMultiply
        '
        Me.cmdMultiply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMultiply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMultiply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMultiply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMultiply.Location = New System.Drawing.Point(315, 4)
        Me.cmdMultiply.Name = "cmdMultiply"
        Me.cmdMultiply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMultiply.Size = New System.Drawing.Size(42, 20)
        Me.cmdMultiply.TabIndex = 52
        Me.cmdMultiply.Text = "Sca&le"
        Me.ToolTip1.SetToolTip(Me.cmdMultiply, "Scale Recipe")
        Me.cmdMultiply.UseVisualStyleBackColor = False
        '
        'txtServes
        '
        Me.txtServes.AcceptsReturn = True
        Me.txtServes.BackColor = System.Drawing.SystemColors.Window
        Me.txtServes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServes.Location = New System.Drawing.Point(264, 4)
        Me.txtServes.MaxLength = 8
        Me.txtServes.Name = "txtServes"
        Me.txtServes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServes.Size = New System.Drawing.Size(49, 20)
        Me.txtServes.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.txtServes, "Enter number of servings")
        '
        'cmdClearPic
        '
        Me.cmdClearPic.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearPic.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearPic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearPic.Location = New System.Drawing.Point(81, 4)
        Me.cmdClearPic.Name = "cmdClearPic"
        Me.cmdClearPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearPic.Size = New System.Drawing.Size(68, 24)
        Me.cmdClearPic.TabIndex = 63
        Me.cmdClearPic.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.cmdClearPic, "Clear selected picture")
        Me.cmdClearPic.UseVisualStyleBackColor = False
        '
        'cmdEnlarge
        '
        Me.cmdEnlarge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEnlarge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEnlarge.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnlarge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEnlarge.Location = New System.Drawing.Point(5, 199)
        Me.cmdEnlarge.Name = "cmdEnlarge"
        Me.cmdEnlarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEnlarge.Size = New System.Drawing.Size(68, 24)
        Me.cmdEnlarge.TabIndex = 60
        Me.cmdEnlarge.Text = "View..."
        Me.ToolTip1.SetToolTip(Me.cmdEnlarge, "View picture in viewer window")
        Me.cmdEnlarge.UseVisualStyleBackColor = False
        '
        'cmdPicture
        '
        Me.cmdPicture.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPicture.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPicture.Location = New System.Drawing.Point(5, 4)
        Me.cmdPicture.Name = "cmdPicture"
        Me.cmdPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPicture.Size = New System.Drawing.Size(70, 24)
        Me.cmdPicture.TabIndex = 59
        Me.cmdPicture.Text = "Select..."
        Me.ToolTip1.SetToolTip(Me.cmdPicture, "Select picture")
        Me.cmdPicture.UseVisualStyleBackColor = False
        '
        'txtPrepTime
        '
        Me.txtPrepTime.AcceptsReturn = True
        Me.txtPrepTime.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrepTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrepTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrepTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrepTime.Location = New System.Drawing.Point(264, 86)
        Me.txtPrepTime.MaxLength = 30
        Me.txtPrepTime.Name = "txtPrepTime"
        Me.txtPrepTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrepTime.Size = New System.Drawing.Size(150, 20)
        Me.txtPrepTime.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.txtPrepTime, "Enter number of servings")
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StatusBar1_Panel1, Me._StatusBar1_Panel2})
        Me.StatusBar1.Location = New System.Drawing.Point(0, 542)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(784, 22)
        Me.StatusBar1.TabIndex = 29
        '
        '_StatusBar1_Panel1
        '
        Me._StatusBar1_Panel1.AutoSize = False
        Me._StatusBar1_Panel1.BorderSides = ((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom
        Me._StatusBar1_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel1.Name = "_StatusBar1_Panel1"
        Me._StatusBar1_Panel1.Size = New System.Drawing.Size(673, 22)
        Me._StatusBar1_Panel1.Spring = True
        Me._StatusBar1_Panel1.Text = "Total Records:"
        Me._StatusBar1_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StatusBar1_Panel2
        '
        Me._StatusBar1_Panel2.AutoSize = False
        Me._StatusBar1_Panel2.BorderSides = ((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom
        Me._StatusBar1_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel2.Name = "_StatusBar1_Panel2"
        Me._StatusBar1_Panel2.Size = New System.Drawing.Size(96, 22)
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuRecipe, Me.mnuView, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(784, 24)
        Me.MainMenu1.TabIndex = 57
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveAll, Me.mnuSep3, Me.mnuPrint, Me.mnuMenuPrint, Me.mnuPrintSL, Me.mnuSep4, Me.mnuBackup, Me.mnuRestore, Me.mnuSep9, Me.mnuImport, Me.mnuExport, Me.mnuSep2, Me.mnuSyncWM, Me.mnuHandheld, Me.mnuSDtransfer, Me.ToolStripSeparator4, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuSaveAll
        '
        Me.mnuSaveAll.Name = "mnuSaveAll"
        Me.mnuSaveAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSaveAll.Size = New System.Drawing.Size(265, 22)
        Me.mnuSaveAll.Text = "Save &All"
        '
        'mnuSep3
        '
        Me.mnuSep3.Name = "mnuSep3"
        Me.mnuSep3.Size = New System.Drawing.Size(262, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(265, 22)
        Me.mnuPrint.Text = "&Print Recipe(s)..."
        '
        'mnuMenuPrint
        '
        Me.mnuMenuPrint.Name = "mnuMenuPrint"
        Me.mnuMenuPrint.Size = New System.Drawing.Size(265, 22)
        Me.mnuMenuPrint.Text = "Print Menu Planner"
        '
        'mnuPrintSL
        '
        Me.mnuPrintSL.Name = "mnuPrintSL"
        Me.mnuPrintSL.Size = New System.Drawing.Size(265, 22)
        Me.mnuPrintSL.Text = "Print Shopping List"
        '
        'mnuSep4
        '
        Me.mnuSep4.Name = "mnuSep4"
        Me.mnuSep4.Size = New System.Drawing.Size(262, 6)
        '
        'mnuBackup
        '
        Me.mnuBackup.Name = "mnuBackup"
        Me.mnuBackup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuBackup.Size = New System.Drawing.Size(265, 22)
        Me.mnuBackup.Text = "&Backup Recipes..."
        '
        'mnuRestore
        '
        Me.mnuRestore.Name = "mnuRestore"
        Me.mnuRestore.Size = New System.Drawing.Size(265, 22)
        Me.mnuRestore.Text = "&Restore Recipes..."
        '
        'mnuSep9
        '
        Me.mnuSep9.Name = "mnuSep9"
        Me.mnuSep9.Size = New System.Drawing.Size(262, 6)
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuImport.Size = New System.Drawing.Size(265, 22)
        Me.mnuImport.Text = "&Import Recipes..."
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuExport.Size = New System.Drawing.Size(265, 22)
        Me.mnuExport.Text = "&Export Recipes..."
        '
        'mnuSep2
        '
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Size = New System.Drawing.Size(262, 6)
        '
        'mnuSyncWM
        '
        Me.mnuSyncWM.Name = "mnuSyncWM"
        Me.mnuSyncWM.Size = New System.Drawing.Size(265, 22)
        Me.mnuSyncWM.Text = "Synchronize with Windows Mobile..."
        '
        'mnuHandheld
        '
        Me.mnuHandheld.Name = "mnuHandheld"
        Me.mnuHandheld.Size = New System.Drawing.Size(265, 22)
        Me.mnuHandheld.Text = "Reinstall Handheld Software..."
        '
        'mnuSDtransfer
        '
        Me.mnuSDtransfer.Name = "mnuSDtransfer"
        Me.mnuSDtransfer.Size = New System.Drawing.Size(265, 22)
        Me.mnuSDtransfer.Text = "Transfer Pictures to SD Card..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(262, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(265, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditMasterQty, Me.mnuEditMasterUnits, Me.mnuEditMasterIngr, Me.mnuEditNtrn, Me.mnuCat, Me.mnuEditSource, Me.mnuEditRating, Me.mnuEditAisle, Me.mnuEditStore, Me.mnuEditMeal, Me.mnuSep1, Me.mnuMenuCopy, Me.mnuCopySL, Me.mnuSplashShopper, Me.mnuSepE2, Me.mnuPrefs})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "Edit"
        '
        'mnuEditMasterQty
        '
        Me.mnuEditMasterQty.Name = "mnuEditMasterQty"
        Me.mnuEditMasterQty.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditMasterQty.Text = "Edit Master &Quantities List..."
        '
        'mnuEditMasterUnits
        '
        Me.mnuEditMasterUnits.Name = "mnuEditMasterUnits"
        Me.mnuEditMasterUnits.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditMasterUnits.Text = "Edit Master &Units List..."
        '
        'mnuEditMasterIngr
        '
        Me.mnuEditMasterIngr.Name = "mnuEditMasterIngr"
        Me.mnuEditMasterIngr.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditMasterIngr.Text = "Edit Master &Ingredients List..."
        '
        'mnuEditNtrn
        '
        Me.mnuEditNtrn.Name = "mnuEditNtrn"
        Me.mnuEditNtrn.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditNtrn.Text = "Edit Master &Nutritional Items List..."
        '
        'mnuCat
        '
        Me.mnuCat.Name = "mnuCat"
        Me.mnuCat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuCat.Size = New System.Drawing.Size(286, 22)
        Me.mnuCat.Text = "Edit Master &Category List..."
        '
        'mnuEditSource
        '
        Me.mnuEditSource.Name = "mnuEditSource"
        Me.mnuEditSource.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditSource.Text = "Edit Master &Source List..."
        '
        'mnuEditRating
        '
        Me.mnuEditRating.Name = "mnuEditRating"
        Me.mnuEditRating.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditRating.Text = "Edit Master Ratings List..."
        '
        'mnuEditAisle
        '
        Me.mnuEditAisle.Name = "mnuEditAisle"
        Me.mnuEditAisle.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditAisle.Text = "Edit Master Aisle List..."
        '
        'mnuEditStore
        '
        Me.mnuEditStore.Name = "mnuEditStore"
        Me.mnuEditStore.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditStore.Text = "Edit Master Stores Lists..."
        '
        'mnuEditMeal
        '
        Me.mnuEditMeal.Name = "mnuEditMeal"
        Me.mnuEditMeal.Size = New System.Drawing.Size(286, 22)
        Me.mnuEditMeal.Text = "Edit Master Meals List..."
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(283, 6)
        '
        'mnuMenuCopy
        '
        Me.mnuMenuCopy.Name = "mnuMenuCopy"
        Me.mnuMenuCopy.Size = New System.Drawing.Size(286, 22)
        Me.mnuMenuCopy.Text = "Copy &Menu Planner to Clipboard"
        '
        'mnuCopySL
        '
        Me.mnuCopySL.Name = "mnuCopySL"
        Me.mnuCopySL.Size = New System.Drawing.Size(286, 22)
        Me.mnuCopySL.Text = "Copy Shopping &List to Clipboard"
        '
        'mnuSplashShopper
        '
        Me.mnuSplashShopper.Name = "mnuSplashShopper"
        Me.mnuSplashShopper.Size = New System.Drawing.Size(286, 22)
        Me.mnuSplashShopper.Text = "E&xport Shopping List to SplashShopper..."
        '
        'mnuSepE2
        '
        Me.mnuSepE2.Name = "mnuSepE2"
        Me.mnuSepE2.Size = New System.Drawing.Size(283, 6)
        '
        'mnuPrefs
        '
        Me.mnuPrefs.Name = "mnuPrefs"
        Me.mnuPrefs.Size = New System.Drawing.Size(286, 22)
        Me.mnuPrefs.Text = "&Preferences..."
        '
        'mnuRecipe
        '
        Me.mnuRecipe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListAll, Me.mnuSearch, Me.mnuSelectAll, Me.mnuSepEdit, Me.mnuAddNew, Me.mnuCopy, Me.mnuSmartPaste, Me.mnuSmartNtrn, Me.ToolStripSeparator3, Me.mnuUStoMetric, Me.mnuConvertStdUnits, Me.ToolStripSeparator5, Me.AddSelectedIngredientToShoppingListToolStripMenuItem, Me.AddAllIngredientsToShoppingListToolStripMenuItem})
        Me.mnuRecipe.Name = "mnuRecipe"
        Me.mnuRecipe.Size = New System.Drawing.Size(54, 20)
        Me.mnuRecipe.Text = "Recipe"
        '
        'mnuListAll
        '
        Me.mnuListAll.Name = "mnuListAll"
        Me.mnuListAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuListAll.Size = New System.Drawing.Size(289, 22)
        Me.mnuListAll.Text = "&List All Recipes"
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuSearch.Size = New System.Drawing.Size(289, 22)
        Me.mnuSearch.Text = "&Search Recipes..."
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Size = New System.Drawing.Size(289, 22)
        Me.mnuSelectAll.Text = "Select &All Recipes"
        '
        'mnuSepEdit
        '
        Me.mnuSepEdit.Name = "mnuSepEdit"
        Me.mnuSepEdit.Size = New System.Drawing.Size(286, 6)
        '
        'mnuAddNew
        '
        Me.mnuAddNew.Name = "mnuAddNew"
        Me.mnuAddNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuAddNew.Size = New System.Drawing.Size(289, 22)
        Me.mnuAddNew.Text = "Add &New Recipe"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(289, 22)
        Me.mnuCopy.Text = "Copy &Recipe to Clipboard"
        '
        'mnuSmartPaste
        '
        Me.mnuSmartPaste.Name = "mnuSmartPaste"
        Me.mnuSmartPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSmartPaste.Size = New System.Drawing.Size(289, 22)
        Me.mnuSmartPaste.Text = "Smart &Ingredients Paste"
        '
        'mnuSmartNtrn
        '
        Me.mnuSmartNtrn.Name = "mnuSmartNtrn"
        Me.mnuSmartNtrn.Size = New System.Drawing.Size(289, 22)
        Me.mnuSmartNtrn.Text = "Smart Nutrition Paste"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(286, 6)
        '
        'mnuUStoMetric
        '
        Me.mnuUStoMetric.Name = "mnuUStoMetric"
        Me.mnuUStoMetric.Size = New System.Drawing.Size(289, 22)
        Me.mnuUStoMetric.Text = "Convert US units to Metric"
        '
        'mnuConvertStdUnits
        '
        Me.mnuConvertStdUnits.Name = "mnuConvertStdUnits"
        Me.mnuConvertStdUnits.Size = New System.Drawing.Size(289, 22)
        Me.mnuConvertStdUnits.Text = "Convert to Standard US units"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(286, 6)
        '
        'AddSelectedIngredientToShoppingListToolStripMenuItem
        '
        Me.AddSelectedIngredientToShoppingListToolStripMenuItem.Name = "AddSelectedIngredientToShoppingListToolStripMenuItem"
        Me.AddSelectedIngredientToShoppingListToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        Me.AddSelectedIngredientToShoppingListToolStripMenuItem.Text = "Add Selected Ingredient to Shopping List"
        '
        'AddAllIngredientsToShoppingListToolStripMenuItem
        '
        Me.AddAllIngredientsToShoppingListToolStripMenuItem.Name = "AddAllIngredientsToShoppingListToolStripMenuItem"
        Me.AddAllIngredientsToShoppingListToolStripMenuItem.Size = New System.Drawing.Size(289, 22)
        Me.AddAllIngredientsToShoppingListToolStripMenuItem.Text = "Add All Ingredients to Shopping List"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewMenu, Me.mnuViewSL, Me.mnuEquiv})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "View"
        '
        'mnuViewMenu
        '
        Me.mnuViewMenu.Name = "mnuViewMenu"
        Me.mnuViewMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuViewMenu.Size = New System.Drawing.Size(193, 22)
        Me.mnuViewMenu.Text = "&Menu Planner"
        '
        'mnuViewSL
        '
        Me.mnuViewSL.Name = "mnuViewSL"
        Me.mnuViewSL.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuViewSL.Size = New System.Drawing.Size(193, 22)
        Me.mnuViewSL.Text = "S&hopping List"
        '
        'mnuEquiv
        '
        Me.mnuEquiv.Name = "mnuEquiv"
        Me.mnuEquiv.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuEquiv.Size = New System.Drawing.Size(193, 22)
        Me.mnuEquiv.Text = "E&quivalents"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPurchase, Me.mnuRegister, Me.mnuManual, Me.mnuAbout, Me.mnuSepH1, Me.mnuWebsite, Me.mnuDnldUpdate, Me.mnuMoreRecipes})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "Help"
        '
        'mnuPurchase
        '
        Me.mnuPurchase.Name = "mnuPurchase"
        Me.mnuPurchase.Size = New System.Drawing.Size(178, 22)
        Me.mnuPurchase.Text = "&Purchase..."
        '
        'mnuRegister
        '
        Me.mnuRegister.Name = "mnuRegister"
        Me.mnuRegister.Size = New System.Drawing.Size(178, 22)
        Me.mnuRegister.Text = "&Register..."
        '
        'mnuManual
        '
        Me.mnuManual.Name = "mnuManual"
        Me.mnuManual.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuManual.Size = New System.Drawing.Size(178, 22)
        Me.mnuManual.Text = "&Help File..."
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(178, 22)
        Me.mnuAbout.Text = "About..."
        '
        'mnuSepH1
        '
        Me.mnuSepH1.Name = "mnuSepH1"
        Me.mnuSepH1.Size = New System.Drawing.Size(175, 6)
        '
        'mnuWebsite
        '
        Me.mnuWebsite.Name = "mnuWebsite"
        Me.mnuWebsite.Size = New System.Drawing.Size(178, 22)
        Me.mnuWebsite.Text = "&Website..."
        '
        'mnuDnldUpdate
        '
        Me.mnuDnldUpdate.Name = "mnuDnldUpdate"
        Me.mnuDnldUpdate.Size = New System.Drawing.Size(178, 22)
        Me.mnuDnldUpdate.Text = "Download &Update..."
        '
        'mnuMoreRecipes
        '
        Me.mnuMoreRecipes.Name = "mnuMoreRecipes"
        Me.mnuMoreRecipes.Size = New System.Drawing.Size(178, 22)
        Me.mnuMoreRecipes.Text = "More &Recipes..."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Zip Files|PDACookbook*.zip"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdListAll, Me.cmdSearch, Me.cmdViewMenu, Me.cmdViewShop, Me.ToolStripSeparator2, Me.cmdMenuAdd, Me.cmdNew, Me.cmdDelete, Me.cmdDupe, Me.ToolStripSeparator1, Me.cmdNewSave, Me.cmdNewCancel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 60
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdListAll
        '
        Me.cmdListAll.Image = CType(resources.GetObject("cmdListAll.Image"), System.Drawing.Image)
        Me.cmdListAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdListAll.Name = "cmdListAll"
        Me.cmdListAll.Size = New System.Drawing.Size(62, 22)
        Me.cmdListAll.Text = "List All"
        '
        'cmdSearch
        '
        Me.cmdSearch.Image = CType(resources.GetObject("cmdSearch.Image"), System.Drawing.Image)
        Me.cmdSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(62, 22)
        Me.cmdSearch.Text = "Search"
        '
        'cmdViewMenu
        '
        Me.cmdViewMenu.Image = CType(resources.GetObject("cmdViewMenu.Image"), System.Drawing.Image)
        Me.cmdViewMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdViewMenu.Name = "cmdViewMenu"
        Me.cmdViewMenu.Size = New System.Drawing.Size(58, 22)
        Me.cmdViewMenu.Text = "Menu"
        '
        'cmdViewShop
        '
        Me.cmdViewShop.Image = CType(resources.GetObject("cmdViewShop.Image"), System.Drawing.Image)
        Me.cmdViewShop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdViewShop.Name = "cmdViewShop"
        Me.cmdViewShop.Size = New System.Drawing.Size(99, 22)
        Me.cmdViewShop.Text = "Shopping List"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdMenuAdd
        '
        Me.cmdMenuAdd.Image = CType(resources.GetObject("cmdMenuAdd.Image"), System.Drawing.Image)
        Me.cmdMenuAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMenuAdd.Name = "cmdMenuAdd"
        Me.cmdMenuAdd.Size = New System.Drawing.Size(97, 22)
        Me.cmdMenuAdd.Text = "Add to Menu"
        '
        'cmdNew
        '
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(51, 22)
        Me.cmdNew.Text = "New"
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(60, 22)
        Me.cmdDelete.Text = "Delete"
        '
        'cmdDupe
        '
        Me.cmdDupe.Image = CType(resources.GetObject("cmdDupe.Image"), System.Drawing.Image)
        Me.cmdDupe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDupe.Name = "cmdDupe"
        Me.cmdDupe.Size = New System.Drawing.Size(55, 22)
        Me.cmdDupe.Text = "Copy"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'cmdNewSave
        '
        Me.cmdNewSave.Image = CType(resources.GetObject("cmdNewSave.Image"), System.Drawing.Image)
        Me.cmdNewSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNewSave.Name = "cmdNewSave"
        Me.cmdNewSave.Size = New System.Drawing.Size(51, 22)
        Me.cmdNewSave.Text = "Save"
        '
        'cmdNewCancel
        '
        Me.cmdNewCancel.Image = CType(resources.GetObject("cmdNewCancel.Image"), System.Drawing.Image)
        Me.cmdNewCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNewCancel.Name = "cmdNewCancel"
        Me.cmdNewCancel.Size = New System.Drawing.Size(63, 22)
        Me.cmdNewCancel.Text = "Cancel"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.gridRecipes)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 493)
        Me.SplitContainer1.SplitterDistance = 298
        Me.SplitContainer1.TabIndex = 62
        '
        'gridRecipes
        '
        Me.gridRecipes.AllowEditing = False
        Me.gridRecipes.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.gridRecipes.AutoSearchDelay = 2
        Me.gridRecipes.ColumnInfo = "5,0,0,0,0,85,Columns:"
        Me.gridRecipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridRecipes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridRecipes.Location = New System.Drawing.Point(0, 0)
        Me.gridRecipes.Name = "gridRecipes"
        Me.gridRecipes.Rows.Count = 1
        Me.gridRecipes.Rows.DefaultSize = 17
        Me.gridRecipes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridRecipes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.gridRecipes.Size = New System.Drawing.Size(298, 493)
        Me.gridRecipes.StyleInfo = resources.GetString("gridRecipes.StyleInfo")
        Me.gridRecipes.TabIndex = 75
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.grdIngredients)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmdIngrEdit)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtName)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtIngredients)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblName)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.RecipeTabs)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtCategory)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtStatus)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtID)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtKey)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtNutrition)
        Me.SplitContainer2.Size = New System.Drawing.Size(482, 493)
        Me.SplitContainer2.SplitterDistance = 235
        Me.SplitContainer2.TabIndex = 0
        '
        'grdIngredients
        '
        Me.grdIngredients.AllowEditing = False
        Me.grdIngredients.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.grdIngredients.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdIngredients.ColumnInfo = "3,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftCen" & _
            "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdIngredients.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdIngredients.Location = New System.Drawing.Point(6, 53)
        Me.grdIngredients.Name = "grdIngredients"
        Me.grdIngredients.Rows.Count = 1
        Me.grdIngredients.Rows.DefaultSize = 17
        Me.grdIngredients.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdIngredients.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdIngredients.Size = New System.Drawing.Size(469, 179)
        Me.grdIngredients.StyleInfo = resources.GetString("grdIngredients.StyleInfo")
        Me.grdIngredients.TabIndex = 83
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(55, 3)
        Me.txtName.MaxLength = 60
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(424, 20)
        Me.txtName.TabIndex = 74
        '
        'txtIngredients
        '
        Me.txtIngredients.AcceptsReturn = True
        Me.txtIngredients.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtIngredients.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIngredients.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIngredients.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIngredients.Location = New System.Drawing.Point(282, 198)
        Me.txtIngredients.MaxLength = 3000
        Me.txtIngredients.Name = "txtIngredients"
        Me.txtIngredients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIngredients.Size = New System.Drawing.Size(207, 20)
        Me.txtIngredients.TabIndex = 79
        Me.txtIngredients.Tag = "hidden"
        Me.txtIngredients.Text = "txtIngredients"
        Me.txtIngredients.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(93, 17)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Ingredients:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(3, 5)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(61, 16)
        Me.lblName.TabIndex = 80
        Me.lblName.Text = "Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecipeTabs
        '
        Me.RecipeTabs.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.RecipeTabs.Controls.Add(Me.TabPage1)
        Me.RecipeTabs.Controls.Add(Me.TabPage2)
        Me.RecipeTabs.Controls.Add(Me.TabPage3)
        Me.RecipeTabs.Controls.Add(Me.TabPage4)
        Me.RecipeTabs.Location = New System.Drawing.Point(6, 1)
        Me.RecipeTabs.Name = "RecipeTabs"
        Me.RecipeTabs.SelectedIndex = 0
        Me.RecipeTabs.Size = New System.Drawing.Size(473, 253)
        Me.RecipeTabs.TabIndex = 90
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.txtInstructions)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(465, 226)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Instructions"
        '
        'txtInstructions
        '
        Me.txtInstructions.AcceptsReturn = True
        Me.txtInstructions.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.txtInstructions.BackColor = System.Drawing.SystemColors.Window
        Me.txtInstructions.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInstructions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInstructions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInstructions.Location = New System.Drawing.Point(6, 6)
        Me.txtInstructions.MaxLength = 4000
        Me.txtInstructions.Multiline = True
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInstructions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInstructions.Size = New System.Drawing.Size(453, 214)
        Me.txtInstructions.TabIndex = 18
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.cmdNtrnEdit)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.gridNutrition)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(465, 227)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Nutrition"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(68, 17)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Nutrition:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridNutrition
        '
        Me.gridNutrition.AllowEditing = False
        Me.gridNutrition.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.gridNutrition.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridNutrition.ColumnInfo = "3,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftCen" & _
            "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.gridNutrition.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridNutrition.Location = New System.Drawing.Point(6, 28)
        Me.gridNutrition.Name = "gridNutrition"
        Me.gridNutrition.Rows.Count = 1
        Me.gridNutrition.Rows.DefaultSize = 17
        Me.gridNutrition.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridNutrition.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.gridNutrition.Size = New System.Drawing.Size(456, 199)
        Me.gridNutrition.StyleInfo = resources.GetString("gridNutrition.StyleInfo")
        Me.gridNutrition.TabIndex = 19
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.txtPrepTime)
        Me.TabPage3.Controls.Add(Me.lblPrepTime)
        Me.TabPage3.Controls.Add(Me.cboRating)
        Me.TabPage3.Controls.Add(Me.cboSource)
        Me.TabPage3.Controls.Add(Me.lstCatRecipe)
        Me.TabPage3.Controls.Add(Me.cmdCatAdd)
        Me.TabPage3.Controls.Add(Me.cmdMultiply)
        Me.TabPage3.Controls.Add(Me.txtServes)
        Me.TabPage3.Controls.Add(Me.lblRating)
        Me.TabPage3.Controls.Add(Me.lblSource)
        Me.TabPage3.Controls.Add(Me.lblCategories)
        Me.TabPage3.Controls.Add(Me.lblServes)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(465, 227)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = " Miscellaneous"
        '
        'lblPrepTime
        '
        Me.lblPrepTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrepTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrepTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrepTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrepTime.Location = New System.Drawing.Point(198, 89)
        Me.lblPrepTime.Name = "lblPrepTime"
        Me.lblPrepTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrepTime.Size = New System.Drawing.Size(65, 17)
        Me.lblPrepTime.TabIndex = 63
        Me.lblPrepTime.Text = "Prep Time:"
        Me.lblPrepTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lstCatRecipe
        '
        Me.lstCatRecipe.BackColor = System.Drawing.SystemColors.Window
        Me.lstCatRecipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCatRecipe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCatRecipe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCatRecipe.ItemHeight = 14
        Me.lstCatRecipe.Location = New System.Drawing.Point(6, 26)
        Me.lstCatRecipe.Name = "lstCatRecipe"
        Me.lstCatRecipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCatRecipe.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCatRecipe.Size = New System.Drawing.Size(186, 158)
        Me.lstCatRecipe.Sorted = True
        Me.lstCatRecipe.TabIndex = 55
        '
        'lblRating
        '
        Me.lblRating.BackColor = System.Drawing.SystemColors.Control
        Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRating.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRating.Location = New System.Drawing.Point(216, 62)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRating.Size = New System.Drawing.Size(48, 17)
        Me.lblRating.TabIndex = 59
        Me.lblRating.Text = "Rating:"
        Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSource
        '
        Me.lblSource.BackColor = System.Drawing.SystemColors.Control
        Me.lblSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSource.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSource.Location = New System.Drawing.Point(211, 34)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSource.Size = New System.Drawing.Size(53, 17)
        Me.lblSource.TabIndex = 58
        Me.lblSource.Text = "Source:"
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCategories
        '
        Me.lblCategories.BackColor = System.Drawing.SystemColors.Control
        Me.lblCategories.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategories.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategories.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategories.Location = New System.Drawing.Point(3, 6)
        Me.lblCategories.Name = "lblCategories"
        Me.lblCategories.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategories.Size = New System.Drawing.Size(102, 17)
        Me.lblCategories.TabIndex = 57
        Me.lblCategories.Text = "Categories:"
        '
        'lblServes
        '
        Me.lblServes.BackColor = System.Drawing.SystemColors.Control
        Me.lblServes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblServes.Location = New System.Drawing.Point(211, 8)
        Me.lblServes.Name = "lblServes"
        Me.lblServes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServes.Size = New System.Drawing.Size(53, 17)
        Me.lblServes.TabIndex = 56
        Me.lblServes.Text = "Serves:"
        Me.lblServes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.cmdClearPic)
        Me.TabPage4.Controls.Add(Me.cmdEnlarge)
        Me.TabPage4.Controls.Add(Me.cmdPicture)
        Me.TabPage4.Controls.Add(Me.lblPicFile)
        Me.TabPage4.Controls.Add(Me.lblPicture)
        Me.TabPage4.Controls.Add(Me.imgPicture)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(465, 227)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Picture"
        '
        'lblPicFile
        '
        Me.lblPicFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblPicFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPicFile.Location = New System.Drawing.Point(8, 49)
        Me.lblPicFile.Name = "lblPicFile"
        Me.lblPicFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicFile.Size = New System.Drawing.Size(184, 139)
        Me.lblPicFile.TabIndex = 62
        '
        'lblPicture
        '
        Me.lblPicture.BackColor = System.Drawing.SystemColors.Control
        Me.lblPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicture.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPicture.Location = New System.Drawing.Point(5, 34)
        Me.lblPicture.Name = "lblPicture"
        Me.lblPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicture.Size = New System.Drawing.Size(144, 17)
        Me.lblPicture.TabIndex = 61
        Me.lblPicture.Text = "Filename: "
        '
        'imgPicture
        '
        Me.imgPicture.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.imgPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgPicture.Location = New System.Drawing.Point(198, 5)
        Me.imgPicture.Name = "imgPicture"
        Me.imgPicture.Size = New System.Drawing.Size(265, 208)
        Me.imgPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgPicture.TabIndex = 64
        Me.imgPicture.TabStop = False
        '
        'txtCategory
        '
        Me.txtCategory.AcceptsReturn = True
        Me.txtCategory.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCategory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCategory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCategory.Location = New System.Drawing.Point(124, 215)
        Me.txtCategory.MaxLength = 100
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCategory.Size = New System.Drawing.Size(62, 20)
        Me.txtCategory.TabIndex = 87
        Me.txtCategory.Tag = "hidden"
        Me.txtCategory.Text = "txtCategory"
        Me.txtCategory.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatus.Location = New System.Drawing.Point(307, 215)
        Me.txtStatus.MaxLength = 8
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(71, 20)
        Me.txtStatus.TabIndex = 85
        Me.txtStatus.Tag = "hidden"
        Me.txtStatus.Text = "STATUS"
        Me.txtStatus.Visible = False
        '
        'txtID
        '
        Me.txtID.AcceptsReturn = True
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID.Location = New System.Drawing.Point(250, 215)
        Me.txtID.MaxLength = 12
        Me.txtID.Name = "txtID"
        Me.txtID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtID.Size = New System.Drawing.Size(56, 20)
        Me.txtID.TabIndex = 86
        Me.txtID.Tag = "hidden"
        Me.txtID.Text = "ID"
        Me.txtID.Visible = False
        '
        'txtKey
        '
        Me.txtKey.AcceptsReturn = True
        Me.txtKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtKey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKey.Location = New System.Drawing.Point(190, 215)
        Me.txtKey.MaxLength = 100
        Me.txtKey.Name = "txtKey"
        Me.txtKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey.Size = New System.Drawing.Size(56, 20)
        Me.txtKey.TabIndex = 88
        Me.txtKey.Tag = "hidden"
        Me.txtKey.Text = "txtKey"
        Me.txtKey.Visible = False
        '
        'txtNutrition
        '
        Me.txtNutrition.AcceptsReturn = True
        Me.txtNutrition.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNutrition.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNutrition.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNutrition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNutrition.Location = New System.Drawing.Point(382, 215)
        Me.txtNutrition.MaxLength = 3000
        Me.txtNutrition.Name = "txtNutrition"
        Me.txtNutrition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNutrition.Size = New System.Drawing.Size(119, 20)
        Me.txtNutrition.TabIndex = 89
        Me.txtNutrition.Tag = "hidden"
        Me.txtNutrition.Text = "txtNutrition"
        Me.txtNutrition.Visible = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "PDACookbook Help.chm"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(640, 480)
        Me.Name = "MainForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDACookbook Plus - Desktop Interface"
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBar1.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.gridRecipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.grdIngredients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecipeTabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.gridNutrition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.imgPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
