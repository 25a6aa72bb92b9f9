' Runs a Sudoku game on a Windows form. It builds 81 text-box cells, deals a puzzle from a fixed
' solved grid by swapping digits and blanking cells, and times play. It checks rows, columns and
' blocks, and it saves, opens and exports boards. Each cell sits in two arrays: Square indexes it
' by 3x3 block and Cell by board row and column, and each cell's Tag carries its block, row and
' column for the shared event handlers. Text is what the player sees and Value keeps the dealt
' solution, while MenuPause.Text doubles as the paused flag that saving, opening and exporting
' consult. The solver methods run on the thread held in SolverThread, write through Invoke, and
' loop until CheckSolution passes.
Imports System.Threading

Public Class Form1

    ''' <summary>
    ''' Nothing until the first solver starts; afterwards it keeps the last thread started, even
    ''' once that thread has finished.
    ''' </summary>
    Private SolverThread As Thread
    ''' <summary>
    ''' Written by the solver thread and read by MenuAbort_Click on the UI thread; it counts cells
    ''' visited, read-only ones included.
    ''' </summary>
    Private Iterations As Integer
    ''' <summary>
    ''' A cell is a TextBox plus Value, the digit of the dealt solution; Text may be blank or differ
    ''' from Value.
    ''' </summary>
    Public Class Sudokin
        Inherits TextBox

        Public Value As Integer = 0
    End Class
    ''' <summary>
    ''' Cell points at the same controls as Square, so a change made through either array shows in
    ''' both; only indices 0 to 8 are filled.
    ''' </summary>
    Private Cell(9, 9) As Sudokin 'a 2d array map of the 9x9 board for user
    ''' <summary>
    ''' Indexed by block 0-8, counted left to right and top to bottom, then by row and column 0-2
    ''' within the block.
    ''' </summary>
    Private Square(9, 3, 3) As Sudokin 'a 3d array - 9 for each square
    ''' <summary>
    ''' Holds a copy of every cell's Text taken on Pause, with the same indexing as Square; it is
    ''' written back on Resume and read by FillBoardBoxWithGameData while paused.
    ''' </summary>
    Private Memory(9, 3, 3) As String
    ''' <summary>
    ''' Empty until a save or open succeeds; after that MenuSave_Click writes to this name without
    ''' asking.
    ''' </summary>
    Private FileName As String = ""
    ''' <summary>
    ''' Number of HideCells passes a new game runs, from 1 to 13, set from the Level menu.
    ''' </summary>
    Private GameLevel As Integer = 1
    ''' <summary>
    ''' Counts Timer ticks; Timer_Tick shows them as tenths of a second, and saved games store the
    ''' count after the board.
    ''' </summary>
    Private Ticks As Integer
    ''' <summary>
    ''' Counts ToolTipTimer ticks since the last hint opened; the hint closes at 5.
    ''' </summary>
    Private ToolTip1Counter As Integer = 0
    ''' <summary>
    ''' Seeded from the clock; the Mod keeps the 64-bit tick count within Integer range.
    ''' </summary>
    Private RandomGenerator As System.Random = New System.Random(DateTime.Now.Ticks Mod Int32.MaxValue)

    ''' <summary>
    ''' Reads the first Tag field, which CreateBoard writes as block, board row and board column;
    ''' the string converts implicitly to Integer, so any control passed in must carry such a Tag.
    ''' </summary>
    Public Function GetSquareNumber(ByVal S As TextBox) As Integer
        Dim TagSplit As String() = S.Tag.ToString.Split(",")
        Return TagSplit(0)
    End Function

    ''' <summary>
    ''' Returns the third Tag field, the column across the whole board (0-8), not the column inside
    ''' the block.
    ''' </summary>
    Public Function GetSquareCol(ByVal S As TextBox) As Integer
        Dim TagSplit As String() = S.Tag.ToString.Split(",")
        Return TagSplit(2)
    End Function

    ''' <summary>
    ''' Returns the second Tag field, the row across the whole board (0-8).
    ''' </summary>
    Public Function GetSquareRow(ByVal S As TextBox) As Integer
        Dim TagSplit As String() = S.Tag.ToString.Split(",")
        Return TagSplit(1)
    End Function


    ''' <summary>
    ''' Creates the 81 controls block by block and then builds the Cell view over the same controls.
    ''' </summary>
    Private Sub CreateBoard()
        Dim SquareLoop, RowLoop, ColumnLoop As Integer

        For SquareLoop = 0 To 8
            For RowLoop = 0 To 2
                For ColumnLoop = 0 To 2
                    Square(SquareLoop, RowLoop, ColumnLoop) = New Sudokin
                    ' Blocks are 96 pixels wide with a 15-pixel gap between them; block 5, column
                    ' 2 gives Left = 3 + 2*96 + 2*32 + 2*15 = 289.
                    Square(SquareLoop, RowLoop, ColumnLoop).Left = 3 + ((SquareLoop Mod 3) * 96) + (ColumnLoop * 32) + ((SquareLoop Mod 3) * 15)
                    ' Block 5, row 1 gives Top = 1*96 + 1*32 + 1*15 + 30 = 173, with 30 as a fixed
                    ' offset.
                    Square(SquareLoop, RowLoop, ColumnLoop).Top = ((SquareLoop \ 3) * 96) + (RowLoop * 32) + ((SquareLoop \ 3) * 15) + 30
                    ' Block 5, row 1, column 2 gets Tag "5,4,8": board row (5\3)*3 + 1 = 4 and
                    ' board column (5 Mod 3)*3 + 2 = 8, which the GetSquare functions split back
                    ' apart.
                    Square(SquareLoop, RowLoop, ColumnLoop).Tag = SquareLoop & "," & (SquareLoop \ 3) * 3 + RowLoop & "," & (SquareLoop Mod 3) * 3 + ColumnLoop
                    Square(SquareLoop, RowLoop, ColumnLoop).Text = "0"
                    ' Limits typed entries to one character; AnySquare_MouseDown selects the text
                    ' so that a new key replaces it.
                    Square(SquareLoop, RowLoop, ColumnLoop).MaxLength = 1
                    Square(SquareLoop, RowLoop, ColumnLoop).Value = 0
                    Square(SquareLoop, RowLoop, ColumnLoop).Size = New Size(32, 32)
                    Square(SquareLoop, RowLoop, ColumnLoop).Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                    Square(SquareLoop, RowLoop, ColumnLoop).TextAlign = HorizontalAlignment.Center
                    ' All cells share the same three handlers, which find their cell through
                    ' sender and its Tag.
                    AddHandler Square(SquareLoop, RowLoop, ColumnLoop).KeyUp, AddressOf AnySquare_KeyUp
                    AddHandler Square(SquareLoop, RowLoop, ColumnLoop).GotFocus, AddressOf AnySquare_GotFocus
                    AddHandler Square(SquareLoop, RowLoop, ColumnLoop).MouseDown, AddressOf AnySquare_MouseDown
                    Me.Controls.Add(Square(SquareLoop, RowLoop, ColumnLoop))
                Next
            Next
        Next

        ' Cell(R, C) maps to block (R\3)*3 + C\3 at row R Mod 3 and column C Mod 3; for R = 4, C =
        ' 8 that is block 5, row 1, column 2, the same control tagged "5,4,8".
        For RowLoop = 0 To 8
            For ColumnLoop = 0 To 8
                Cell(RowLoop, ColumnLoop) = Square((RowLoop \ 3) * 3 + ColumnLoop \ 3, RowLoop Mod 3, ColumnLoop Mod 3)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Aborts any solver still running when the form is disposed.
    ''' </summary>
    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not SolverThread Is Nothing Then SolverThread.Abort()
    End Sub

    ''' <summary>
    ''' CreateBoard must run first because the fill writes into Square. The solved default grid is
    ''' then shown and at once blanked by MenuHideAll_Click, so the form opens empty with every cell
    ''' writeable.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CreateBoard()
        FillBoardWithDefaultSetup()
        ' Hints stay off until MenuHints_Click turns them on.
        ToolTip1.Active = False

        MenuHideAll_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Random.Next excludes its upper bound, so High + 1 makes High reachable: GetRandomNumber(1,
    ''' 9) returns 1 to 9.
    ''' </summary>
    Public Function GetRandomNumber(Optional ByVal Low As Integer = 1, Optional ByVal High As Integer = 100) As Integer
        'generate random intergers.

        Return RandomGenerator.Next(Low, High + 1)
    End Function

    ''' <summary>
    ''' Exchanges only the displayed Text; each cell keeps its own Value.
    ''' </summary>
    Private Sub SwapCells(ByRef X As Sudokin, ByRef Y As Sudokin)

        Dim SwapText As String = X.Text
        X.Text = Y.Text
        Y.Text = SwapText

    End Sub

    ''' <summary>
    ''' Text and Value are swapped together so the display stays in step with the solution. This
    ''' needs each of X and Y to appear in Value somewhere in square S; otherwise CellX or CellY
    ''' stays Nothing.
    ''' </summary>
    Private Sub SwapValuesInSquare(ByVal X As String, ByVal Y As String, ByVal S As Integer)
        Dim SwapText As String
        Dim SwapValue As Integer
        Dim CellX As Sudokin
        Dim CellY As Sudokin

        ' In a complete grid each block holds every digit once, so exactly one cell matches each
        ' digit. When X equals Y both variables land on the same cell and it is left unchanged.
        ' Example: X = 2, Y = 7 in block 0 of the default grid picks Square(0,0,1) and
        ' Square(0,2,0).
        For Row As Integer = 0 To 2
            For Column As Integer = 0 To 2
                If Square(S, Row, Column).Value = X Then CellX = Square(S, Row, Column)
                If Square(S, Row, Column).Value = Y Then CellY = Square(S, Row, Column)
            Next
        Next

        SwapText = CellX.Text
        CellX.Text = CellY.Text
        CellY.Text = SwapText
        SwapValue = CellX.Value
        CellX.Value = CellY.Value
        CellY.Value = SwapValue

    End Sub

    ''' <summary>
    ''' Writes a fixed, complete grid into Value, then copies Value into Text. Checked case by case,
    ''' this grid holds 1 to 9 once in every row, column and block, and every new game starts from
    ''' it before its digits are swapped.
    ''' </summary>
    Private Sub FillBoardWithDefaultSetup()
        Square(0, 0, 0).Value = 1
        Square(0, 0, 1).Value = 2
        Square(0, 0, 2).Value = 3
        Square(0, 1, 0).Value = 4
        Square(0, 1, 1).Value = 5
        Square(0, 1, 2).Value = 6
        Square(0, 2, 0).Value = 7
        Square(0, 2, 1).Value = 8
        Square(0, 2, 2).Value = 9

        Square(1, 0, 0).Value = 4
        Square(1, 0, 1).Value = 5
        Square(1, 0, 2).Value = 6
        Square(1, 1, 0).Value = 7
        Square(1, 1, 1).Value = 8
        Square(1, 1, 2).Value = 9
        Square(1, 2, 0).Value = 1
        Square(1, 2, 1).Value = 2
        Square(1, 2, 2).Value = 3

        Square(2, 0, 0).Value = 7
        Square(2, 0, 1).Value = 8
        Square(2, 0, 2).Value = 9
        Square(2, 1, 0).Value = 1
        Square(2, 1, 1).Value = 2
        Square(2, 1, 2).Value = 3
        Square(2, 2, 0).Value = 4
        Square(2, 2, 1).Value = 5
        Square(2, 2, 2).Value = 6

        Square(3, 0, 0).Value = 5
        Square(3, 0, 1).Value = 6
        Square(3, 0, 2).Value = 4
        Square(3, 1, 0).Value = 8
        Square(3, 1, 1).Value = 9
        Square(3, 1, 2).Value = 7
        Square(3, 2, 0).Value = 2
        Square(3, 2, 1).Value = 3
        Square(3, 2, 2).Value = 1

        Square(4, 0, 0).Value = 3
        Square(4, 0, 1).Value = 1
        Square(4, 0, 2).Value = 2
        Square(4, 1, 0).Value = 6
        Square(4, 1, 1).Value = 4
        Square(4, 1, 2).Value = 5
        Square(4, 2, 0).Value = 9
        Square(4, 2, 1).Value = 7
        Square(4, 2, 2).Value = 8

        Square(5, 0, 0).Value = 8
        Square(5, 0, 1).Value = 9
        Square(5, 0, 2).Value = 7
        Square(5, 1, 0).Value = 2
        Square(5, 1, 1).Value = 3
        Square(5, 1, 2).Value = 1
        Square(5, 2, 0).Value = 5
        Square(5, 2, 1).Value = 6
        Square(5, 2, 2).Value = 4

        Square(6, 0, 0).Value = 9
        Square(6, 0, 1).Value = 7
        Square(6, 0, 2).Value = 2
        Square(6, 1, 0).Value = 3
        Square(6, 1, 1).Value = 1
        Square(6, 1, 2).Value = 5
        Square(6, 2, 0).Value = 6
        Square(6, 2, 1).Value = 4
        Square(6, 2, 2).Value = 8

        Square(7, 0, 0).Value = 5
        Square(7, 0, 1).Value = 3
        Square(7, 0, 2).Value = 4
        Square(7, 1, 0).Value = 8
        Square(7, 1, 1).Value = 6
        Square(7, 1, 2).Value = 7
        Square(7, 2, 0).Value = 2
        Square(7, 2, 1).Value = 9
        Square(7, 2, 2).Value = 1

        Square(8, 0, 0).Value = 6
        Square(8, 0, 1).Value = 1
        Square(8, 0, 2).Value = 8
        Square(8, 1, 0).Value = 9
        Square(8, 1, 1).Value = 4
        Square(8, 1, 2).Value = 2
        Square(8, 2, 0).Value = 3
        Square(8, 2, 1).Value = 7
        Square(8, 2, 2).Value = 5

        ShowAllText()
    End Sub

    ''' <summary>
    ''' Blanks every cell's Text only; Value and ReadOnly are untouched, so ShowAllText can still
    ''' reveal the dealt solution.
    ''' </summary>
    Private Sub HideAllText()

        Dim S, R, C As Integer

        For S = 0 To 8
            For R = 0 To 2
                For C = 0 To 2
                    Square(S, R, C).Text = ""
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Restores the texts captured by SetMemoryText, blanks and player entries included.
    ''' </summary>
    Private Sub ShowAllMemoryText()

        Dim S, R, C As Integer

        For S = 0 To 8
            For R = 0 To 2
                For C = 0 To 2
                    Square(S, R, C).Text = Memory(S, R, C)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Captures every cell's current Text, player entries included, before the board is hidden for
    ''' a pause.
    ''' </summary>
    Private Sub SetMemoryText()

        Dim S, R, C As Integer

        For S = 0 To 8
            For R = 0 To 2
                For C = 0 To 2
                    Memory(S, R, C) = Square(S, R, C).Text
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows the dealt solution by copying Value into Text for all 81 cells, overwriting player
    ''' entries and blanks.
    ''' </summary>
    Private Sub ShowAllText()

        Dim S, R, C As Integer

        For S = 0 To 8
            For R = 0 To 2
                For C = 0 To 2
                    Square(S, R, C).Text = CStr(Square(S, R, C).Value)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Exchanges two digits in every block, so the whole grid is relabeled consistently and a valid
    ''' solution stays valid; swapping 1 and 5 turns the default first row 123456789 into 523416789.
    ''' Text moves with Value, so a blank moves to wherever its digit goes.
    ''' </summary>
    Public Sub SwapValuesOnBoard(ByVal X As String, ByVal Y As String)

        For I As Integer = 0 To 8
            SwapValuesInSquare(X, Y, I)
        Next

    End Sub

    ''' <summary>
    ''' Counts each digit 1 to 9 among the block's Text and fails on the first digit seen twice;
    ''' blanks and other characters are ignored, so a partly filled block with no repeat passes.
    ''' </summary>
    Public Function ValidateSquare(ByVal S As Integer) As Boolean

        Dim R As Integer = 0
        Dim N As Integer = 1
        For N = 1 To 9
            R = 0
            For Row As Integer = 0 To 2
                For Column As Integer = 0 To 2
                    If Square(S, Row, Column).Text = N.ToString Then R += 1
                Next
            Next
            If R > 1 Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' Applies the same duplicate count across board row Row through Cell; an empty row passes.
    ''' </summary>
    Public Function ValidateRow(ByVal Row As Integer) As Boolean

        Dim C As Integer
        Dim N As Integer = 1
        For N = 1 To 9
            C = 0
            For col As Integer = 0 To 8
                If Cell(Row, col).Text = N.ToString Then C += 1
            Next
            If C > 1 Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' Applies the same duplicate count down board column Col.
    ''' </summary>
    Public Function ValidateCol(ByVal Col As Integer) As Boolean

        Dim R As Integer
        Dim N As Integer = 1

        For N = 1 To 9
            R = 0
            For Row As Integer = 0 To 8
                If Cell(Row, Col).Text = N.ToString Then R += 1
            Next
            If R > 1 Then Return False
        Next
        Return True

    End Function

    Public Function CheckSolution() As Boolean
        'first validate each square, rows, and columns; one failed validation return false.
        'second, make sure there are no blanks; there is a number in each cell; if not return false
        'only return true if all conditions are true.

        Dim S, R, C As Integer

        ' Results only goes from True to False, so every check still runs after one fails. A digit
        ' in every cell with no repeats in any row means each row holds 1 to 9 exactly once.
        Dim Results As Boolean = True

        For S = 0 To 8
            If Not ValidateSquare(S) Then Results = False
            If Not ValidateRow(S) Then Results = False
            If Not ValidateCol(S) Then Results = False
        Next

        For R = 0 To 8
            For C = 0 To 8
                ' A cell passes only if its first character is '1' through '9' (codes 49 to 57).
                If Cell(R, C).Text.Length = 0 Then
                    Results = False
                ElseIf Asc(Cell(R, C).Text) < 49 OrElse Asc(Cell(R, C).Text) > 57 Then
                    Results = False
                End If
            Next
        Next

        Return Results
    End Function

    ''' <summary>
    ''' Reveals the dealt solution over whatever the player entered.
    ''' </summary>
    Private Sub MenuShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuShowAll.Click

        ShowAllText()

    End Sub

    ''' <summary>
    ''' Called from Form1_Load so that the game starts on a blank board.
    ''' </summary>
    Private Sub MenuHideAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        HideAllText()

    End Sub

    ''' <summary>
    ''' Unlocks every cell first and then locks each one that shows text, so clues stay fixed and
    ''' blanks become the player's cells. It runs after every change to the dealt layout.
    ''' </summary>
    Private Sub SetReadOnlyCells()
        For R As Integer = 0 To 8
            For C As Integer = 0 To 8
                Cell(R, C).ReadOnly = False
            Next
        Next
        For R As Integer = 0 To 8
            For C As Integer = 0 To 8
                If Cell(R, C).Text.Length <> 0 Then Cell(R, C).ReadOnly = True
            Next
        Next
    End Sub

    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click, ButtonNew.Click

        ' 1 reset board to default setup
        ' 2 swap some numbers around
        ' 3 blank out random squares based on game level
        ' 4 set read only property of cells that have a number to read only
        ' 5 set timer defaults

        FillBoardWithDefaultSetup()
        ' Ten random digit swaps relabel the solved grid; a draw where both numbers match changes
        ' nothing.
        For I As Integer = 1 To 10
            SwapValuesOnBoard(GetRandomNumber(1, 9), GetRandomNumber(1, 9))
        Next
        ' Each HideCells pass blanks one random cell per block, so level L blanks at most 9*L
        ' cells, and fewer when a pass hits a cell that is already blank. Level 1 therefore leaves
        ' at least 72 clues.
        For gamelevels As Integer = 1 To GameLevel
            HideCells()
        Next
        ' Locking comes after hiding, so only the digits still showing become clues.
        SetReadOnlyCells()
        Timer.Enabled = True
        ' Zeroing Ticks restarts the clock for the new deal.
        Ticks = 0
        MenuPause.Text = "Pause"

    End Sub

    ''' <summary>
    ''' Swaps digits on the current board with Text moving along with Value, so blanks and player
    ''' entries travel with their digit; the locks are then rebuilt from the new layout.
    ''' </summary>
    Private Sub MenuRandomX10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRandomX10.Click

        For I As Integer = 1 To 10
            SwapValuesOnBoard(GetRandomNumber(1, 9), GetRandomNumber(1, 9))
        Next
        SetReadOnlyCells()
    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        'close application
        Close()
    End Sub

    ''' <summary>
    ''' Puts the solved grid back in view; ReadOnly flags and the timer are left as they were.
    ''' </summary>
    Private Sub MenuRestoreDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRestoreDefault.Click

        FillBoardWithDefaultSetup()

    End Sub

    ''' <summary>
    ''' On success the timer stops, which also stops AnySquare_KeyUp from checking again.
    ''' </summary>
    Private Sub MenuCheckSolution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCheckSolution.Click, ButtonCheck.Click

        'check solution on board

        If CheckSolution() Then
            Timer.Enabled = False
            MsgBox("Solution is Correct!")
        Else
            MsgBox("Solution is Incorrect! Try Again!")
        End If

    End Sub

    Private Sub MenuCheckRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCheckRows.Click
        'run validate rows code and report
        Dim R As Integer
        Dim RV As Boolean = True

        ' Runs all nine row checks before reporting; blanks never count as conflicts.
        For R = 0 To 8
            If Not ValidateRow(R) Then RV = False
        Next

        If RV Then
            MsgBox("There are no Row-Based Conflicts!")
        Else
            MsgBox("There are Existing Row-Based Conflicts!  Try Again")
        End If

    End Sub

    Private Sub MenuCheckColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCheckColumns.Click
        'run validate columns code and report
        Dim C As Integer
        Dim CV As Boolean = True

        ' Runs all nine column checks before reporting; blanks never count as conflicts.
        For C = 0 To 8
            If Not ValidateCol(C) Then CV = False
        Next

        If CV Then
            MsgBox("There are no Column-Based Conflicts!")
        Else
            MsgBox("There are Existing Column-Based Conflicts!  Try Again")
        End If

    End Sub

    Private Sub MenuCheckSquares_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCheckSquares.Click
        'run validate squares code and report
        Dim S As Integer
        Dim SV As Boolean = True

        ' Runs all nine block checks before reporting; blanks never count as conflicts.
        For S = 0 To 8
            If Not ValidateSquare(S) Then SV = False
        Next

        If SV Then
            MsgBox("There are no Square-Based Conflicts!")
        Else
            MsgBox("There are Existing Square-Based Conflicts!  Try Again")
        End If

    End Sub

    ''' <summary>
    ''' Builds the save text. Each row holds nine pairs: a digit or "?", then "r" for a clue or "w"
    ''' for a writeable cell. Example: "5r?w3r..." followed by a line break. The tick counter comes
    ''' last. Every cell is exactly two characters so MenuOpen_Click can read fixed positions.
    ''' While the game is paused, the digits kept in Memory are written and the board stays blank.
    ''' </summary>
    Private Sub FillBoardBoxWithGameData()

        ' While paused the cells are blank, so their texts are put back from Memory for the save
        ' text and hidden again at the end.
        If MenuPause.Text = "Resume" Then ShowAllMemoryText()
        BoardBox.Text = "" 'clear board and save

        For R As Integer = 0 To 8
            For C As Integer = 0 To 8
                If Cell(R, C).Text.Length <> 0 Then
                    ' Any character outside '1' to '9' is saved as '?', the same as a blank.
                    If Asc(Cell(R, C).Text) >= 49 And Asc(Cell(R, C).Text) <= 57 Then
                        BoardBox.Text &= Cell(R, C).Text
                        If Cell(R, C).ReadOnly Then
                            BoardBox.Text &= "r"
                        Else
                            BoardBox.Text &= "w"
                        End If
                    Else
                        BoardBox.Text &= "?"
                        If Cell(R, C).ReadOnly Then
                            BoardBox.Text &= "r"
                        Else
                            BoardBox.Text &= "w"
                        End If
                    End If
                Else
                    BoardBox.Text &= "?"
                    If Cell(R, C).ReadOnly Then
                        BoardBox.Text &= "r"
                    Else
                        BoardBox.Text &= "w"
                    End If
                End If
            Next
            BoardBox.Text &= ControlChars.NewLine
        Next

        BoardBox.Text &= Ticks.ToString
        If MenuPause.Text = "Resume" Then HideAllText()

    End Sub

    Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click, ButtonSave.Click

        ' The timer is stopped while the dialog is open so that time is not counted. It restarts
        ' afterward even if the user cancels, unless the game is paused.
        Timer.Enabled = False
        FillBoardBoxWithGameData()
        ' After the first successful save or open, saves go straight to FileName without a dialog.
        If Not FileName = "" Then
            'save game by existing file name
            BoardBox.SaveFile(FileName, RichTextBoxStreamType.PlainText)
        ElseIf DialogSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            'save game with new file name
            FileName = DialogSave.FileName
            BoardBox.SaveFile(FileName, RichTextBoxStreamType.PlainText)
        Else
            'user cancelled
        End If
        Timer.Enabled = MenuPause.Text = "Pause"

    End Sub

    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click


        Timer.Enabled = False
        ' Opens the dialog on the current file name, if there is one.
        If FileName <> "" Then DialogSave.FileName = FileName

        ' The save text is built before the dialog opens, so what gets written is the board as it
        ' stands at this moment.
        FillBoardBoxWithGameData()

        If DialogSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            'save game with new file name
            FileName = DialogSave.FileName
            BoardBox.SaveFile(FileName, RichTextBoxStreamType.PlainText)
        Else
            'user cancelled
        End If
        Timer.Enabled = MenuPause.Text = "Pause"

    End Sub

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click, ButtonOpen.Click

        'open a previously saved game... parse file to set game values

        Timer.Enabled = False
        Dim Index As Integer = 0
        Dim BoardText As String

        ' On cancel nothing changes except the timer, which resumes unless the game is paused.
        If DialogOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            BoardBox.LoadFile(DialogOpen.FileName, RichTextBoxStreamType.PlainText)

            BoardText = BoardBox.Text
            ' A file without the nine rows of nine pairs and the tick counter that
            ' FillBoardBoxWithGameData writes is refused before any cell changes.
            If Not (BoardText Like Replace(Space(9), " ", Replace(Space(9), " ", "[1-9?][rw]") & "?") & "*" _
                    AndAlso IsNumeric(BoardText.Substring(171))) Then
                MsgBox(DialogOpen.FileName & " is not a saved game!")
                Timer.Enabled = MenuPause.Text = "Pause"
                Exit Sub
            End If
            ' FileName changes only once the file has passed the check.
            FileName = DialogOpen.FileName

            For R As Integer = 0 To 8
                For C As Integer = 0 To 8
                    ' Only Text and ReadOnly are restored; each cell's Value keeps what it held
                    ' before the open.
                    Cell(R, C).Text = BoardText.Substring(Index, 1)
                    If Cell(R, C).Text = "?" Then Cell(R, C).Text = ""
                    Index += 1
                    'get all read only settings
                    If BoardText.Substring(Index, 1) = "r" Then
                        Cell(R, C).ReadOnly = True
                    Else
                        Cell(R, C).ReadOnly = False
                    End If
                    Index += 1
                    ' Skips the single line-break character after each row's ninth pair, so nine
                    ' rows of 19 characters leave Index at 171.
                    If C = 8 Then Index += 1
                Next
            Next

            ' Everything after the ninth row is the tick counter.
            Ticks = CInt(BoardText.Substring(Index))
            ' Marks the game as unpaused so that the last line restarts the timer.
            MenuPause.Text = "Pause"
        Else
            'user cancelled
        End If
        Timer.Enabled = MenuPause.Text = "Pause"
    End Sub

    ''' <summary>
    ''' For "Level 1" to "Level 9" the character at index 6 is the digit, and Asc minus 48 gives its
    ''' number: "Level 7" yields 55 - 48 = 7.
    ''' </summary>
    Private Sub MenuLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuLevel1.Click, MenuLevel2.Click, MenuLevel3.Click, MenuLevel4.Click, _
                    MenuLevel5.Click, MenuLevel6.Click, MenuLevel7.Click, MenuLevel8.Click, _
                    MenuLevel9.Click, MenuLevel10.Click, MenuLevel11.Click, MenuLevel12.Click, MenuLevel13.Click


        ' Two-digit levels are matched by their full text before the general case, because index 6
        ' of "Level 13" is '1'.
        If sender.Text = "Level 13" Then
            GameLevel = 13
        ElseIf sender.Text = "Level 12" Then
            GameLevel = 12
        ElseIf sender.Text = "Level 11" Then
            GameLevel = 11
        ElseIf sender.Text = "Level 10" Then
            GameLevel = 10
        Else
            GameLevel = Asc(sender.Text.SubString(6, 1)) - 48
        End If

        'custom setting all checks off
        MenuLevel1.Checked = False
        MenuLevel2.Checked = False
        MenuLevel3.Checked = False
        MenuLevel4.Checked = False
        MenuLevel5.Checked = False
        MenuLevel6.Checked = False
        MenuLevel7.Checked = False
        MenuLevel8.Checked = False
        MenuLevel9.Checked = False
        MenuLevel10.Checked = False
        MenuLevel11.Checked = False
        MenuLevel12.Checked = False
        MenuLevel13.Checked = False

        'and set the check on the selected menu option
        sender.Checked = True

        ' Choosing a level deals a new game straight away.
        MenuNew_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Blanks the Text of one random cell in each of the nine blocks and keeps Value. A cell that
    ''' is already blank may be picked again, so a pass can blank fewer than nine.
    ''' </summary>
    Public Sub HideCells()
        Dim Col, Row As Integer

        For I As Integer = 0 To 8
            Row = GetRandomNumber(0, 2)
            Col = GetRandomNumber(0, 2)
            Square(I, Row, Col).Text = ""
        Next

    End Sub

    ''' <summary>
    ''' Counts only empty Text as blank; a cell holding a non-digit character passes here, although
    ''' CheckSolution rejects it.
    ''' </summary>
    Private Sub MenuCheckBlanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCheckBlanks.Click
        Dim CB As Boolean = True

        For r As Integer = 0 To 8
            For c As Integer = 0 To 8
                If Cell(r, c).Text.Length = 0 Then CB = False
            Next
        Next

        If CB Then
            MsgBox("There are no Blank Cells!")
        Else
            MsgBox("There are Blanks Cells!  Try Again")
        End If
    End Sub

    Private Sub MenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbout.Click

        Dim abt As About = New About
        abt.ShowDialog()

    End Sub

    ''' <summary>
    ''' Each tick counts as one tenth of a second in the display.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        'increase time and show it.

        Dim Minutes, Seconds, TenthSeconds As String

        Ticks += 1

        ' Ticks 754 shows 01:15:4: 754\10\60 = 1 minute, 75 Mod 60 = 15 seconds, 754 Mod 10 = 4
        ' tenths; minutes beyond 99 show more digits.
        Minutes = CStr(Ticks \ 10 \ 60)
        Seconds = CStr((Ticks \ 10) Mod 60)
        TenthSeconds = CStr(Ticks Mod 10)

        ' Pads minutes and seconds to two digits; tenths stay one digit.
        If Minutes.Length = 1 Then Minutes = "0" & Minutes
        If Seconds.Length = 1 Then Seconds = "0" & Seconds

        StatusBar.Text = "Time >> " & Minutes & ":" & Seconds & ":" & TenthSeconds

    End Sub

    ''' <summary>
    ''' MenuPause.Text is the form's paused flag: Save, Save As, Open and Export read it to decide
    ''' whether to restart the timer, and both buttons and the menu item toggle this same state.
    ''' </summary>
    Private Sub MenuPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPause.Click, ButtonPause.Click, ButtonResume.Click

        If MenuPause.Text = "Pause" Then
            MenuPause.Text = "Resume"
            Timer.Enabled = False

            ' Texts are captured before hiding so that Resume restores them exactly; ReadOnly
            ' flags are left as they are.
            SetMemoryText()

            HideAllText()
            ButtonResume.Visible = True
            ButtonPause.Visible = False
        Else
            MenuPause.Text = "Pause"
            Timer.Enabled = True
            ShowAllMemoryText()
            ButtonResume.Visible = False
            ButtonPause.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' FreeValues is a list of "d, " entries three characters long, and each digit found in the row
    ''' removes its entry with Remove(index, 3). A row holding 3 and 7 turns "1, 2, 3, 4, 5, 6, 7,
    ''' 8, 9, " into "1, 2, 4, 5, 6, 8, 9, ". The IndexOf test skips digits already removed by an
    ''' earlier call or cell.
    ''' </summary>
    Public Function FreeValuesInRow(ByVal Row As Integer, ByVal FreeValues As String) As String

        Dim N As Integer = 1
        For N = 1 To 9
            For col As Integer = 0 To 8
                If Cell(Row, col).Text = N.ToString Then
                    If Not FreeValues.IndexOf(N.ToString) < 0 Then FreeValues = FreeValues.Remove(FreeValues.IndexOf(N.ToString), 3)
                End If
            Next
        Next
        Return FreeValues

    End Function

    ''' <summary>
    ''' Applies the same removal for the digits in board column Col; when chained after
    ''' FreeValuesInRow, many digits may already be gone.
    ''' </summary>
    Public Function FreeValuesInCol(ByVal Col As Integer, ByVal FreeValues As String) As String

        Dim N As Integer = 1

        For N = 1 To 9
            For Row As Integer = 0 To 8
                If Cell(Row, Col).Text = N.ToString Then
                    If Not FreeValues.IndexOf(N.ToString) < 0 Then FreeValues = FreeValues.Remove(FreeValues.IndexOf(N.ToString), 3)
                End If
            Next
        Next
        Return FreeValues

    End Function

    ''' <summary>
    ''' Applies the same removal over block S; once all nine digits are taken, the result is an
    ''' empty string.
    ''' </summary>
    Public Function FreeValuesInSquare(ByVal S As Integer, ByVal FreeValues As String) As String

        Dim N As Integer = 1
        For N = 1 To 9
            For Row As Integer = 0 To 2
                For Column As Integer = 0 To 2
                    If Square(S, Row, Column).Text = N.ToString Then
                        If Not FreeValues.IndexOf(N.ToString) < 0 Then FreeValues = FreeValues.Remove(FreeValues.IndexOf(N.ToString), 3)
                    End If
                Next
            Next
        Next
        Return FreeValues

    End Function

    Private Sub AnySquare_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The focused cell's own digit also counts, so a writeable cell that already holds a digit
        ' never lists that digit.
        Dim PossibleChoices As String = "1, 2, 3, 4, 5, 6, 7, 8, 9, "

        If sender.ReadOnly = True Then
            ' A clue's tooltip just repeats its digit, placed 32 pixels right of and 64 pixels
            ' below the cell's top-left corner.
            ToolTip1.Show(sender.Text, Me, sender.Left + 32, sender.Top + 64)
        Else
            PossibleChoices = FreeValuesInRow(GetSquareRow(sender), PossibleChoices)
            PossibleChoices = FreeValuesInCol(GetSquareCol(sender), PossibleChoices)
            PossibleChoices = FreeValuesInSquare(GetSquareNumber(sender), PossibleChoices)

            ' Drops the trailing ", ", so "4, 8, " becomes "4, 8"; an empty list has no comma and
            ' stays empty.
            If PossibleChoices.LastIndexOf(",") >= 0 Then PossibleChoices = PossibleChoices.Remove(PossibleChoices.LastIndexOf(","), 2)

            If MenuHints.Checked Then
                ToolTip1.Show(PossibleChoices, Me, sender.Left + 32, sender.Top + 64)
                ' Resets the count so that ToolTipTimer closes this hint five ticks after it
                ' opened.
                ToolTip1Counter = 0
                ToolTipTimer.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks the board after each key only while the clock runs, so not while paused and not again
    ''' after a win has stopped the timer.
    ''' </summary>
    Private Sub AnySquare_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Timer.Enabled = True Then
            If CheckSolution() Then
                Timer.Enabled = False
                MsgBox("Solution is Correct!")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the menu check and ToolTip1.Active equal; AnySquare_GotFocus shows candidate lists
    ''' only while the menu item is checked.
    ''' </summary>
    Private Sub MenuHints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHints.Click
        sender.Checked = Not sender.Checked
        ToolTip1.Active = sender.Checked
    End Sub

    Private Sub ToolTipTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolTipTimer.Tick
        ToolTip1Counter += 1
        If ToolTip1Counter = 5 Then
            ToolTip1Counter = 0
            ToolTipTimer.Enabled = False
            ToolTip1.Hide(Me)
        End If
    End Sub

    ''' <summary>
    ''' Blanks all cells, then SetReadOnlyCells finds no text and unlocks all 81, leaving an empty
    ''' board for entering a puzzle by hand; Value is kept.
    ''' </summary>
    Private Sub MenuEmptyBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEmptyBoard.Click
        HideAllText()
        SetReadOnlyCells()
    End Sub

    ''' <summary>
    ''' The display catches up at the next Timer tick.
    ''' </summary>
    Private Sub MenuResetTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuResetTimer.Click
        Ticks = 0
    End Sub

    ''' <summary>
    ''' Builds an HTML page of the board with nine cells per row; empty and non-digit cells are
    ''' written as a non-breaking space.
    ''' </summary>
    Private Sub MenuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExport.Click

        Dim HtmlCode As String = ""

        HtmlCode &= "<html><head><title>Created by CYVEDEX Sudoku v1.0</title><style> td { font-size: 18pt; }</style></head><body>"
        HtmlCode &= "<table cellpadding='0' cellspacing='0' align='center' style='border: 1px solid black;' width='470' height='470'>"

        'html code to create square matrix
        For R As Integer = 0 To 8
            HtmlCode &= "<tr>"
            For C As Integer = 0 To 8
                If Cell(R, C).Text.Length <> 0 Then
                    If Asc(Cell(R, C).Text) >= 49 And Asc(Cell(R, C).Text) <= 57 Then
                        HtmlCode &= "<td style='border: 1px solid black;' width='50' align='center'>"
                        HtmlCode &= Cell(R, C).Text
                        HtmlCode &= "</td>"
                    Else
                        HtmlCode &= "<td style='border: 1px solid black;' width='50' align='center'>"
                        HtmlCode &= "&nbsp;"
                        HtmlCode &= "</td>"
                    End If
                Else
                    HtmlCode &= "<td style='border: 1px solid black;' width='50' align='center'>"
                    HtmlCode &= "&nbsp;"
                    HtmlCode &= "</td>"
                End If
                'vertical divider / breaker - html code
                If R = 0 And (C = 2 Or C = 5) Then
                    HtmlCode &= "<td width='10' rowspan='11' style='border: none;' bgcolor='black' align='center'>"
                    HtmlCode &= "&nbsp;"
                    HtmlCode &= "</td>"
                End If
            Next
            HtmlCode &= "</tr>"

            'horizontal divider / breaker - html code
            If R = 2 Or R = 5 Then
                HtmlCode &= "<tr><td height='10' colspan='11' style='border: none; font-size: 8pt;' bgcolor='black' align='center'>"
                HtmlCode &= "&nbsp;"
                HtmlCode &= "</td></tr>"
            End If

        Next

        HtmlCode &= "</table>"
        HtmlCode &= "<p align='center'>Sudoku Board Created by CYVEDEX Sudoku version 1.0" _
                                & "<br>by Sam Carter, <a href='mailto:sam.carter@mail.example'>" _
                                & "sam.carter@mail.example</a><br><a href='http://www.puzzlemedia.example'>" _
                                & "http://www.puzzlemedia.example</a></p>"
        HtmlCode &= "</body></html>"

        ' The clock stops while the dialog is open.
        Timer.Enabled = False
        If DialogExport.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' BoardBox is reused as the writer, so it holds the HTML afterward; saving refills it
            ' through FillBoardBoxWithGameData before writing.
            BoardBox.Text = HtmlCode
            BoardBox.SaveFile(DialogExport.FileName, RichTextBoxStreamType.PlainText)
        Else
            'user cancelled
        End If
        Timer.Enabled = MenuPause.Text = "Pause"

    End Sub

    ''' <summary>
    ''' Hints are shown at a fixed point, so they are closed whenever the form moves.
    ''' </summary>
    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ToolTip1.Hide(Me)
    End Sub

    ''' <summary>
    ''' Selecting the text lets a key replace the single character that MaxLength 1 would otherwise
    ''' block.
    ''' </summary>
    Private Sub AnySquare_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Blanks the player's cells and leaves clues; the solvers call it through Invoke at the start
    ''' of every attempt.
    ''' </summary>
    Public Sub ClearAllWriteable()
        For S As Integer = 0 To 8
            For R As Integer = 0 To 2
                For C As Integer = 0 To 2
                    'do not hide clues
                    If Not Square(S, R, C).ReadOnly Then Square(S, R, C).Text = ""
                Next
            Next
        Next
    End Sub

    Private Sub MenuClearAllWriteable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClearAllWriteable.Click
        ClearAllWriteable()
    End Sub

    ''' <summary>
    ''' Guesses a random digit for every writeable cell and then checks the whole board, repeating
    ''' until CheckSolution passes, with no limit on the number of passes.
    ''' </summary>
    Public Sub RandomAnyValuesAlgorithm()

        ' Turns off the cross-thread check so this worker thread can read the cell controls
        ' directly. It writes to them, and shows its message, through Invoke on the UI thread.
        CheckForIllegalCrossThreadCalls = False

        ' Cells are disabled for the run so the player cannot type while the solver writes.
        Invoke(New MethodInvoker(AddressOf DisableAllCells))
        Dim RandomNumber As Random = New Random
        Iterations = 0

        Do
            For S As Integer = 0 To 8
                For Row As Integer = 0 To 2
                    ' Random.Next(1, 10) yields 1 to 9, and the lambda's assignment turns the
                    ' Integer into text.
                    For Column As Integer = 0 To 2
                        'see if the cell is writeable
                        If Not Square(S, Row, Column).ReadOnly Then _
                            Invoke(New Action(Of Sudokin, Integer)(Sub(Target, Digit) Target.Text = Digit), Square(S, Row, Column), RandomNumber.Next(1, 10))
                        ' Iterations rises for every cell visited, read-only ones included, so
                        ' each pass adds 81.
                        Iterations += 1
                    Next
                Next
            Next
        Loop Until CheckSolution()

        ' Reached only when the board passes; an aborted run never gets here, so MenuAbort_Click
        ' re-enables the cells itself.
        Invoke(New MethodInvoker(AddressOf EnableAllCells))

        Invoke(New MethodInvoker(Sub() MsgBox("Solver Iterations: " & Iterations)))

    End Sub

    ''' <summary>
    ''' Fills the writeable cells block by block in a shuffled block order, giving each cell a
    ''' random digit that is still free in its row, column and block given what is filled so far.
    ''' When a cell has no free digit the pass stops; the loop then clears the player's cells,
    ''' reshuffles and starts over until CheckSolution passes.
    ''' </summary>
    Public Sub RAVB3x3SiROAlgorithm()

        Dim FreeValues As String
        Dim R As Integer
        Dim C As Integer
        Dim RandomSquare As Integer

        CheckForIllegalCrossThreadCalls = False

        Invoke(New MethodInvoker(AddressOf DisableAllCells))
        Iterations = 0
        Dim RandomNumber As Random = New Random()

        Dim RandomSquareArray(9) As Integer

        'set random square array numbers in order 0 to 8
        For R = 0 To 8
            RandomSquareArray(R) = R
        Next
        'shuffle the numbers around for a random order
        Do
            ' Each step swaps position S with the position named by a random entry. The array is
            ' always a permutation of 0 to 8, so every entry is a valid index and it stays a
            ' permutation; the order carries over and is shuffled again on each pass.
            For S As Integer = 0 To 8
                'generate a random number between 0 and 8
                RandomSquare = RandomSquareArray(RandomNumber.Next(0, 9))
                'swap values in Square Arrays(a random positive, 0-8, with index
                C = RandomSquareArray(S)
                RandomSquareArray(S) = RandomSquareArray(RandomSquare)
                RandomSquareArray(RandomSquare) = C
            Next
            'clear all writeable cells
            Invoke(New MethodInvoker(AddressOf ClearAllWriteable))

            For S As Integer = 0 To 8
                For Row As Integer = 0 To 2
                    For Column As Integer = 0 To 2
                        ' 1 - reset a random square
                        ' 2 - loop through the square, fill cells with possible values
                        '     based on row, col, and square; found free values
                        ' 3 - generate random number based on free values
                        ' 4 - legalize any blank squares...

                        If Not (Square(RandomSquareArray(S), Row, Column).ReadOnly) Then

                            FreeValues = "1, 2, 3, 4, 5, 6, 7, 8, 9, " 'this is used to generate mostly unique numbers
                            ' Narrowing runs through the row, then the column, then the block. If
                            ' the row shows 1 and 4, the column 4 and 9, and the block 2, the list
                            ' left is 3, 5, 6, 7, 8.
                            FreeValues = FreeValuesInRow(GetSquareRow(Square(RandomSquareArray(S), Row, Column)), FreeValues)
                            FreeValues = FreeValuesInCol(GetSquareCol(Square(RandomSquareArray(S), Row, Column)), FreeValues)
                            FreeValues = FreeValuesInSquare(RandomSquareArray(S), FreeValues)

                            'test if Free Values = "" if it does, escape both loops.

                            If FreeValues = "" Then GoTo Outside
                            ' Draws until the digit appears in the list, which ends because the
                            ' list is not empty here; a single digit cannot match the ", "
                            ' separators.
                            Do
                                'get a number between 1 and 9
                                C = RandomNumber.Next(1, 10)
                                'test if a free value exist; else get another number.
                            Loop Until FreeValues.IndexOf(C.ToString) <> -1
                            ' Written through Invoke so that the UI thread sets the text; the next
                            ' cell's free-value scan then sees it.
                            Invoke(New Action(Of Sudokin, Integer)(Sub(Target, Digit) Target.Text = Digit), Square(RandomSquareArray(S), Row, Column), C)
                        End If
                        ' A pass cut short by GoTo stops counting at the cell that had no free
                        ' digit.
                        Iterations += 1
                    Next
                Next

            Next
' The label sits just before the loop test. A stuck pass leaves at least its current cell blank,
' so CheckSolution fails and a new pass begins.
Outside:
            'until random numbers fills board and validates
        Loop Until CheckSolution()

        Invoke(New MethodInvoker(AddressOf EnableAllCells))

        Invoke(New MethodInvoker(Sub() MsgBox("Solver Iterations: " & Iterations)))

    End Sub

    ''' <summary>
    ''' Uses the same free-digit filling as RAVB3x3SiROAlgorithm, but visits blocks 0 to 8 in fixed
    ''' order with no shuffle; a stuck pass restarts from a cleared board.
    ''' </summary>
    Public Sub RAVB3x3SiSOAlgorithm()

        Dim FreeValues As String
        Dim C As Integer

        CheckForIllegalCrossThreadCalls = False
        Invoke(New MethodInvoker(AddressOf DisableAllCells))
        Iterations = 0
        Dim randomNumber As Random = New Random()

        Do

            'clear all writeable cells
            Invoke(New MethodInvoker(AddressOf ClearAllWriteable))


            For S As Integer = 0 To 8
                For Row As Integer = 0 To 2
                    For Column As Integer = 0 To 2

                        ' 1 - reset a random square
                        ' 2 - loop through the square, fill cells with possible values
                        '     based on row, col, and square; found free values
                        ' 3 - generate random number based on free values
                        ' 4 - legalize any blank squares...

                        If Not (Square(S, Row, Column).ReadOnly) Then

                            FreeValues = "1, 2, 3, 4, 5, 6, 7, 8, 9, " 'this is used to generate mostly unique numbers
                            FreeValues = FreeValuesInRow(GetSquareRow(Square(S, Row, Column)), FreeValues)
                            FreeValues = FreeValuesInCol(GetSquareCol(Square(S, Row, Column)), FreeValues)
                            FreeValues = FreeValuesInSquare(S, FreeValues)

                            'test if Free Values = "" if it does, escape both loops.

                            If FreeValues = "" Then GoTo Outside
                            Do
                                'get a number between 1 and 9
                                C = randomNumber.Next(1, 10)
                                'test if a free value exist; else get another number.
                            Loop Until FreeValues.IndexOf(C.ToString) <> -1
                            Invoke(New Action(Of Sudokin, Integer)(Sub(Target, Digit) Target.Text = Digit), Square(S, Row, Column), C)
                        End If

                        Iterations += 1

                    Next
                Next

            Next


' A stuck pass leaves its current cell blank, so the test fails and the board is cleared and
' refilled.
Outside:
        Loop Until CheckSolution()

        Invoke(New MethodInvoker(AddressOf EnableAllCells))

        Invoke(New MethodInvoker(Sub() MsgBox("Solver Iterations: " & Iterations)))

    End Sub

    ''' <summary>
    ''' The solvers call this through Invoke before they start writing, so the player cannot edit
    ''' during a run.
    ''' </summary>
    Public Sub DisableAllCells()
        'disable all cells with out changing readonly cells.
        For S As Integer = 0 To 8
            For Row As Integer = 0 To 2
                For Column As Integer = 0 To 2
                    Square(S, Row, Column).Enabled = False
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Called at the end of a solver run and by MenuAbort_Click, since an aborted thread skips its
    ''' own call.
    ''' </summary>
    Public Sub EnableAllCells()
        'enable all cells with out changing readonly cells.
        For S As Integer = 0 To 8
            For Row As Integer = 0 To 2
                For Column As Integer = 0 To 2
                    Square(S, Row, Column).Enabled = True
                Next
            Next
        Next
    End Sub

    Private Sub MenuRandomAnyValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSolveRAnyV.Click

        ' The solver runs off the UI thread so the form keeps responding. A new solver aborts the
        ' one before it, so SolverThread holds the only one that runs, and Abort and Dispose reach it.
        If Not SolverThread Is Nothing Then SolverThread.Abort()
        SolverThread = New Threading.Thread(AddressOf RandomAnyValuesAlgorithm)
        SolverThread.Start()
    End Sub

    ''' <summary>
    ''' Aborting leaves the board partly filled, as the solver left it, and the count shown is
    ''' whatever Iterations had reached.
    ''' </summary>
    Private Sub MenuAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAbort.Click
        'on solver procedures abort...
        If Not SolverThread Is Nothing Then SolverThread.Abort()
        EnableAllCells()
        MsgBox("Solver Iterations: " & Iterations)

    End Sub

    ''' <summary>
    ''' Uses the same single-solver handoff as MenuRandomAnyValues_Click, here for the
    ''' shuffled-block solver.
    ''' </summary>
    Private Sub MenuSolverRAVB3x3SiRO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSolverRAVB3x3SiRO.Click

        If Not SolverThread Is Nothing Then SolverThread.Abort()
        SolverThread = New Threading.Thread(AddressOf RAVB3x3SiROAlgorithm)
        SolverThread.Start()
    End Sub
    ''' <summary>
    ''' Uses the same handoff for the fixed-order block solver.
    ''' </summary>
    Private Sub MenuSolverRAVB3x3SiSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSolverRAVB3x3SiSO.Click

        If Not SolverThread Is Nothing Then SolverThread.Abort()
        SolverThread = New Threading.Thread(AddressOf RAVB3x3SiSOAlgorithm)
        SolverThread.Start()
    End Sub

End Class
