Imports TalteNo

''' <summary>
''' The rules that the jobs rest on: validation, free values and the .sdu layout that Open reads.
''' </summary>
Public Class RuleTests
    Inherits GameTest

    <Fact>
    Public Sub ValidationFindsARepeatOnlyInItsOwnRowColumnOrSquare()
        ' Each validation returns True when its row, column or square has no repeated digit.
        Game.MenuEmptyBoard.PerformClick()
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        Board(0, 0).Text = "5"
        Board(0, 8).Text = "5"
        ' Two 5s at either end of row 0 break only that row; each column and square holds just one
        ' of them.
        Assert.Equal({False, True, True, True, True}, {Game.ValidateRow(0), Game.ValidateCol(0), Game.ValidateCol(8), Game.ValidateSquare(0), Game.ValidateSquare(2)})
        Board(0, 8).Text = ""
        Board(8, 0).Text = "5"
        Assert.Equal({False, True, True, True, True}, {Game.ValidateCol(0), Game.ValidateRow(0), Game.ValidateRow(8), Game.ValidateSquare(0), Game.ValidateSquare(6)})
        Board(8, 0).Text = ""
        Board(1, 1).Text = "5"
        ' Cells (0, 0) and (1, 1) share only the top-left square, so rows 0 and 1 and columns 0
        ' and 1 stay valid.
        Assert.Equal({False, True, True, True, True}, {Game.ValidateSquare(0), Game.ValidateRow(0), Game.ValidateRow(1), Game.ValidateCol(0), Game.ValidateCol(1)})
        Board(0, 0).Text = "x"
        Board(1, 1).Text = "x"
        ' Repeated text that is not a digit counts as no conflict.
        Assert.Equal({True, True}, {Game.ValidateSquare(0), Game.ValidateRow(0)})
    End Sub

    <Fact>
    Public Sub CheckSolutionWantsADigitInEveryCellAndNoRepeat()
        Game.MenuRestoreDefault.PerformClick()
        Assert.True(Game.CheckSolution())
        Dim Cell As Form1.Sudokin = Cells(Game)(4, 4)
        ' A blank, a letter, a zero and a copy of the next digit in row 4 each make the full
        ' default grid fail.
        For Each Wrong As String In {"", "x", "0", Cells(Game)(4, 5).Text}
            Cell.Text = Wrong
            Assert.False(Game.CheckSolution())
        Next
    End Sub

    <Fact>
    Public Sub FreeValuesDropEachDigitOfTheRowColumnOrSquareOnce()
        ' Free values are taken and returned as a list of digits, each followed by a comma and a
        ' space.
        Const All As String = "1, 2, 3, 4, 5, 6, 7, 8, 9, "
        Game.MenuEmptyBoard.PerformClick()
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        Board(0, 0).Text = "1"
        Board(0, 4).Text = "9"
        Board(0, 8).Text = "9"
        Board(5, 8).Text = "4"
        Board(2, 2).Text = "5"
        ' Row 0 holds 1, 9 and 9, so 1 and 9 are dropped, each only once.
        Assert.Equal("2, 3, 4, 5, 6, 7, 8, ", Game.FreeValuesInRow(0, All))
        ' Column 8 holds 9 at row 0 and 4 at row 5.
        Assert.Equal("1, 2, 3, 5, 6, 7, 8, ", Game.FreeValuesInCol(8, All))
        ' The top-left square holds 1 and 5.
        Assert.Equal("2, 3, 4, 6, 7, 8, 9, ", Game.FreeValuesInSquare(0, All))
        Game.MenuRestoreDefault.PerformClick()
        ' A full row leaves nothing free.
        Assert.Equal("", Game.FreeValuesInRow(0, All))
    End Sub

    <Fact>
    Public Sub OpenReadsDigitsClueFlagsBlanksAndTheClockCount()
        ' The second cell is written blank and writeable; every other cell is a clue from the
        ' default grid.
        OpenGame(Game, "1.3" & DefaultGrid.Substring(3), 753)
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        Assert.Equal("1.3456789" & vbLf & "456789123", Shown(Game).Substring(0, 19))
        Assert.Equal({True, False, True}, {Board(0, 0).ReadOnly, Board(0, 1).ReadOnly, Board(8, 8).ReadOnly})
        Game.Timer.Enabled = False
        ' The clock count resumes from the file: 753 plus one tick is 754 tenths, shown as
        ' 01:15:4.
        Raise(Game.Timer, "OnTick", EventArgs.Empty)
        Assert.Equal("Time >> 01:15:4", Game.StatusBar.Text)
    End Sub

End Class
