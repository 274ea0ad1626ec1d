Imports SudokuEngine

''' <summary>
''' The engine on its own: generates game N (default 1), prints the puzzle and its solution, then
''' saves it as a .csg file and loads it back.
''' </summary>
Module Program
    Private Generated As New Threading.ManualResetEvent(False)

    Sub Main(ByVal args() As String)
        Dim game As New SudokuGame
        AddHandler game.RefreshBoard, Sub() Generated.Set()
        game.NewGame(If(args.Length > 0, CInt(args(0)), 1), GameDifficulty.Easy)
        Generated.WaitOne()
        Console.WriteLine("Game #" & game.GameNumber & ": " & game.ToASCII())
        game.ShowSolution()
        Console.WriteLine("Solution: " & game.ToASCII())

        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "example.csg")
        game.SaveToFile(file)
        Dim reloaded As New SudokuGame
        reloaded.LoadFromFile(file)
        Console.WriteLine("Reloaded game #" & reloaded.GameNumber & ": " & reloaded.ToASCII())
    End Sub
End Module
