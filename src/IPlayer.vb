''' <summary>
''' Contract for a participant that reports readiness, exposes its state untyped, and advances one
''' step.
''' </summary>
Friend Interface IPlayer
    Function IsReady() As Boolean
    Function GetState() As Object
    Sub Advance()
End Interface
