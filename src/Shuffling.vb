''' <summary>
''' Shuffles a list in place, swapping each position from the end with a random one at or before it.
''' </summary>
Friend Module Shuffling
    Dim randomizer As New Random()

    'Shuffles the list in place (Fisher-Yates)
    Sub shuffler(Of T)(ByVal list As List(Of T))
        For i As Integer = list.Count - 1 To 1 Step -1
            Dim j As Integer = randomizer.Next(i + 1)
            Dim item As T = list(i)
            list(i) = list(j)
            list(j) = item
        Next
    End Sub
End Module
