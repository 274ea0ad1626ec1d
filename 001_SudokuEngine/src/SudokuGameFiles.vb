Imports System.IO

Partial Public Class SudokuGame
	''' <summary>
	''' Reads what SaveBinaryFile writes. A file without the "csg" mark, or one that ends early,
	''' throws.
	''' </summary>
	Private Sub LoadBinaryFile(ByVal FileName As String)
		Dim FStream As New System.IO.FileStream(FileName, FileMode.Open, FileAccess.Read)
		Dim BReader As New System.IO.BinaryReader(FStream)
		Try
			If New String(BReader.ReadChars(3)) <> "csg" Then
				Throw New Exception("Not a Chisai Sudoku saved game.")
			End If
			BReader.ReadString()
			_gamenumber = BReader.ReadInt32()
			For i As Integer = 0 To 8
				For j As Integer = 0 To 8
					Dim Square As SudokuSquare = Me.GameBoard.Square(i, j)
					Square.Locked = BReader.ReadBoolean()
					Square.Value = BReader.ReadByte()
					Square.CorrectValue = BReader.ReadByte()
					For W As Integer = 1 To 9
						Square.Possibilities(W) = BReader.ReadBoolean()
					Next
				Next
			Next
		Finally
			FStream.Close()
		End Try
	End Sub
End Class
