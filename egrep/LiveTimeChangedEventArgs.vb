''' <summary>
''' Event data that carries a time value as a string.
''' </summary>
Public Class LiveTimeChangedEventArgs

    Inherits EventArgs

    Public Property TimeString As String

End Class
