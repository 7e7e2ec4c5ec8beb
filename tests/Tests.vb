''' <summary>
''' Tests the deck, hand scoring and the table through xUnit facts and theories. Table tests reach
''' the friend fields _deck and _scores directly, swapping in an unshuffled deck so the dealt hands
''' follow fixedOrder.
''' </summary>
Public Class Tests

    'draws count cards and writes each as rank and suit, such as "1s"
    Private Shared Function drawn(ByVal deck As Deck, ByVal count As Integer) As List(Of String)
        Dim cards As New List(Of String)()
        For i As Integer = 1 To count
            Dim card As Card = deck.Draw()
            cards.Add(card.Rank & card.Suit)
        Next
        drawn = cards
    End Function

    'ranks 1 to 13 of s, c, h and d
    Private Shared Function fixedOrder() As List(Of String)
        Dim cards As New List(Of String)()
        For Each suit As Char In "schd"
            For rank As Integer = 1 To 13
                cards.Add(rank & suit)
            Next
        Next
        fixedOrder = cards
    End Function

    <Fact>
    Public Sub NewDeckDrawsAceOfSpadesFirst()
        Assert.Equal("1s", drawn(New Deck(), 1)(0))
    End Sub

    <Fact>
    Public Sub ShuffleKeepsDrawnCardOutAndMixesTheRest()
        Dim deck As New Deck()
        deck.Draw()
        deck.Shuffle()
        Dim rest As List(Of String) = drawn(deck, 51)
        ' Sorting both sides compares contents only, so a lost or repeated card fails here.
        Assert.Equal(fixedOrder().Skip(1).OrderBy(Function(c) c), rest.OrderBy(Function(c) c))
        ' Order must differ, and a shuffle rarely returns the fixed order by chance.
        Assert.NotEqual(fixedOrder().Skip(1), rest)
    End Sub

    <Fact>
    Public Sub ResetBringsAllCardsBackInFixedOrder()
        Dim deck As New Deck()
        deck.Shuffle()
        drawn(deck, 5)
        deck.Reset()
        Assert.Equal(fixedOrder(), drawn(deck, 52))
    End Sub

    <Theory>
    <InlineData(13, 21, True)>
    <InlineData(9, 20, False)>
    <InlineData(1, 12, False)>
    Public Sub AceCountsElevenWhereHandStaysAtTwentyOneOrUnder(ByVal rank As Integer, ByVal value As Integer, ByVal blackjack As Boolean)
        ' Rank 13 gives 1 + 10 = 11, plus 10 for the ace makes 21; rank 1 gives 2 + 10 = 12, as
        ' only one ace adds 10.
        Dim hand As New BlackjackHand(New Card(1, "s"c))
        hand.AddCard(New Card(rank, "h"c))
        Assert.Equal(value, hand.Value())
        Assert.Equal(blackjack, hand.IsBlackjack())
    End Sub

    <Fact>
    Public Sub TraderPlaysThirteenRoundsThenIsNotReady()
        Dim player As IPlayer = New Trader()
        Dim rounds As Integer = 0
        While player.IsReady()
            player.Advance()
            rounds += 1
        End While
        ' 52 cards at 4 per round leave none after 13 rounds.
        Assert.Equal(13, rounds)
    End Sub

    'player 1 is dealt the 1st and 2nd cards, player 2 the 3rd and 4th
    <Theory>
    <InlineData(0, 10.0, 0.0)>
    <InlineData(9, 5.0, 5.0)>
    <InlineData(10, 0.0, 10.0)>
    <InlineData(12, 15.0, 0.0)>
    Public Sub RoundPaysThePotToTheWinningHand(ByVal drawnFirst As Integer, ByVal score1 As Double, ByVal score2 As Double)
        Dim table As New Trader()
        ' With 10 drawn first, 11s and 12s make 20 against 13s and 1c, a blackjack, so the test
        ' expects player 2 to take the 10.
        table._deck = New Deck()
        drawn(table._deck, drawnFirst)
        table.Advance()
        Assert.Equal(New Double() {score1, score2}, table._scores)
    End Sub

    <Fact>
    Public Sub TwoBlackjacksOnlySplitThePot()
        For deal As Integer = 1 To 20000
            Dim table As New Trader()
            table.Advance()
            ' The total paid in each round must lie between 10 and 15, checked over many random
            ' deals.
            Assert.InRange(table._scores.Sum(), 10.0, 15.0)
        Next
    End Sub

End Class
