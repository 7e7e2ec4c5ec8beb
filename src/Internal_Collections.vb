''' <summary>
''' Drawn cards move from undrawnCards to drawnCards, so the two lists together always hold
''' the 52 cards.
''' </summary>
Friend NotInheritable Class Deck
    Implements IResettable
    Dim undrawnCards As List(Of Card)
    Dim drawnCards As List(Of Card)
    Sub New()
        'generates 52 standard playing cards and puts them in undrawnCards
        undrawnCards = New List(Of Card)()
        drawnCards = New List(Of Card)()

        ' Suits are added in the order s, c, h, d with ranks 1 to 13, so index 0 is rank 1 of "s"
        ' until shuffled.
        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "s"c))
        Next

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "c"c))
        Next

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "h"c))
        Next

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "d"c))
        Next

    End Sub

    Public Function Draw() As Card

        'Remove the top card from the deck
        Dim topCard As Card = undrawnCards(0)
        undrawnCards.RemoveAt(0)
        'Add the card to the drawn cards
        drawnCards.Add(topCard)
        'return the top card
        Draw = topCard


    End Function

    Public Sub Shuffle()
        ' Only the cards not yet drawn are shuffled.
        shuffler(Of Card)(undrawnCards)

    End Sub

    Public Function Count() As Integer
        'the cards not yet drawn
        Count = undrawnCards.Count
    End Function

    Public Sub Reset() Implements IResettable.Reset
        ' Rebuilds all 52 cards in the fixed order, so Shuffle must be called again afterwards.
        undrawnCards = New List(Of Card)()
        drawnCards = New List(Of Card)()

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "s"c))
        Next

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "c"c))
        Next

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "h"c))
        Next

        For i As Integer = 1 To 13
            undrawnCards.Add(New Card(i, "d"c))
        Next

    End Sub


End Class

Friend NotInheritable Class Round

    'Internal representation of a pot in the game
    Dim potValue As Double

    Dim player1 As BlackjackHand
    Dim player2 As BlackjackHand
    Dim parent As Trader

    Sub New(ByVal potValue As Double, ByVal parent As Trader)
        Me.potValue = potValue
        Me.parent = parent
        player1 = New BlackjackHand(Me.parent._deck.Draw())
        player1.AddCard(Me.parent._deck.Draw())
        player2 = New BlackjackHand(Me.parent._deck.Draw())
        player2.AddCard(Me.parent._deck.Draw())

        'If we had a raise situation
        If player1.IsBlackjack() Then

            'If the other player called then we have a split pot
            If player2.IsBlackjack() Then
                potSplit()
                Exit Sub
            End If

            'increment the pot and add a raise
            Me.potValue *= 1.5
            payPlayer1()


        End If


        'if player2 raised
        If player2.IsBlackjack() Then
            'player2's raise situation
            payPlayer2()

        End If
    End Sub

    Private Sub bothPass()
        'both stand: the higher hand takes the pot, equal hands split it
        If player1.Value() > player2.Value() Then
            payPlayer1()
        ElseIf player2.Value() > player1.Value() Then
            payPlayer2()
        Else
            potSplit()
        End If
    End Sub

    Public Sub Finish()
        'after a blackjack the constructor has already paid
        If Not player1.IsBlackjack() AndAlso Not player2.IsBlackjack() Then
            bothPass()
        End If
    End Sub

    Private Sub potSplit()
        parent._scores(0) += potValue / 2
        parent._scores(1) += potValue / 2
    End Sub

    Private Sub payPlayer1()
        parent._scores(0) += potValue
    End Sub

    Private Sub payPlayer2()
        parent._scores(1) += potValue
    End Sub

End Class
