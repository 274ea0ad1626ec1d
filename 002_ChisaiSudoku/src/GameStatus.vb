''' <summary>
''' Names the stages a game can be in, from generation to its end.
''' </summary>
Public Enum GameStatus
    Generating
    Playing
    Paused
    Won
    GameOver
End Enum
