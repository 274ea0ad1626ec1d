''' <summary>
''' Defines three difficulty levels and a hint result carrying a success flag, X, Y and a value.
''' </summary>
Public Enum GameDifficulty
    Easy
    Medium
    Hard
End Enum

Public Structure HintResults
    Public Success As Boolean
    Public X As Integer
    Public Y As Integer
    Public Value As Integer
End Structure
