Friend NotInheritable Class BlackjackHand
    Dim cards As New List(Of Card)()

    Sub New(ByVal card As Card)
        cards.Add(card)
    End Sub

    Public Sub AddCard(ByVal card As Card)
        cards.Add(card)
    End Sub

    Public Function Value() As Integer
        'ranks 11 to 13 count 10, an ace counts 1
        Dim total As Integer = 0
        Dim hasAce As Boolean = False
        For Each card As Card In cards
            total += Math.Min(card.Rank, 10)
            If card.Rank = 1 Then hasAce = True
        Next
        'one ace counts 11 where that keeps the total at 21 or under
        If hasAce AndAlso total <= 11 Then total += 10
        Value = total
    End Function

    Public Function IsBlackjack() As Boolean
        IsBlackjack = cards.Count = 2 AndAlso Value() = 21
    End Function

End Class
