' Generates batches of Sudoku-style puzzles as JPEG image pairs from the choices on this form. A
' click on cmdCreateBulk checks the requested count, then awaits GenerateSudokuWithTimeout once
' per game. On a worker task, that method fills a complete grid by randomized backtracking through
' GenerateSudoku, FillSudoku, GetValues, Shuffle and IsValid. It then keeps a copy as the
' solution, blanks cells with RemoveNumbers and draws both grids with CreateSudokuImage. The
' generationToken field is set for each game before its task starts and is checked at every
' FillSudoku step, so a timeout can stop a long search. File numbers continue from the highest
' game_N already in the level's folder.
Imports System.IO
Imports System.Drawing.Imaging

Public Class Form1
    ' Declare and initialize the Random object at the class level
    Private rng As New Random(DateTime.Now.Millisecond + CInt(DateTime.Now.Ticks Mod Integer.MaxValue))
    ' The token of the game being generated; FillSudoku stops when its timeout cancels it.
    Private generationToken As System.Threading.CancellationToken


    ''' <summary>
    ''' Rebuilds the grid-size choices for the chosen level and preselects one; the assignment to
    ''' SelectedIndex comes after the items are added, so the index exists.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim selectedLevel As String = cboLevel.SelectedItem.ToString()
        cboGridSize.Items.Clear()

        Select Case selectedLevel
            Case "Easy"
                cboGridSize.Items.Add("4x4")
                cboGridSize.Items.Add("9x9")
                cboGridSize.SelectedIndex = 1 ' Default to 9x9
            Case "Medium"
                cboGridSize.Items.Add("9x9")
                cboGridSize.Items.Add("16x16")
                cboGridSize.SelectedIndex = 0 ' Default to 9x9
            Case "Hard"
                cboGridSize.Items.Add("9x9")
                cboGridSize.Items.Add("16x16")
                cboGridSize.SelectedIndex = 0 ' Default to 9x9
            Case "Evil"
                cboGridSize.Items.Add("16x16")
                cboGridSize.SelectedIndex = 0 ' Default to 16x16
        End Select
    End Sub

    ''' <summary>
    ''' The title is the app name plus the version, with " Pro" appended only when blnProVersion is
    ''' True.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '**************** MODIFY THESE HERE ONLY!!! ******************
        Dim blnProVersion As Boolean = False
        Dim strAppName As String = "Mass Brain Games Generator"


        Dim strAppVersion As String = "1.6"
        '******************************

        If strAppName = "" Then
            strAppName = "Mass Brain Games Generator"
        End If


        If blnProVersion = True Then
                Me.Text = strAppName & " " & strAppVersion & " Pro"
                groupPro.Visible = True
            Else
                Me.Text = strAppName & " " & strAppVersion
                groupPro.Visible = False
                ' Without the Pro group, the buttons move up to sit 80 pixels below lblInfo, and
                ' the form shrinks to end 80 pixels below them, closing the space the hidden group
                ' leaves.
                cmdCreateBulk.Top = lblInfo.Top + 80
                Button1.Top = cmdCreateBulk.Top
                Me.Height = cmdCreateBulk.Top + cmdCreateBulk.Height + 80
            End If


        lblAppName.Text = strAppName
        cboLevel.Items.Add("Easy")
        cboLevel.Items.Add("Medium")
        cboLevel.Items.Add("Hard")
        cboLevel.Items.Add("Evil")

        ' Set default selection if there are items
        If cboLevel.Items.Count > 0 Then
            ' Selecting the first level raises cboLevel_SelectedIndexChanged_1, which fills
            ' cboGridSize, so a grid size is already chosen before any click.
            cboLevel.SelectedIndex = 0
        End If


        cboContent.Items.Add("Numbers")
        cboContent.Items.Add("Letters")
        ' Numbers is the default; GetValues treats any content other than Letters as digits.
        cboContent.SelectedIndex = 0
    End Sub

    ' Function to remove numbers based on difficulty and its corresponding percentage
    Private Sub RemoveNumbers(ByRef sudoku As String(,), difficulty As String, gridSize As Integer, contentType As String)
        Dim rng As New Random()
        Dim numberOfBlanks As Integer

        ' The blank count is a share of all cells, rounded by CInt to the nearest integer: 9x9
        ' Easy gives 81 × 0.4 = 32.4, so 32 blanks; 16x16 Evil gives 256 × 0.7 = 179.2, so 179.
        ' Unknown levels fall back to half.
        Select Case difficulty
            Case "Easy"
                numberOfBlanks = CInt(gridSize * gridSize * 0.4) ' 40% blanks
            Case "Medium"
                numberOfBlanks = CInt(gridSize * gridSize * 0.5) ' 50% blanks
            Case "Hard"
                numberOfBlanks = CInt(gridSize * gridSize * 0.6) ' 60% blanks
            Case "Evil"
                numberOfBlanks = CInt(gridSize * gridSize * 0.7) ' 70% blanks
            Case Else
                numberOfBlanks = CInt(gridSize * gridSize * 0.5) ' Default to 50% blanks
        End Select

        ' Remove numbers from the board to create the puzzle
        For i As Integer = 1 To numberOfBlanks
            Dim row As Integer
            Dim col As Integer
            ' Redraws until it lands on a filled cell, so each pass empties a different cell and
            ' exactly numberOfBlanks cells end up blank; the loop can end because every share is
            ' below the full cell count.
            Do
                row = rng.Next(0, gridSize)
                col = rng.Next(0, gridSize)
            Loop While String.IsNullOrEmpty(sudoku(row, col)) ' Ensure we remove only a filled cell

            sudoku(row, col) = ""
        Next
    End Sub


    ''' <summary>
    ''' Returns one more than the largest N among files named game_N in the folder, or 1 when there
    ''' are none.
    ''' </summary>
    Private Function GetNextFileNumber(ByVal outputPath As String) As Integer
        Dim existingFiles = Directory.GetFiles(outputPath, "game_*.jpg")
        Dim maxNumber = 0

        For Each filePath In existingFiles
            Dim fileName = Path.GetFileNameWithoutExtension(filePath)
            Dim parts = fileName.Split("_"c) ' Use "_"c to ensure it's interpreted as a character

            ' Ensure the parts array has enough elements and is numeric
            If parts.Length = 2 AndAlso IsNumeric(parts(1)) Then
                Dim number As Integer = Integer.Parse(parts(1))
                If number > maxNumber Then
                    maxNumber = number
                End If
            End If
        Next

        Return maxNumber + 1
    End Function

    ''' <summary>
    ''' Returns a completely filled grid. Cells start as Nothing, which IsValid treats as empty,
    ''' because VB string equality counts Nothing as equal to an empty string and never to a value.
    ''' </summary>
    Private Function GenerateSudoku(gridSize As Integer, contentType As String) As String(,)
        Dim sudoku(gridSize - 1, gridSize - 1) As String
        ' Filling starts at the top-left cell. A cancelled token escapes as
        ' OperationCanceledException rather than as False.
        If Not FillSudoku(sudoku, gridSize, contentType, 0, 0) Then
            Throw New Exception("Could not generate a valid game.")
        End If
        Return sudoku
    End Function

    ''' <summary>
    ''' Depth-first backtracking in row-major order: each shuffled value that fits at (row, col) is
    ''' placed, then the next cell is tried, wrapping to column 0 of the next row; filling the last
    ''' cell ends the search with True.
    ''' </summary>
    Private Function FillSudoku(ByRef sudoku As String(,), gridSize As Integer, contentType As String, row As Integer, col As Integer) As Boolean
        ' Checked on every cell visit, so a cancel after a timeout ends even a deep search by
        ' throwing up through all the recursive calls.
        generationToken.ThrowIfCancellationRequested()
        Dim values As List(Of String) = GetValues(contentType, gridSize)
        values = Shuffle(values)

        For Each value As String In values
            If IsValid(sudoku, gridSize, row, col, value) Then
                sudoku(row, col) = value
                If col + 1 < gridSize Then
                    If FillSudoku(sudoku, gridSize, contentType, row, col + 1) Then
                        Return True
                    End If
                ElseIf row + 1 < gridSize Then
                    If FillSudoku(sudoku, gridSize, contentType, row + 1, 0) Then
                        Return True
                    End If
                Else
                    Return True
                End If
                ' Undoes the placement before the next value is tried, so IsValid never sees a
                ' value left by a dead branch; returning False below sends the caller on to its
                ' own next value.
                sudoku(row, col) = ""
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Gives gridSize symbols: Letters takes the first gridSize of A to P (9 gives A through I), so
    ''' it supports at most 16; otherwise it gives the strings 1 to gridSize.
    ''' </summary>
    Private Function GetValues(contentType As String, gridSize As Integer) As List(Of String)
        If contentType = "Letters" Then
            Return "ABCDEFGHIJKLMNOP".Take(gridSize).Select(Function(c) c.ToString()).ToList()
        Else
            Return Enumerable.Range(1, gridSize).Select(Function(n) n.ToString()).ToList()
        End If
    End Function

    ''' <summary>
    ''' Fisher–Yates shuffle in place: walking count down from the end, each slot swaps with a
    ''' random index from 0 to count inclusive, so every order is equally likely; the same list
    ''' object is returned.
    ''' </summary>
    Private Function Shuffle(Of T)(list As List(Of T)) As List(Of T)
        Dim count As Integer = list.Count
        While count > 1
            count -= 1
            Dim index As Integer = rng.Next(count + 1)
            Dim temp As T = list(index)
            list(index) = list(count)
            list(count) = temp
        End While
        Return list
    End Function

    ''' <summary>
    ''' A value fits only if it is absent from the cell's row, its column and the box that contains
    ''' it.
    ''' </summary>
    Private Function IsValid(sudoku As String(,), gridSize As Integer, row As Integer, col As Integer, value As String) As Boolean
        For c As Integer = 0 To gridSize - 1
            If sudoku(row, c) = value Then
                Return False
            End If
        Next

        For r As Integer = 0 To gridSize - 1
            If sudoku(r, col) = value Then
                Return False
            End If
        Next

        ' The box side is the rounded square root of gridSize, and each box starts at the largest
        ' multiple of that side not above the cell: in 9x9, row 5 and column 7 give side 3, start
        ' row 3 and start column 6.
        Dim subGridSize As Integer = CInt(Math.Sqrt(gridSize))
        Dim startRow As Integer = row - row Mod subGridSize
        Dim startCol As Integer = col - col Mod subGridSize

        For r As Integer = startRow To startRow + subGridSize - 1
            For c As Integer = startCol To startCol + subGridSize - 1
                If sudoku(r, c) = value Then
                    Return False
                End If
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' Draws on a white bitmap 50 pixels per cell: a thin border around each cell, centred text in
    ''' filled cells, heavier lines at box edges and a thick outer frame. The first array index sets
    ''' the horizontal position. The caller owns and disposes the returned bitmap; the other GDI+
    ''' objects are disposed here.
    ''' </summary>
    Private Function CreateSudokuImage(sudoku As String(,), isSolution As Boolean, contentType As String) As Bitmap
        Dim gridSize As Integer = sudoku.GetLength(0)
        Dim cellSize As Integer = 50 ' Increase the cell size to make room for letters
        Dim imageSize As Integer = gridSize * cellSize
        Dim font As Font = New Font("Verdana", 12, FontStyle.Bold)
        Dim textBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim backgroundBrush As SolidBrush = New SolidBrush(Color.White)

        Dim bmp As Bitmap = New Bitmap(imageSize, imageSize)
        Dim g As Graphics = Graphics.FromImage(bmp)

        ' Fill the background with white color
        g.Clear(Color.White)

        For i As Integer = 0 To gridSize - 1
            For j As Integer = 0 To gridSize - 1
                Dim cellRect As Rectangle = New Rectangle(i * cellSize, j * cellSize, cellSize, cellSize)
                g.FillRectangle(backgroundBrush, cellRect) ' Fill each cell with white color
                g.DrawRectangle(Pens.Black, cellRect)

                Dim value As String = sudoku(i, j)
                If Not String.IsNullOrEmpty(value) Then
                    ' Center the text within the cell
                    Dim textSize As SizeF = g.MeasureString(value, font)
                    ' Each offset is half the space left after the measured text, added to the
                    ' cell's corner when drawing.
                    Dim textX As Single = (cellRect.Width - textSize.Width) / 2.0F
                    Dim textY As Single = (cellRect.Height - textSize.Height) / 2.0F
                    g.DrawString(value, font, textBrush, i * cellSize + textX, j * cellSize + textY)
                End If
            Next
        Next

        ' Draw the bold lines for subgrids
        Dim boldPen As Pen = New Pen(Color.Black, 3)
        Dim thickPen As Pen = New Pen(Color.Black, 6) ' Thicker pen for the bounding box

        Dim subGridSize As Integer = CInt(Math.Sqrt(gridSize))

        If gridSize Mod subGridSize = 0 Then
            ' Draws only the interior box lines, at multiples of the box side: 9x9 has side 3, so
            ' lines fall at 150 and 300 pixels, and the outer edges are left to the frame.
            For i As Integer = 1 To (gridSize / subGridSize) - 1
                g.DrawLine(boldPen, i * subGridSize * cellSize, 0, i * subGridSize * cellSize, imageSize)
                g.DrawLine(boldPen, 0, i * subGridSize * cellSize, imageSize, i * subGridSize * cellSize)
            Next
        End If

        ' Draw the thicker bounding box around the grid
        g.DrawRectangle(thickPen, 0, 0, imageSize - 1, imageSize - 1)

        font.Dispose()
        textBrush.Dispose()
        backgroundBrush.Dispose()
        boldPen.Dispose()
        thickPen.Dispose()
        g.Dispose()
        Return bmp
    End Function
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim frm As New frmHelp
        frm.ShowDialog()
    End Sub

    Private Sub cboContent_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds grid sizes for the chosen level and preselects the default listed here; the
    ''' SelectedIndex assignment raises cboGridSize_SelectedIndexChanged, which updates the per-run
    ''' limit text.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cboLevel.SelectedIndexChanged
        Dim selectedLevel As String = cboLevel.SelectedItem.ToString()
        cboGridSize.Items.Clear()

        Select Case selectedLevel
            Case "Easy"
                cboGridSize.Items.Add("4x4")
                cboGridSize.Items.Add("6x6")
                cboGridSize.Items.Add("9x9")
                cboGridSize.SelectedIndex = 2 ' Default to 9x9
            Case "Medium"
                cboGridSize.Items.Add("9x9")
                cboGridSize.Items.Add("16x16")
                cboGridSize.SelectedIndex = 0 ' Default to 9x9
            Case "Hard"
                cboGridSize.Items.Add("9x9")
                cboGridSize.Items.Add("16x16")
                cboGridSize.SelectedIndex = 0 ' Default to 9x9
            Case "Evil"
                cboGridSize.Items.Add("16x16")
                cboGridSize.SelectedIndex = 0 ' Default to 16x16
        End Select
    End Sub

    ''' <summary>
    ''' Opens the help form modally.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frm As New frmHelp
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles both Button1 and cmdOpenOutput: creates the top-level output folder when it is
    ''' missing, then opens it in Explorer.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, cmdOpenOutput.Click
        ' Define the output folder path
        Dim outputPath As String = Path.Combine(Application.StartupPath, "output")

        ' Check if the output folder exists
        If Not Directory.Exists(outputPath) Then
            ' Create the output folder if it does not exist
            Directory.CreateDirectory(outputPath)
        End If

        ' Open the folder in Explorer
        Process.Start("explorer.exe", outputPath)
    End Sub

    Private Sub Form1_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged

    End Sub

    ''' <summary>
    ''' Checks the count, then generates games one at a time, awaiting each so the form can repaint
    ''' between them; the first failure or timeout stops the batch.
    ''' </summary>
    Private Async Sub cmdCreateBulk_Click(sender As Object, e As EventArgs) Handles cmdCreateBulk.Click
        Me.lblPleaseWait.Visible = True
        ' DoEvents lets the label repaint before the checks and the first generation begin.
        Application.DoEvents()

        ' Check if txtGames is empty or contains an invalid number
        If String.IsNullOrWhiteSpace(txtGames.Text) Then
            MessageBox.Show("Please enter the number of games to generate.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.lblPleaseWait.Visible = False
            Exit Sub
        End If

        Dim numberOfGames As Integer
        If Not Integer.TryParse(txtGames.Text, numberOfGames) OrElse numberOfGames <= 0 Then
            MessageBox.Show("Please enter a valid number.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.lblPleaseWait.Visible = False
            Exit Sub
        End If

        ' 16x16 grids allow at most 3 games per run and all other sizes 100, matching the limit
        ' cboGridSize_SelectedIndexChanged shows.
        Dim maxGames = If(cboGridSize.Text = "16x16", 3, 100)
        If numberOfGames > maxGames Then
            If cboGridSize.Text = "16x16" Then
                MessageBox.Show($"For '{cboGridSize.Text}' grids, the number of games cannot exceed {maxGames}.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show($"The number of games cannot exceed {maxGames}.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Me.lblPleaseWait.Visible = False
            Exit Sub
        End If

        Dim selectedDifficulty = cboLevel.SelectedItem.ToString()
        ' The grid size is the part of the item before the x, so 16x16 gives 16.
        Dim gridSize As Integer = Integer.Parse(cboGridSize.SelectedItem.ToString().Split("x"c)(0))
        ' Games go into a subfolder named after the level, so each level keeps its own numbering.
        Dim outputPath As String = Path.Combine(Application.StartupPath, "output", selectedDifficulty)
        Dim contentType = cboContent.SelectedItem.ToString()

        ' Create output directory if it doesn't exist
        If Not Directory.Exists(outputPath) Then
            Directory.CreateDirectory(outputPath)
        End If

        ' Determine the next number for file naming
        Dim nextFileNumber As Integer = GetNextFileNumber(outputPath)
        ' Set when a game fails, and it picks the failure message at the end.
        Dim hasFailure As Boolean = False

        For i As Integer = 1 To numberOfGames
            Me.lblPleaseWait.Text = $"Please Wait...({i}/{numberOfGames})"
            Application.DoEvents()

            ' Check if the grid size is 6x6 or 4x4 and implement the delay
            If (cboGridSize.Text = "4x4") Or (cboGridSize.Text = "6x6") Then
                ' Only for 4x4 and 6x6 grids: two 10 ms pauses, each followed by a repaint.
                System.Threading.Thread.Sleep(10) ' Delay for 10 milliseconds
                Application.DoEvents()
                System.Threading.Thread.Sleep(10) ' Delay for  10 milliseconds
                Application.DoEvents()
            End If

            ' Add timeout for generation
            Dim success As Boolean = Await GenerateSudokuWithTimeout(gridSize, contentType, selectedDifficulty, outputPath, nextFileNumber, 12000)

            ' Each game has 12000 ms. A timeout or any failure on the worker ends the loop before
            ' nextFileNumber advances.
            If Not success Then
                ' If generation fails or times out, exit the loop after the current run
                hasFailure = True
                Exit For
            End If

            ' Increment the file number for the next game
            nextFileNumber += 1
            ' Forces a collection and waits for finalizers before the next grid is generated.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Next

        ' On success, the folder named is the level folder when the Pro group is visible and
        ' output otherwise.
        Dim resultMessage = If(hasFailure, "Some games could not be generated (this occasionally happens with 16x16 grids due to their intensive resource usage). We recommend restarting the software, and then you can continue generating games.", $"{numberOfGames} games And their solutions were created successfully in the '{If(groupPro.Visible, selectedDifficulty, "output")}' folder!")
        MessageBox.Show(resultMessage, "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.lblPleaseWait.Visible = False
    End Sub

    ''' <summary>
    ''' Runs one game on a worker task, racing it against a delay of timeoutMs. True only when the
    ''' task ended first and saved both images; on a timeout the generation is cancelled.
    ''' </summary>
    Private Async Function GenerateSudokuWithTimeout(gridSize As Integer, contentType As String, difficulty As String, outputPath As String, fileNumber As Integer, timeoutMs As Integer) As Task(Of Boolean)
        ' Each game gets a new token source, and its token goes into generationToken before the
        ' task starts, so FillSudoku on the worker sees this game's cancellation.
        Dim cts As New System.Threading.CancellationTokenSource()
        generationToken = cts.Token
        Dim generationTask = System.Threading.Tasks.Task.Run(
            Sub()
                Dim sudoku = GenerateSudoku(gridSize, contentType)
                Dim solutionCopy(gridSize - 1, gridSize - 1) As String
                ' Array.Copy copies a two-dimensional array element by element in row-major order,
                ' so all gridSize × gridSize cells (81 for 9x9) are duplicated before
                ' RemoveNumbers blanks the puzzle, and the solution stays full.
                Array.Copy(sudoku, solutionCopy, sudoku.Length)

                ' Remove numbers for the game image
                RemoveNumbers(sudoku, difficulty, gridSize, contentType)
                Dim gameImage = CreateSudokuImage(sudoku, False, contentType)

                Dim solutionImage = CreateSudokuImage(solutionCopy, True, contentType)

                ' Save the images
                gameImage.Save(Path.Combine(outputPath, $"game_{fileNumber}.jpg"), ImageFormat.Jpeg)
                ' Both images share fileNumber, as game_N and game_solution_N, and are disposed
                ' once saved.
                solutionImage.Save(Path.Combine(outputPath, $"game_solution_{fileNumber}.jpg"), ImageFormat.Jpeg)
                gameImage.Dispose()
                solutionImage.Dispose()
            End Sub, cts.Token)

        ' Wait for the task to complete or timeout
        Dim completedTask = Await System.Threading.Tasks.Task.WhenAny(generationTask, System.Threading.Tasks.Task.Delay(timeoutMs))

        ' A finished task counts as success only if it ran to completion; an exception from
        ' generation or saving leaves it Faulted and gives False.
        If completedTask Is generationTask Then
            Return generationTask.Status = System.Threading.Tasks.TaskStatus.RanToCompletion
        Else
            ' Timeout or cancellation
            cts.Cancel()
            Try
                ' Awaiting the task after the cancel waits for it to stop, so the next game does
                ' not run alongside it; the OperationCanceledException thrown by FillSudoku's
                ' check is swallowed.
                Await generationTask
            Catch ex As System.OperationCanceledException
            End Try
            Return False
        End If
    End Function

    ''' <summary>
    ''' For 16x16 the count box is set to the limit of 3, and VB converts the number to the text
    ''' "3"; other sizes change only the label and leave the count as typed.
    ''' </summary>
    Private Sub cboGridSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGridSize.SelectedIndexChanged
        If cboGridSize.Text = "16x16" Then
            lblMax.Text = "Max. 3 Per Run."
            txtGames.Text = 3
        Else
            lblMax.Text = "Max. 100 Per Run."
        End If
    End Sub
End Class
