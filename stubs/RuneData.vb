' Stand-in for the two rune tables of the game that this calculator serves, which can't be had
' here. It is not the game's data: every line is made up by the plain rule below.
' Writes runeback.data (地下世界) and runebackhell.data (地狱) into each folder named on its
' command line. Line i holds AiX,AiZ,MiX,MiZ for rune order i. Each world and each material has
' its own odd multiplier and offset, which mix i onto 0 to 65535 one to one; the low byte of that
' gives X and the high byte Z, on a grid centred on 0, so different orders land on different points.
Module RuneData
    Function Point(ByVal order As Integer, ByVal mul As Integer, ByVal add As Integer, ByVal stepSize As Integer) As String
        Dim mixed As Integer = CInt((CLng(order) * mul + add) Mod 65536)
        Return ((mixed Mod 256) - 128) * stepSize & "," & ((mixed \ 256) - 128) * stepSize
    End Function

    Sub WriteTable(ByVal path As String, ByVal stepSize As Integer, ByVal aiMul As Integer, ByVal aiAdd As Integer, ByVal miMul As Integer, ByVal miAdd As Integer)
        Dim lines(65535) As String
        For i = 0 To 65535
            lines(i) = Point(i, aiMul, aiAdd, stepSize) & "," & Point(i, miMul, miAdd, stepSize)
        Next
        IO.File.WriteAllLines(path, lines)
    End Sub

    Sub Main(ByVal args() As String)
        For Each folder In args
            IO.Directory.CreateDirectory(folder)
            WriteTable(IO.Path.Combine(folder, "runeback.data"), 40, 40503, 12345, 25173, 13849)
            WriteTable(IO.Path.Combine(folder, "runebackhell.data"), 5, 48271, 7, 16807, 2025)
        Next
    End Sub
End Module
