Imports System.Text.RegularExpressions
Imports TalteNo

''' <summary>
''' One test for each job of the program, started from its own menu item or toolbar button.
''' </summary>
Public Class JobTests
    Inherits GameTest

    <Fact>
    Public Sub StartShowsABlankBoardOfNineSquaresWithMenusAndToolbar()
        ' Cells are indexed row then column, so Board(0, 1) sits right of Board(0, 0) and Board(3,
        ' 0) starts the second band of squares down.
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        Assert.Equal(81, Game.Controls.OfType(Of Form1.Sudokin)().Count())
        Assert.Equal(81, Blanks(Game))
        ' Neighbours inside a square are 32 pixels apart, but a step across a square border is 47,
        ' so each border adds a 15 pixel gap, across and down alike.
        Assert.Equal(32, Board(0, 1).Left - Board(0, 0).Left)
        Assert.Equal(47, Board(0, 3).Left - Board(0, 2).Left)
        Assert.Equal(47, Board(3, 0).Top - Board(2, 0).Top)
        ' Only visible top-level items count, and they must appear in this order.
        Assert.Equal({"File", "Utilities", "Game Level", "Validate", "About"}, From M As MenuItem In Game.Menu.MenuItems Where M.Visible Select M.Text)
        Assert.True(Game.ToolStrip1.Visible And Game.ButtonNew.Visible And Game.ButtonCheck.Visible)
        Assert.Equal("Sudoku v1.02 by Sam Carter", Game.StatusBar.Text)
    End Sub

    <Fact>
    Public Sub NewGameBlanksUpToNineCellsOfASolvedGridAndStartsTheClock()
        ' With no level chosen, a new game may leave at most nine cells blank.
        Game.ButtonNew.PerformClick()
        Assert.InRange(Blanks(Game), 1, 9)
        Assert.False(Repeats(Game))
        For Each Cell As Form1.Sudokin In Cells(Game)
            ' A cell is read-only exactly when it holds a clue, and writeable exactly when it is
            ' blank.
            Assert.Equal(Cell.Text <> "", Cell.ReadOnly)
        Next
        Assert.True(Game.Timer.Enabled)
        ' Show All fills every blank without a repeat, so the blanks were cut from a complete
        ' valid grid.
        Game.MenuShowAll.PerformClick()
        Assert.Equal(0, Blanks(Game))
        Assert.False(Repeats(Game))
    End Sub

    <Fact>
    Public Sub EachGameLevelItemSetsItsLevelAloneAndStartsANewGame()
        For Each Item As MenuItem In Game.MenuGameLevel.MenuItems
            ' Stopping the clock first lets the check below prove that the click itself restarted
            ' it.
            Game.Timer.Enabled = False
            Item.PerformClick()
            ' Items count from level 1, so the third item sets level 3 and may blank up to 27
            ' cells.
            Dim Level As Integer = Item.Index + 1
            ' GameLevel is private, so it is read by reflection.
            Assert.Equal(Level, PrivateField(Game, "GameLevel"))
            ' Only the clicked item may stay checked.
            Assert.Equal({Item}, From M As MenuItem In Game.MenuGameLevel.MenuItems Where M.Checked)
            Assert.InRange(Blanks(Game), 1, 9 * Level)
            Assert.True(Game.Timer.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub TypingTheLastMissingDigitSaysTheSolutionIsCorrect()
        Game.MenuNew.PerformClick()
        Dim Said As List(Of String) = Answered(
            Sub()
                For Each Cell As Form1.Sudokin In Cells(Game)
                    If Not Cell.ReadOnly Then
                        ' The key release is raised as Windows Forms would raise it after typing;
                        ' Keys.D0 plus the value gives the digit key, so a value of 4 gives
                        ' Keys.D4.
                        Cell.Text = Cell.Value.ToString
                        Raise(Cell, "OnKeyUp", New KeyEventArgs(Keys.D0 + Cell.Value))
                    End If
                Next
            End Sub)
        ' Exactly one message is expected, so releases made while blanks remain must open no
        ' window; only the key that completes the board brings the verdict.
        Assert.Equal({"Solution is Correct!"}, Said)
        Assert.Equal(0, Blanks(Game))
        ' A correct solution stops the clock.
        Assert.False(Game.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub CheckSolutionSaysIncorrectOrCorrectAndStopsTheClock()
        Game.MenuNew.PerformClick()
        ' A fresh game still has blanks, so the check fails and the clock keeps running.
        Assert.Equal({"Solution is Incorrect! Try Again!"}, Answered(AddressOf Game.MenuCheckSolution.PerformClick))
        Assert.True(Game.Timer.Enabled)
        Game.MenuShowAll.PerformClick()
        ' The toolbar button runs the same check; once Show All has filled the board it passes and
        ' stops the clock.
        Assert.Equal({"Solution is Correct!"}, Answered(AddressOf Game.ButtonCheck.PerformClick))
        Assert.False(Game.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub CheckRowsColumnsSquaresAndBlanksReportWhatTheyFind()
        ' Each click opens a modal message that blocks until the watcher answers it, so the four
        ' messages arrive in click order.
        Dim CheckAll As Action = Sub()
                                     Game.MenuCheckRows.PerformClick()
                                     Game.MenuCheckColumns.PerformClick()
                                     Game.MenuCheckSquares.PerformClick()
                                     Game.MenuCheckBlanks.PerformClick()
                                 End Sub
        Game.MenuRestoreDefault.PerformClick()
        ' Answered waits for four windows here, one for each check.
        Assert.Equal({"There are no Row-Based Conflicts!", "There are no Column-Based Conflicts!", "There are no Square-Based Conflicts!", "There are no Blank Cells!"}, Answered(CheckAll, 4))
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        ' This copies a 5 into the top-left cell; row 0 has a 5 at column 4, column 0 has one at
        ' row 3 and the top-left square has one at (1, 1), so all three checks find a conflict.
        Board(0, 0).Text = Board(1, 1).Text
        ' Clearing the last cell gives the blank-cell check something to report.
        Board(8, 8).Text = ""
        Assert.Equal({"There are Existing Row-Based Conflicts!  Try Again", "There are Existing Column-Based Conflicts!  Try Again", "There are Existing Square-Based Conflicts!  Try Again", "There are Blanks Cells!  Try Again"}, Answered(CheckAll, 4))
    End Sub

    <Fact>
    Public Sub SaveAsWritesEachCellAndTheClockAndSaveReusesTheFileName()
        Game.MenuNew.PerformClick()
        Dim Path As String = TempFile(".sdu")
        Game.DialogSave.FileName = Path
        ' The save dialog is answered by its accept button, and its title is what comes back.
        Assert.Equal({"Save As"}, Answered(AddressOf Game.MenuSaveAs.PerformClick))
        ' Cells enumerates its two-dimensional array row by row, so this is the expected file
        ' body: each cell's digit or ? for a blank, then r for read-only or w for writeable.
        Dim Saved As String = String.Concat(From Cell As Form1.Sudokin In Cells(Game) Select If(Cell.Text = "", "?", Cell.Text) & If(Cell.ReadOnly, "r", "w"))
        ' The file holds nine lines of 18 characters, two per cell, then the clock count as digits
        ' with no line break after it.
        Assert.Matches("^(.{18}\n){9}\d+$", IO.File.ReadAllText(Path))
        ' Removing the line breaks and the trailing count leaves exactly the per-cell pairs.
        Assert.Equal(Saved, Regex.Replace(IO.File.ReadAllText(Path), "\n\d+$|\n", ""))

        Dim Writeable As Form1.Sudokin = Cells(Game).Cast(Of Form1.Sudokin).First(Function(Cell) Not Cell.ReadOnly)
        Writeable.Text = Writeable.Value.ToString
        ' Pausing blanks the board, so the save below shows whether it writes the hidden digits or
        ' the blank view.
        Game.MenuPause.PerformClick()
        ' The file name is reused, so Save opens no window, and a count of zero lets Answered
        ' return once nothing is showing.
        Assert.Empty(Answered(AddressOf Game.ButtonSave.PerformClick, 0))
        ' The typed digit is saved with its writeable flag even though the board shows blank.
        Assert.Contains(Writeable.Value & "w", IO.File.ReadAllText(Path))
        ' Saving neither brings the board back nor restarts the clock.
        Assert.Equal(81, Blanks(Game))
        Assert.False(Game.Timer.Enabled)
    End Sub

    <Fact>
    Public Sub OpenBringsBackTheSavedDigitsAndFlags()
        Game.MenuNew.PerformClick()
        Dim Before As String = Shown(Game)
        Dim Clues As String = String.Concat(From Cell As Form1.Sudokin In Cells(Game) Select Cell.ReadOnly)
        Game.DialogSave.FileName = TempFile(".sdu")
        Answered(AddressOf Game.MenuSaveAs.PerformClick)
        ' Choosing a level starts a new game, so the board differs from the saved one until the
        ' file is opened again.
        Game.MenuLevel13.PerformClick()
        Game.DialogOpen.FileName = Game.DialogSave.FileName
        Assert.Equal({"Open"}, Answered(AddressOf Game.ButtonOpen.PerformClick))
        ' Digits and read-only flags both come back from the file.
        Assert.Equal(Before, Shown(Game))
        Assert.Equal(Clues, String.Concat(From Cell As Form1.Sudokin In Cells(Game) Select Cell.ReadOnly))

        Dim Cut As String = TempFile(".sdu")
        ' Each saved line is 19 characters with its line break, so the first 100 hold five rows
        ' and five characters of the sixth.
        IO.File.WriteAllText(Cut, IO.File.ReadAllText(Game.DialogSave.FileName).Substring(0, 100))
        Game.DialogOpen.FileName = Cut
        ' The open dialog is answered first, then the message that rejects the file.
        Assert.Equal({"Open", Cut & " is not a saved game!"}, Answered(AddressOf Game.MenuOpen.PerformClick, 2))
        ' A rejected file leaves the board as it was and keeps the earlier file name.
        Assert.Equal(Before, Shown(Game))
        Assert.Equal(Game.DialogSave.FileName, PrivateField(Game, "FileName"))
    End Sub

    <Fact>
    Public Sub ExportWritesTheBoardAsOneTableWithDividers()
        Game.MenuNew.PerformClick()
        Game.DialogExport.FileName = TempFile(".htm")
        Assert.Equal({"Export"}, Answered(AddressOf Game.MenuExport.PerformClick))
        Dim Html As String = IO.File.ReadAllText(Game.DialogExport.FileName)
        ' Each cell's table cell is taken in document order, with blank cells written as a
        ' non-breaking space.
        Dim Tds As IEnumerable(Of String) = From M As Match In Regex.Matches(Html, "<td style='border: 1px solid black;' width='50' align='center'>([^<]*)</td>") Select M.Groups(1).Value
        ' The cells must follow the board row by row.
        Assert.Equal(Shown(Game).Replace(vbLf, "").Select(Function(Ch) If(Ch = "."c, "&nbsp;", Ch.ToString)), Tds)
        ' Only the nine cell rows start with a bordered cell; the divider rows do not.
        Assert.Equal(9, Regex.Matches(Html, "<tr><td style=").Count)
        ' Two black divider columns each span 11 rows: the nine cell rows plus the two divider
        ' rows.
        Assert.Equal(2, Regex.Matches(Html, "<td width='10' rowspan='11' style='border: none;' bgcolor='black' align='center'>&nbsp;</td>").Count)
        ' Two divider rows each span 11 columns: nine cells plus the two divider columns.
        Assert.Equal(2, Regex.Matches(Html, "<tr><td height='10' colspan='11' [^>]*>&nbsp;</td></tr>").Count)
        Assert.StartsWith("<html><head>", Html)
        Assert.EndsWith("http://www.puzzlemedia.example</a></p></body></html>", Html)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Game.MenuExit.PerformClick()
        ' Close is handled through the message queue, and a form opened with Show is disposed when
        ' it closes.
        Application.DoEvents()
        Assert.True(Game.IsDisposed)
    End Sub

    <Fact>
    Public Sub PauseBlanksTheBoardAndResumeBringsTheSameDigitsBack()
        Game.MenuNew.PerformClick()
        Dim Writeable As Form1.Sudokin = Cells(Game).Cast(Of Form1.Sudokin).First(Function(Cell) Not Cell.ReadOnly)
        ' Any digit works here: Resume must bring back what was typed, not the solution.
        Writeable.Text = "7"
        Dim Before As String = Shown(Game)
        Game.MenuPause.PerformClick()
        ' Clue cells are hidden too.
        Assert.Equal(81, Blanks(Game))
        Assert.False(Game.Timer.Enabled)
        ' The toolbar swaps Pause for Resume and back again.
        Assert.True(Game.ButtonResume.Visible)
        Game.ButtonResume.PerformClick()
        Assert.Equal(Before, Shown(Game))
        Assert.True(Game.Timer.Enabled)
        Assert.True(Game.ButtonPause.Visible)
    End Sub

    <Fact>
    Public Sub ClockRunsInTheStatusBarAndResetTimerCountsFromZero()
        Game.MenuNew.PerformClick()
        Dim Deadline As Date = Now.AddSeconds(10)
        ' Wait up to 10 seconds for a real tick to replace the start-up text in the status bar.
        While Not Game.StatusBar.Text.StartsWith("Time >> ") AndAlso Now < Deadline
            Application.DoEvents()
        End While
        Assert.StartsWith("Time >> 00:", Game.StatusBar.Text)
        ' With the timer stopped, only the raised ticks below advance the count.
        Game.Timer.Enabled = False
        Game.MenuResetTimer.PerformClick()
        ' Each tick adds a tenth of a second: 754 ticks are 75.4 seconds, shown as 01:15:4.
        For I As Integer = 1 To 754
            Raise(Game.Timer, "OnTick", EventArgs.Empty)
        Next
        Assert.Equal("Time >> 01:15:4", Game.StatusBar.Text)
        ' 5246 more ticks make 6000, which is 600 seconds, shown as 10:00:0.
        For I As Integer = 755 To 6000
            Raise(Game.Timer, "OnTick", EventArgs.Empty)
        Next
        Assert.Equal("Time >> 10:00:0", Game.StatusBar.Text)
    End Sub

    <Fact>
    Public Sub BoardUtilitiesChangeTheBoardAsNamed()
        Game.MenuRestoreDefault.PerformClick()
        Assert.Equal(DefaultGrid, Shown(Game))
        ' The shuffled grid keeps every digit once per row, column and square, and every cell
        ' becomes a clue.
        Game.MenuRandomX10.PerformClick()
        Assert.False(Repeats(Game))
        Assert.All(Cells(Game).Cast(Of Form1.Sudokin), Sub(Cell) Assert.True(Cell.ReadOnly))
        ' An empty board has no clues, so every cell is writeable.
        Game.MenuEmptyBoard.PerformClick()
        Assert.Equal(81, Blanks(Game))
        Assert.All(Cells(Game).Cast(Of Form1.Sudokin), Sub(Cell) Assert.False(Cell.ReadOnly))
        ' Show All completes even an empty board into a valid grid.
        Game.MenuShowAll.PerformClick()
        Assert.Equal(0, Blanks(Game))
        Assert.False(Repeats(Game))

        Game.MenuNew.PerformClick()
        Dim Clues As String = Shown(Game)
        For Each Cell As Form1.Sudokin In Cells(Game)
            If Not Cell.ReadOnly Then Cell.Text = "5"
        Next
        ' Only writeable cells are cleared; the clues stay.
        Game.MenuClearAllWriteable.PerformClick()
        Assert.Equal(Clues, Shown(Game))
    End Sub

    <Fact>
    Public Sub HintsShowTheFreeDigitsOfAWriteableCellForFiveSeconds()
        ' The tooltip's balloon window is private, so it is read by reflection to see whether it
        ' shows and what it says.
        Dim Balloon As Control = GetType(ToolTip).GetField("tooltip_window", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Game.ToolTip1)
        Game.MenuEmptyBoard.PerformClick()
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        ' Row 0 rules out 9, column 0 rules out 8 and the top-left square rules out 7, leaving 1
        ' to 6 free for cell (0, 0).
        Board(0, 8).Text = "9"
        Board(8, 0).Text = "8"
        Board(1, 1).Text = "7"
        ' Focus starts elsewhere, so moving it to (0, 0) after Hints is switched on is a real
        ' focus change.
        Board(0, 1).Focus()
        Assert.False(Game.ToolTipTimer.Enabled)
        Game.MenuHints.PerformClick()
        Board(0, 0).Focus()
        Application.DoEvents()
        Assert.True(Game.ToolTipTimer.Enabled)
        Assert.True(Balloon.Visible)
        Assert.Equal("1, 2, 3, 4, 5, 6", Balloon.Text)
        ' Five ticks of the hint timer hide the balloon.
        For I As Integer = 1 To 5
            Raise(Game.ToolTipTimer, "OnTick", EventArgs.Empty)
        Next
        Assert.False(Balloon.Visible)
    End Sub

    <Fact>
    Public Sub AboutOpensTheDialogAndOkClosesIt()
        Assert.Equal({"About"}, Answered(AddressOf Game.MenuAbout.PerformClick))
        ' The OK button closes the About window, so none is left open.
        Assert.Empty(Application.OpenForms.OfType(Of About)())
    End Sub

    <Fact>
    Public Sub SolversFillTheWriteableCellsToAValidBoard()
        ' Handlers on every cell note any text or enabled change made off Form1's thread, because
        ' a solver must write through Form1's messages instead.
        Dim OffThread As Boolean = False
        For Each Cell As Form1.Sudokin In Cells(Game)
            AddHandler Cell.TextChanged, Sub() OffThread = OffThread Or Game.InvokeRequired
            AddHandler Cell.EnabledChanged, Sub() OffThread = OffThread Or Game.InvokeRequired
        Next
        For Each Solver As MenuItem In {Game.MenuSolverRAVB3x3SiRO, Game.MenuSolverRAVB3x3SiSO, Game.MenuSolveRAnyV}
            If Solver Is Game.MenuSolveRAnyV Then
                ' The third solver gets a known grid with its first two cells blank, opened with a
                ' clock count of zero.
                OpenGame(Game, ".." & DefaultGrid.Substring(2), 0)
            Else
                Game.MenuNew.PerformClick()
            End If
            Dim Clues As String = Shown(Game)
            ' The solver reports its iteration count in one message, which is answered once it
            ' appears.
            Assert.Matches("^Solver Iterations: \d+$", Answered(AddressOf Solver.PerformClick).Single())
            Assert.Equal(0, Blanks(Game))
            Assert.False(Repeats(Game))
            ' The clue text is used as a pattern in which each . matches any character, so every
            ' clue must stay where it was.
            Assert.Matches(Clues, Shown(Game))
            ' Every cell is enabled once the solver has finished.
            Assert.All(Cells(Game).Cast(Of Form1.Sudokin), Sub(Cell) Assert.True(Cell.Enabled))
        Next
        Assert.False(OffThread)
    End Sub

    <Fact>
    Public Sub AbortStopsARunningSolver()
        ' Abort with no solver running still reports zero iterations.
        Assert.Equal({"Solver Iterations: 0"}, Answered(AddressOf Game.MenuAbort.PerformClick))
        Game.MenuLevel13.PerformClick()
        ' Starting the solver a second time must end the first run; the first run's thread is
        ' taken from a private field before the second click.
        Game.MenuSolveRAnyV.PerformClick()
        Dim First As Threading.Thread = PrivateField(Game, "SolverThread")
        Game.MenuSolveRAnyV.PerformClick()
        Assert.True(First.Join(5000))
        ' This lets the second run write some cells through Form1's messages before it is aborted.
        Pump(200)
        Assert.Matches("^Solver Iterations: \d+$", Answered(AddressOf Game.MenuAbort.PerformClick).Single())
        Dim After As String = Shown(Game)
        ' No cell changes in the 200 ms after Abort, so the run has stopped writing.
        Pump(200)
        Assert.Equal(After, Shown(Game))
        Assert.All(Cells(Game).Cast(Of Form1.Sudokin), Sub(Cell) Assert.True(Cell.Enabled))
    End Sub

End Class
