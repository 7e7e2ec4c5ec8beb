''' <summary>
''' Plays rounds on a new table while enough cards remain, printing both players' running scores
''' after each round.
''' </summary>
Module Program
    Sub Main()
        Dim player As IPlayer = New Trader()
        While player.IsReady()
            player.Advance()
            Dim scores As Double() = CType(player.GetState(), Double())
            Console.WriteLine("Player 1: " & scores(0) & "  Player 2: " & scores(1))
        End While
    End Sub
End Module
