' Drives the real Form1 as the program shows it. The free edition hides the Pro group; the Pro
' tests set its hidden controls themselves. Message boxes and dialogs are closed by a timer.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own shown Form1 and starts
''' with no output folder; the assembly attribute above keeps the tests serial, because they all
''' share that folder and the application's open forms.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New SudoKuToImages.Form1()
    ''' <summary>
    ''' The tests expect games under a subfolder named after the level, for example
    ''' output\Easy\game_8.jpg.
    ''' </summary>
    Private ReadOnly outputRoot As String = Path.Combine(Application.StartupPath, "output")

    Public Sub New()
        ' Recursive delete before Show, so files left by an earlier run neither shift the
        ' numbering nor create the folder that the Error tests expect to be absent.
        If Directory.Exists(outputRoot) Then Directory.Delete(outputRoot, True)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        If Directory.Exists(outputRoot) Then Directory.Delete(outputRoot, True)
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        ' Searching all children reaches controls nested in group boxes; if no control has the
        ' name, indexing the empty result throws.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Function CallPrivate(name As String, ParamArray args As Object()) As Object
        ' Private instance methods are reached by reflection; the args must match the parameters
        ' in count and type, and an array passed in args is the same object the method changes.
        Return GetType(SudoKuToImages.Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Function

    ''' <summary>Runs action, closes each dialog that opens over the form and returns them.</summary>
    Private Function CloseDialogs(action As Action) As List(Of Form)
        Dim closed As New List(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        ' The Windows Forms timer ticks on the UI thread, so it keeps running inside a modal
        ' dialog's message loop; each tick closes and records the first open form that is not the
        ' main form, and Exit For stops the enumeration once Close has changed OpenForms.
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open IsNot form Then closed.Add(open) : open.Close() : Exit For
                                   Next
                               End Sub
        timer.Start()
        action()
        ' After action returns, messages are pumped until one dialog has been closed or 60 seconds
        ' pass; on timeout the list is empty and Single in Create throws.
        Dim deadline = DateTime.Now.AddSeconds(60)
        While closed.Count = 0 AndAlso DateTime.Now < deadline
            Application.DoEvents()
        End While
        Application.DoEvents()
        timer.Stop()
        Return closed
    End Function

    Private Function Create(games As String) As String
        Find(Of TextBox)("txtGames").Text = games
        ' Exactly one dialog must appear, and its caption ("Success" or "Error") is the result.
        Return CloseDialogs(Sub() Find(Of Button)("cmdCreateBulk").PerformClick()).Single().Text
    End Function

    <Fact>
    Public Sub StartShowsFreeEditionDefaults()
        Assert.Equal("Mass Brain Games Generator 1.6", form.Text)
        Assert.False(Find(Of GroupBox)("groupPro").Visible)
        Assert.Equal("Easy", Find(Of ComboBox)("cboLevel").Text)
        Assert.Equal("9x9", Find(Of ComboBox)("cboGridSize").Text)
        Assert.Equal("Numbers", Find(Of ComboBox)("cboContent").Text)
        Assert.Equal("Max. 100 Per Run.", Find(Of Label)("lblMax").Text)
    End Sub

    <Fact>
    Public Sub CreateWritesGamesAndSolutionsNumberedOn()
        Dim easy = Path.Combine(outputRoot, "Easy")
        Directory.CreateDirectory(easy)
        ' Empty game_7 files make the form continue at 8; two games then give 8 and 9, and 2
        ' seeded plus 4 new files make the 6 counted below.
        File.WriteAllText(Path.Combine(easy, "game_7.jpg"), "")
        File.WriteAllText(Path.Combine(easy, "game_solution_7.jpg"), "")

        Assert.Equal("Success", Create("2"))
        For Each name In {"game_8", "game_solution_8", "game_9", "game_solution_9"}
            Assert.True(New FileInfo(Path.Combine(easy, name & ".jpg")).Length > 0, name)
        Next
        Assert.Equal(6, Directory.GetFiles(easy).Length)

        ' A folder in the way of game_10.jpg fails that game: the run stops and skips no number.
        Directory.CreateDirectory(Path.Combine(easy, "game_10.jpg"))
        ' The caption is not checked; only the absence of game_11 is asserted.
        Create("2")
        Assert.False(File.Exists(Path.Combine(easy, "game_11.jpg")))
    End Sub

    ''' <summary>A Random that waits 1 ms a draw, so a board takes far longer than 100 ms.</summary>
    Private Class SlowRandom
        Inherits Random
        ''' <summary>
        ''' Only this overload is slowed; other Random members keep their normal speed.
        ''' </summary>
        Public Overrides Function [Next](maxValue As Integer) As Integer
            Threading.Thread.Sleep(1)
            Return MyBase.Next(maxValue)
        End Function
    End Class

    <Fact>
    Public Sub GenerationPastTheTimeoutIsCancelledAndSavesNothing()
        ' Replaces the form's private rng field so every draw through Next(maxValue) costs at
        ' least 1 ms.
        GetType(SudoKuToImages.Form1).GetField("rng", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, New SlowRandom())
        Directory.CreateDirectory(outputRoot)
        ' The test relies on the last argument, 100, being the time limit that SlowRandom
        ' overruns; game 1 would have been written as game_1.jpg.
        Dim finished = CType(CallPrivate("GenerateSudokuWithTimeout", 9, "Numbers", "Easy", outputRoot, 1, 100), Task(Of Boolean))
        ' Polling with DoEvents rather than blocking keeps the UI thread free for any continuation
        ' the task posts back to it.
        While Not finished.IsCompleted
            Application.DoEvents()
        End While
        Assert.False(finished.Result)
        Assert.False(File.Exists(Path.Combine(outputRoot, "game_1.jpg")))
    End Sub

    <Fact>
    Public Sub CreateRefusesEmptyInvalidAndTooManyGames()
        ' Empty, non-numeric, zero, and one above the free limit of 100.
        For Each games In {"", "abc", "0", "101"}
            Assert.Equal("Error", Create(games))
        Next
        ' No folder at all, so each input is refused before any output is made.
        Assert.False(Directory.Exists(outputRoot))
    End Sub

    <Fact>
    Public Sub ProLevelFillsBoardSizesAndNamesTheFolder()
        Dim level = Find(Of ComboBox)("cboLevel")
        Dim sizes = Find(Of ComboBox)("cboGridSize")
        level.SelectedItem = "Evil"
        ' Evil offers only 16x16; going back to Easy refills the three smaller sizes and reselects
        ' 9x9.
        Assert.Equal({"16x16"}, sizes.Items.Cast(Of String)())
        level.SelectedItem = "Easy"
        Assert.Equal({"4x4", "6x6", "9x9"}, sizes.Items.Cast(Of String)())
        Assert.Equal("9x9", sizes.Text)

        level.SelectedItem = "Hard"
        ' A Pro level names the subfolder, and numbering starts at 1 in an empty folder.
        Assert.Equal("Success", Create("1"))
        Assert.True(File.Exists(Path.Combine(outputRoot, "Hard", "game_1.jpg")))
        Assert.True(File.Exists(Path.Combine(outputRoot, "Hard", "game_solution_1.jpg")))
    End Sub

    <Fact>
    Public Sub ProSixteenBoardAllowsThreeGamesPerRun()
        Find(Of ComboBox)("cboLevel").SelectedItem = "Medium"
        Find(Of ComboBox)("cboGridSize").SelectedItem = "16x16"
        ' Choosing 16x16 lowers the limit and the count box to 3, so 4 is refused before any
        ' folder is created.
        Assert.Equal("Max. 3 Per Run.", Find(Of Label)("lblMax").Text)
        Assert.Equal("3", Find(Of TextBox)("txtGames").Text)
        Assert.Equal("Error", Create("4"))
        Assert.False(Directory.Exists(outputRoot))
    End Sub

    <Fact>
    Public Sub ProLettersFillTheBoardWithAToI()
        Dim content = Find(Of ComboBox)("cboContent")
        content.SelectedItem = "Letters"
        Dim board = CType(CallPrivate("GenerateSudoku", 9, content.SelectedItem.ToString()), String(,))
        ' The distinct cell values, sorted and joined, must be exactly A to I, so no digits or
        ' blanks remain on a full board.
        Assert.Equal("ABCDEFGHI", String.Concat(board.Cast(Of String)().Distinct().OrderBy(Function(v) v)))
    End Sub

    <Fact>
    Public Sub ProLearnMoreOpensHelp()
        Dim link = Find(Of LinkLabel)("LinkLabel1")
        ' The protected OnLinkClicked raises LinkClicked without a mouse click.
        Dim onLinkClicked = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim dialogs = CloseDialogs(Sub() onLinkClicked.Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))}))
        Assert.IsType(Of SudoKuToImages.frmHelp)(dialogs.Single())
    End Sub

    <Fact>
    Public Sub OpenOutputFolderCreatesItAndKeepsRunning()
        ' The constructor deleted the output folder, so the click must create it without closing
        ' the form.
        Find(Of Button)("Button1").PerformClick()
        Assert.True(Directory.Exists(outputRoot))
        Assert.False(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub GeneratedBoardHoldsEachValueOncePerRowColumnAndBox()
        Dim board = CType(CallPrivate("GenerateSudoku", 9, "Numbers"), String(,))
        Dim expected = "123456789"
        For i = 0 To 8
            ' i serves as row, column and box index; box 5, for example, covers rows 3 to 5 and
            ' columns 6 to 8, with cell k at offset (k \ 3, k Mod 3).
            Dim r = i, boxRow = 3 * (i \ 3), boxCol = 3 * (i Mod 3)
            Dim row = Enumerable.Range(0, 9).Select(Function(c) board(r, c))
            Dim col = Enumerable.Range(0, 9).Select(Function(c) board(c, r))
            Dim box = Enumerable.Range(0, 9).Select(Function(k) board(boxRow + k \ 3, boxCol + k Mod 3))
            For Each cells In {row, col, box}
                ' Each digit once means the sorted cells join to exactly 123456789.
                Assert.Equal(expected, String.Concat(cells.OrderBy(Function(v) v)))
            Next
        Next
    End Sub

    <Fact>
    Public Sub RemoveNumbersBlanksTheLevelsShare()
        Dim board = CType(CallPrivate("GenerateSudoku", 9, "Numbers"), String(,))
        Dim args As Object() = {board, "Easy", 9, "Numbers"}
        CallPrivate("RemoveNumbers", args)
        ' Easy blanks 32 of the 81 cells with empty strings, read back through args(0) after the
        ' call.
        Assert.Equal(32, CType(args(0), String(,)).Cast(Of String)().Count(Function(v) v = ""))
    End Sub
End Class
