''' <summary>
''' Lets an object return to its starting state; Deck rebuilds all 52 cards as undrawn.
''' </summary>
Friend Interface IResettable
    Sub Reset()
End Interface
