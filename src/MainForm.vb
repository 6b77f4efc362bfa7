' Holds the designer-managed part of the main window. The constructor builds the form and then its
' controls, and Dispose releases the shared components container before the base form. The public
' fields hold a tooltip, a timer, a status strip with two labels, and menu items and separators.
' Declaring most of these fields WithEvents lets Handles clauses bind to their events. Two Boolean
' flags sit outside the designer region.
Imports C1.Win.C1Preview

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form constructor runs first, so the window object exists before
        ' InitializeComponent adds controls to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only when Disposing is True, which is the case for an
        ' explicit Dispose call. On the finalizer path they are left alone, because they may
        ' already have been finalized.
        If Disposing Then
            ' components stays Nothing when the form owns no container-managed components, so this
            ' check avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Base Dispose runs whatever the value of Disposing, so the form's own handle and child
        ' controls are always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is the only control field not declared WithEvents, so no Handles clause can bind to
    ''' its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declaring Timer1 WithEvents lets a Tick handler attach through a Handles clause.
    ''' </summary>
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents _StatusBar1_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Public WithEvents mnuSaveAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuBackup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRestore As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMenuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrintSL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditMasterQty As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditMasterUnits As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditMasterIngr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditNtrn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSource As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRating As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditAisle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditMeal As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMenuCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopySL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSplashShopper As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSepE2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrefs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuListAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSepEdit As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSmartPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecipe As System.Windows.Forms.ToolStripMenuItem

#End Region

    ''' <summary>
    ''' frmReady and no_list are plain public Booleans that start as False until some code sets
    ''' them. Because they are outside the designer region, the designer leaves them alone when it
    ''' regenerates this code.
    ''' </summary>
    Public frmReady As Boolean
    Public no_list As Boolean

End Class
