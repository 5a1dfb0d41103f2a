Friend Interface IStatusSource
    ''' <summary>
    ''' Hands out an IStateContainer, the state interface declared below.
    ''' </summary>
    Function GetStatus() As IStateContainer
End Interface

Friend Interface INotifier
    Sub Flush()
End Interface

Friend Interface IStateContainer

    Function IsActive() As Boolean

    ''' <summary>
    ''' Untyped result; callers must cast it themselves.
    ''' </summary>
    Function GetValue() As Object

    Sub Refresh()

End Interface
