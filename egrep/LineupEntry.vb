''' <summary>
''' Holds one player's lineup data and builds a display label from the name, jersey number and
''' position.
''' </summary>
Public Class LineupEntry

    Public Property Id As String
    Public Property Name As String
    Public Property LineupLine As String
    Public Property Position As String
    Public Property JerseyNr As String
    Public Property IsOnRoster As Boolean
    Public Property IsStartingPlayer As Boolean

    Public ReadOnly Property DisplayName
        Get
            Dim root As String = Name.Replace(vbTab, "")
            ' Tabs are stripped from the name and the jersey is left-padded to two characters, so
            ' jersey "7" and position "G" give "# 7 Name(G)", with no space before the
            ' parenthesis.
            Return "#" + fillUp(JerseyNr, 2) + " " + root + "(" + Position + ")"
        End Get
    End Property

    ''' <summary>
    ''' The width arrives as a String and is implicitly converted for the comparison and
    ''' subtraction; a value already that long or longer is returned unchanged.
    ''' </summary>
    Function fillUp(ByVal str As String, ByVal laenge As String)
        If str.Length < laenge Then
            Return Space(laenge - str.Length) + str
        Else
            Return str
        End If
    End Function
End Class
