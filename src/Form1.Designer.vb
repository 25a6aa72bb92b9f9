Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Ranmd As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuUtilties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuShowAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRestoreDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuRandomX10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents PanelStatusBar As System.Windows.Forms.Panel
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents MenuCheckSolution As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCheckRows As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCheckColumns As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCheckSquares As System.Windows.Forms.MenuItem
    Friend WithEvents MenuValidate As System.Windows.Forms.MenuItem
    Friend WithEvents DialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DialogOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuGameLevel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuCheckBlanks As System.Windows.Forms.MenuItem
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents MenuLevel10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuLevel13 As System.Windows.Forms.MenuItem
    Friend WithEvents BoardBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuHints As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTipTimer As System.Windows.Forms.Timer
    Friend WithEvents MenuEmptyBoard As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuResetTimer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents DialogExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuClearAllWriteable As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSolvers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSolveRAnyV As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuAbort As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSolverRAVB3x3SiRO As System.Windows.Forms.MenuItem
    Friend WithEvents MenuBruteForceAllPossible As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSolverRAVB3x3SiSO As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonPause As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonResume As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuPause As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Ranmd = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuNew = New System.Windows.Forms.MenuItem
        Me.MenuOpen = New System.Windows.Forms.MenuItem
        Me.MenuSave = New System.Windows.Forms.MenuItem
        Me.MenuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuExport = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.MenuUtilties = New System.Windows.Forms.MenuItem
        Me.MenuPause = New System.Windows.Forms.MenuItem
        Me.MenuResetTimer = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuRestoreDefault = New System.Windows.Forms.MenuItem
        Me.MenuRandomX10 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuShowAll = New System.Windows.Forms.MenuItem
        Me.MenuEmptyBoard = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuHints = New System.Windows.Forms.MenuItem
        Me.MenuClearAllWriteable = New System.Windows.Forms.MenuItem
        Me.MenuGameLevel = New System.Windows.Forms.MenuItem
        Me.MenuLevel1 = New System.Windows.Forms.MenuItem
        Me.MenuLevel2 = New System.Windows.Forms.MenuItem
        Me.MenuLevel3 = New System.Windows.Forms.MenuItem
        Me.MenuLevel4 = New System.Windows.Forms.MenuItem
        Me.MenuLevel5 = New System.Windows.Forms.MenuItem
        Me.MenuLevel6 = New System.Windows.Forms.MenuItem
        Me.MenuLevel7 = New System.Windows.Forms.MenuItem
        Me.MenuLevel8 = New System.Windows.Forms.MenuItem
        Me.MenuLevel9 = New System.Windows.Forms.MenuItem
        Me.MenuLevel10 = New System.Windows.Forms.MenuItem
        Me.MenuLevel11 = New System.Windows.Forms.MenuItem
        Me.MenuLevel12 = New System.Windows.Forms.MenuItem
        Me.MenuLevel13 = New System.Windows.Forms.MenuItem
        Me.MenuValidate = New System.Windows.Forms.MenuItem
        Me.MenuCheckSolution = New System.Windows.Forms.MenuItem
        Me.MenuCheckRows = New System.Windows.Forms.MenuItem
        Me.MenuCheckColumns = New System.Windows.Forms.MenuItem
        Me.MenuCheckSquares = New System.Windows.Forms.MenuItem
        Me.MenuCheckBlanks = New System.Windows.Forms.MenuItem
        Me.MenuSolvers = New System.Windows.Forms.MenuItem
        Me.MenuBruteForceAllPossible = New System.Windows.Forms.MenuItem
        Me.MenuSolverRAVB3x3SiRO = New System.Windows.Forms.MenuItem
        Me.MenuSolverRAVB3x3SiSO = New System.Windows.Forms.MenuItem
        Me.MenuSolveRAnyV = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuAbort = New System.Windows.Forms.MenuItem
        Me.MenuAbout = New System.Windows.Forms.MenuItem
        Me.PanelStatusBar = New System.Windows.Forms.Panel
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.DialogSave = New System.Windows.Forms.SaveFileDialog
        Me.DialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.BoardBox = New System.Windows.Forms.RichTextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DialogExport = New System.Windows.Forms.SaveFileDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ButtonNew = New System.Windows.Forms.ToolStripButton
        Me.ButtonSave = New System.Windows.Forms.ToolStripButton
        Me.ButtonOpen = New System.Windows.Forms.ToolStripButton
        Me.ButtonPause = New System.Windows.Forms.ToolStripButton
        Me.ButtonResume = New System.Windows.Forms.ToolStripButton
        Me.ButtonCheck = New System.Windows.Forms.ToolStripButton
        Me.PanelStatusBar.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Ranmd
        '
        Me.Ranmd.Location = New System.Drawing.Point(440, 128)
        Me.Ranmd.Name = "Ranmd"
        Me.Ranmd.Size = New System.Drawing.Size(120, 24)
        Me.Ranmd.TabIndex = 4
        Me.Ranmd.Text = "Button3"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuUtilties, Me.MenuGameLevel, Me.MenuValidate, Me.MenuSolvers, Me.MenuAbout})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNew, Me.MenuOpen, Me.MenuSave, Me.MenuSaveAs, Me.MenuItem6, Me.MenuExport, Me.MenuItem7, Me.MenuExit})
        Me.MenuFile.Text = "File"
        '
        'MenuNew
        '
        Me.MenuNew.Index = 0
        Me.MenuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuNew.Text = "New"
        '
        'MenuOpen
        '
        Me.MenuOpen.Index = 1
        Me.MenuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuOpen.Text = "Open..."
        '
        'MenuSave
        '
        Me.MenuSave.Index = 2
        Me.MenuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuSave.Text = "Save"
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Index = 3
        Me.MenuSaveAs.Text = "Save As..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.Text = "-"
        '
        'MenuExport
        '
        Me.MenuExport.Index = 5
        Me.MenuExport.Text = "Export Web Page..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 7
        Me.MenuExit.Text = "Exit"
        '
        'MenuUtilties
        '
        Me.MenuUtilties.Index = 1
        Me.MenuUtilties.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuPause, Me.MenuResetTimer, Me.MenuItem2, Me.MenuRestoreDefault, Me.MenuRandomX10, Me.MenuItem3, Me.MenuShowAll, Me.MenuEmptyBoard, Me.MenuItem1, Me.MenuHints, Me.MenuClearAllWriteable})
        Me.MenuUtilties.Text = "Utilities"
        '
        'MenuPause
        '
        Me.MenuPause.Index = 0
        Me.MenuPause.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MenuPause.Text = "Pause"
        '
        'MenuResetTimer
        '
        Me.MenuResetTimer.Index = 1
        Me.MenuResetTimer.Text = "Reset Timer"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'MenuRestoreDefault
        '
        Me.MenuRestoreDefault.Index = 3
        Me.MenuRestoreDefault.Text = "Restore Default Board"
        '
        'MenuRandomX10
        '
        Me.MenuRandomX10.Index = 4
        Me.MenuRandomX10.Text = "Randomize Board x 10"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'MenuShowAll
        '
        Me.MenuShowAll.Index = 6
        Me.MenuShowAll.Text = "Show All Numbers"
        '
        'MenuEmptyBoard
        '
        Me.MenuEmptyBoard.Index = 7
        Me.MenuEmptyBoard.Text = "Empty Board"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "-"
        '
        'MenuHints
        '
        Me.MenuHints.Index = 9
        Me.MenuHints.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.MenuHints.Text = "Enable Hints"
        '
        'MenuClearAllWriteable
        '
        Me.MenuClearAllWriteable.Index = 10
        Me.MenuClearAllWriteable.Text = "Clear All Writeable"
        '
        'MenuGameLevel
        '
        Me.MenuGameLevel.Index = 2
        Me.MenuGameLevel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuLevel1, Me.MenuLevel2, Me.MenuLevel3, Me.MenuLevel4, Me.MenuLevel5, Me.MenuLevel6, Me.MenuLevel7, Me.MenuLevel8, Me.MenuLevel9, Me.MenuLevel10, Me.MenuLevel11, Me.MenuLevel12, Me.MenuLevel13})
        Me.MenuGameLevel.Text = "Game Level"
        '
        'MenuLevel1
        '
        Me.MenuLevel1.Checked = True
        Me.MenuLevel1.Index = 0
        Me.MenuLevel1.Text = "Level 1"
        '
        'MenuLevel2
        '
        Me.MenuLevel2.Index = 1
        Me.MenuLevel2.Text = "Level 2"
        '
        'MenuLevel3
        '
        Me.MenuLevel3.Index = 2
        Me.MenuLevel3.Text = "Level 3"
        '
        'MenuLevel4
        '
        Me.MenuLevel4.Index = 3
        Me.MenuLevel4.Text = "Level 4"
        '
        'MenuLevel5
        '
        Me.MenuLevel5.Index = 4
        Me.MenuLevel5.Text = "Level 5"
        '
        'MenuLevel6
        '
        Me.MenuLevel6.Index = 5
        Me.MenuLevel6.Text = "Level 6"
        '
        'MenuLevel7
        '
        Me.MenuLevel7.Index = 6
        Me.MenuLevel7.Text = "Level 7"
        '
        'MenuLevel8
        '
        Me.MenuLevel8.Index = 7
        Me.MenuLevel8.Text = "Level 8"
        '
        'MenuLevel9
        '
        Me.MenuLevel9.Index = 8
        Me.MenuLevel9.Text = "Level 9"
        '
        'MenuLevel10
        '
        Me.MenuLevel10.Index = 9
        Me.MenuLevel10.Text = "Level 10"
        '
        'MenuLevel11
        '
        Me.MenuLevel11.Index = 10
        Me.MenuLevel11.Text = "Level 11"
        '
        'MenuLevel12
        '
        Me.MenuLevel12.Index = 11
        Me.MenuLevel12.Text = "Level 12"
        '
        'MenuLevel13
        '
        Me.MenuLevel13.Index = 12
        Me.MenuLevel13.Text = "Level 13"
        '
        'MenuValidate
        '
        Me.MenuValidate.Index = 3
        Me.MenuValidate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuCheckSolution, Me.MenuCheckRows, Me.MenuCheckColumns, Me.MenuCheckSquares, Me.MenuCheckBlanks})
        Me.MenuValidate.Text = "Validate"
        '
        'MenuCheckSolution
        '
        Me.MenuCheckSolution.Index = 0
        Me.MenuCheckSolution.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuCheckSolution.Text = "Check Solution"
        '
        'MenuCheckRows
        '
        Me.MenuCheckRows.Index = 1
        Me.MenuCheckRows.Text = "Check Rows"
        '
        'MenuCheckColumns
        '
        Me.MenuCheckColumns.Index = 2
        Me.MenuCheckColumns.Text = "Check Columns"
        '
        'MenuCheckSquares
        '
        Me.MenuCheckSquares.Index = 3
        Me.MenuCheckSquares.Text = "Check Squares"
        '
        'MenuCheckBlanks
        '
        Me.MenuCheckBlanks.Index = 4
        Me.MenuCheckBlanks.Text = "Check Blanks"
        '
        'MenuSolvers
        '
        Me.MenuSolvers.Index = 4
        Me.MenuSolvers.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuBruteForceAllPossible, Me.MenuSolverRAVB3x3SiRO, Me.MenuSolverRAVB3x3SiSO, Me.MenuSolveRAnyV, Me.MenuItem4, Me.MenuAbort})
        Me.MenuSolvers.Text = "Solvers"
        Me.MenuSolvers.Visible = False
        '
        'MenuBruteForceAllPossible
        '
        Me.MenuBruteForceAllPossible.Index = 0
        Me.MenuBruteForceAllPossible.Text = "Brute Force All Possible Values"
        '
        'MenuSolverRAVB3x3SiRO
        '
        Me.MenuSolverRAVB3x3SiRO.Index = 1
        Me.MenuSolverRAVB3x3SiRO.Text = "Random, Acceptable Values, by 3x3 Squares in Random Order"
        '
        'MenuSolverRAVB3x3SiSO
        '
        Me.MenuSolverRAVB3x3SiSO.Index = 2
        Me.MenuSolverRAVB3x3SiSO.Text = "Random, Acceptable Values, by 3x3 Squares in Sequential Order"
        '
        'MenuSolveRAnyV
        '
        Me.MenuSolveRAnyV.Index = 3
        Me.MenuSolveRAnyV.Text = "Random, Any Values"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'MenuAbort
        '
        Me.MenuAbort.Index = 5
        Me.MenuAbort.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.MenuAbort.Text = "Abort Solver"
        '
        'MenuAbout
        '
        Me.MenuAbout.Index = 5
        Me.MenuAbout.Text = "About"
        '
        'PanelStatusBar
        '
        Me.PanelStatusBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelStatusBar.Controls.Add(Me.StatusBar)
        Me.PanelStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelStatusBar.Location = New System.Drawing.Point(0, 328)
        Me.PanelStatusBar.Name = "PanelStatusBar"
        Me.PanelStatusBar.Size = New System.Drawing.Size(325, 24)
        Me.PanelStatusBar.TabIndex = 12
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 0)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(321, 20)
        Me.StatusBar.TabIndex = 12
        Me.StatusBar.Text = "Sudoku v1.02 by Sam Carter"
        '
        'DialogSave
        '
        Me.DialogSave.DefaultExt = "*.sdu"
        Me.DialogSave.Filter = "All Files|*.*|Sudoku Files|*.sdu"
        Me.DialogSave.FilterIndex = 2
        '
        'DialogOpen
        '
        Me.DialogOpen.DefaultExt = "*.sdu"
        Me.DialogOpen.Filter = "All Files|*.*|Sudoku Files|*.sdu"
        Me.DialogOpen.FilterIndex = 2
        '
        'BoardBox
        '
        Me.BoardBox.Enabled = False
        Me.BoardBox.Location = New System.Drawing.Point(342, 27)
        Me.BoardBox.Name = "BoardBox"
        Me.BoardBox.ReadOnly = True
        Me.BoardBox.Size = New System.Drawing.Size(100, 96)
        Me.BoardBox.TabIndex = 13
        Me.BoardBox.Text = ""
        Me.BoardBox.WordWrap = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Suggested Entries"
        '
        'ToolTipTimer
        '
        Me.ToolTipTimer.Interval = 1000
        '
        'DialogExport
        '
        Me.DialogExport.DefaultExt = "*.htm"
        Me.DialogExport.Filter = "All Files|*.*|HTML Files|*.htm;*.html"
        Me.DialogExport.FilterIndex = 2
        Me.DialogExport.Title = "Export"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonNew, Me.ButtonSave, Me.ButtonOpen, Me.ButtonPause, Me.ButtonResume, Me.ButtonCheck})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(325, 25)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ButtonNew
        '
        Me.ButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonNew.Image = CType(resources.GetObject("ButtonNew.Image"), System.Drawing.Image)
        Me.ButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(23, 22)
        Me.ButtonNew.Text = "New"
        '
        'ButtonSave
        '
        Me.ButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSave.Image = CType(resources.GetObject("ButtonSave.Image"), System.Drawing.Image)
        Me.ButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(23, 22)
        Me.ButtonSave.Text = "Save"
        '
        'ButtonOpen
        '
        Me.ButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonOpen.Image = CType(resources.GetObject("ButtonOpen.Image"), System.Drawing.Image)
        Me.ButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(23, 22)
        Me.ButtonOpen.Text = "Open..."
        '
        'ButtonPause
        '
        Me.ButtonPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPause.Image = CType(resources.GetObject("ButtonPause.Image"), System.Drawing.Image)
        Me.ButtonPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPause.Name = "ButtonPause"
        Me.ButtonPause.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPause.Text = "Pause"
        Me.ButtonPause.Visible = False
        '
        'ButtonResume
        '
        Me.ButtonResume.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonResume.Image = CType(resources.GetObject("ButtonResume.Image"), System.Drawing.Image)
        Me.ButtonResume.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonResume.Name = "ButtonResume"
        Me.ButtonResume.Size = New System.Drawing.Size(23, 22)
        Me.ButtonResume.Text = "Resume"
        Me.ButtonResume.Visible = False
        '
        'ButtonCheck
        '
        Me.ButtonCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCheck.Image = CType(resources.GetObject("ButtonCheck.Image"), System.Drawing.Image)
        Me.ButtonCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCheck.Name = "ButtonCheck"
        Me.ButtonCheck.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCheck.Text = "Check Solution"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(325, 352)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.BoardBox)
        Me.Controls.Add(Me.PanelStatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(333, 427)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(333, 427)
        Me.Name = "Form1"
        Me.Text = "CYVEDEX Sudoku"
        Me.PanelStatusBar.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
