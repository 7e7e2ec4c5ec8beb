''' <summary>
''' A playing card: rank 1 (the ace) to 13, suit "s", "c", "h" or "d".
''' </summary>
Friend NotInheritable Class Card
    Public ReadOnly Property Rank As Integer
    Public ReadOnly Property Suit As Char
    Sub New(ByVal rank As Integer, ByVal suit As Char)
        Me.Rank = rank
        Me.Suit = suit
    End Sub
End Class
