''' <summary>
''' Holds one log record as five public strings and has no behaviour of its own.
''' </summary>
Friend Class ClsSyslog
    Public user As String
    Public controller As String
    Public action As String
    Public atime As String
    Public content As String
End Class
