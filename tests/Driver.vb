Imports System.Reflection
Imports System.Text.RegularExpressions
Imports TalteNo

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as a user does: shows it, clicks its menu items, answers each modal window with its
''' accept button (as Enter does) and reads the board back.
''' </summary>
Module Driver

    ''' <summary>
    ''' The grid that Restore Default Board shows, one line a row.
    ''' </summary>
    Public Const DefaultGrid As String = "123456789" & vbLf & "456789123" & vbLf & "789123456" & vbLf & "564312897" & vbLf & "897645231" & vbLf & "231978564" & vbLf & "972534618" & vbLf & "315867942" & vbLf & "648291375" & vbLf

    Private ReadOnly MessageText As FieldInfo = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic).GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)

    Function Started() As Form1
        Dim Game As New Form1
        Game.Show()
        Application.DoEvents()
        Return Game
    End Function

    ''' <summary>
    ''' Runs the step, answers every modal window it opens and returns what each said: a message
    ''' box's text, else the window's title. Waits up to 60 s for Count windows to be answered and
    ''' closed, so that a solver on its worker thread can finish. The watch runs on a thread of its
    ''' own while this thread pumps Form1's messages.
    ''' </summary>
    Function Answered(ByVal StepToRun As Action, Optional ByVal Count As Integer = 1) As List(Of String)
        Dim Said As New List(Of String)
        Dim Seen As New Dictionary(Of Form, Date)
        Dim Done As Boolean = False
        Dim Watch As New Threading.Thread(
            Sub()
                While Not Done
                    Threading.Thread.Sleep(50)
                    SyncLock Seen
                        Try
                            For Each W As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                If W.Modal AndAlso W.AcceptButton IsNot Nothing AndAlso W.Visible Then
                                    If Not Seen.ContainsKey(W) Then
                                        Seen(W) = Now
                                        Said.Add(If(W.GetType() Is MessageText.DeclaringType, MessageText.GetValue(W), W.Text))
                                        W.BeginInvoke(New MethodInvoker(AddressOf W.AcceptButton.PerformClick))
                                    ElseIf Now > Seen(W).AddSeconds(5) Then
                                        ' The accept button did not close it: say so, and close it so the step ends.
                                        Seen(W) = Now
                                        Said.Add("Left open: " & W.Text)
                                        W.BeginInvoke(New MethodInvoker(AddressOf W.Close))
                                    End If
                                End If
                            Next
                        Catch Changing As InvalidOperationException
                            ' A window was opening or closing meanwhile: look again next round.
                        End Try
                    End SyncLock
                End While
            End Sub)
        Watch.Start()
        StepToRun()
        Dim Deadline As Date = Now.AddSeconds(60)
        Do While Now < Deadline
            SyncLock Seen
                If Said.Count >= Count AndAlso Not Seen.Keys.Any(Function(W) W.Visible) Then Exit Do
            End SyncLock
            Pump(10)
        Loop
        Done = True
        Watch.Join()
        Return Said
    End Function

    ''' <summary>
    ''' Writes the .sdu text of a grid (digits as clues, "." as writeable blanks) and a clock count,
    ''' then opens it through File > Open.
    ''' </summary>
    Sub OpenGame(ByVal Game As Form1, ByVal Grid As String, ByVal Count As Integer)
        Dim Path As String = TempFile(".sdu")
        IO.File.WriteAllText(Path, Regex.Replace(Grid, "\d", "$0r").Replace(".", "?w") & Count)
        Game.DialogOpen.FileName = Path
        Answered(AddressOf Game.MenuOpen.PerformClick)
    End Sub

    ''' <summary>
    ''' Handles Form1's messages for a while, as its message loop does: a solver writes its cells
    ''' through them.
    ''' </summary>
    Sub Pump(ByVal Milliseconds As Integer)
        Dim Deadline As Date = Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While Now < Deadline
    End Sub

    Function Cells(ByVal Game As Form1) As Form1.Sudokin(,)
        Dim Board(8, 8) As Form1.Sudokin
        For Each Cell As Form1.Sudokin In Game.Controls.OfType(Of Form1.Sudokin)()
            Board(Game.GetSquareRow(Cell), Game.GetSquareCol(Cell)) = Cell
        Next
        Return Board
    End Function

    ''' <summary>
    ''' The board as nine lines of what the cells show, "." for a blank.
    ''' </summary>
    Function Shown(ByVal Game As Form1) As String
        Dim Board As Form1.Sudokin(,) = Cells(Game)
        Dim Text As String = ""
        For R As Integer = 0 To 8
            For C As Integer = 0 To 8
                Text &= If(Board(R, C).Text = "", ".", Board(R, C).Text)
            Next
            Text &= vbLf
        Next
        Return Text
    End Function

    Function Blanks(ByVal Game As Form1) As Integer
        Return Shown(Game).Count(Function(Ch) Ch = "."c)
    End Function

    ''' <summary>
    ''' True when a digit shows twice in a row, a column or a 3x3 square.
    ''' </summary>
    Function Repeats(ByVal Game As Form1) As Boolean
        Dim Lines As String() = Shown(Game).Split(vbLf)
        For Unit As Integer = 0 To 8
            Dim Row As String = "", Col As String = "", Square As String = ""
            For I As Integer = 0 To 8
                Row &= Lines(Unit)(I)
                Col &= Lines(I)(Unit)
                Square &= Lines((Unit \ 3) * 3 + I \ 3)((Unit Mod 3) * 3 + I Mod 3)
            Next
            For Each Group As String In {Row, Col, Square}
                Dim Digits As String = Group.Replace(".", "")
                If Digits.Distinct().Count() <> Digits.Length Then Return True
            Next
        Next
        Return False
    End Function

    Function PrivateField(ByVal Game As Form1, ByVal Name As String) As Object
        Return GetType(Form1).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Game)
    End Function

    ''' <summary>
    ''' Raises an event of a control or timer through its protected On method, as Windows Forms does
    ''' when a key is released or a timer's interval passes.
    ''' </summary>
    Sub Raise(ByVal Target As Object, ByVal OnMethod As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(OnMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    Function TempFile(ByVal Extension As String) As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & Extension)
    End Function

End Module

''' <summary>
''' Starts Form1 for each test and disposes of it afterwards.
''' </summary>
Public MustInherit Class GameTest
    Implements IDisposable

    Protected ReadOnly Game As Form1 = Started()

    Public Sub Dispose() Implements IDisposable.Dispose
        Game.Dispose()
    End Sub

End Class
