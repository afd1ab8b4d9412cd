''' <summary>
''' Counter contract: advance by a given amount, or reset with Clear.
''' </summary>
Public Interface CounterBehavior
    Sub CountUp(ByVal vMany As Integer)
    Sub Clear()
End Interface
