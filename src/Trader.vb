''' <summary>
''' The table: holds the deck and plays rounds between player 1 and player 2.
''' </summary>
Friend NotInheritable Class Trader
    Implements IPlayer, IResettable

    Friend _deck As New Deck()
    'points won by player 1 and player 2
    Friend _scores(1) As Double

    Sub New()
        Reset()
    End Sub

    Public Sub Reset() Implements IResettable.Reset
        _deck.Reset()
        _deck.Shuffle()
        Array.Clear(_scores)
    End Sub

    Public Function IsReady() As Boolean Implements IPlayer.IsReady
        'a round deals 4 cards
        IsReady = _deck.Count() >= 4
    End Function

    Public Sub Advance() Implements IPlayer.Advance
        Dim currentRound As New Round(10, Me)
        currentRound.Finish()
    End Sub

    Public Function GetState() As Object Implements IPlayer.GetState
        GetState = _scores
    End Function

End Class
