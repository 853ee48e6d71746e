Namespace SyncObjects

    ''' <summary>
    ''' One player of the roster that Form1 publishes in the sync store's "ROSTER" list (the store
    ''' keeps its lists as JSON, so this holds plain properties only).
    ''' </summary>
    <Serializable()>
    Public Class SyncPlayer
        Public Property Lastname As String
        Public Property Firstname As String
        Public Property JerseyNr As Integer
        Public Property PositionAsString As String
        Public Property IsStartingPlayer As Boolean
        ''' <summary>1 home, 2 away.</summary>
        Public Property Team As Integer
        Public Property LineupLine As Integer
        ''' <summary>-1 when the player has no id.</summary>
        Public Property PlayerId As Integer = -1
    End Class

End Namespace
