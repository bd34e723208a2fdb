''' <summary>
''' Application exception carrying only the message given to its constructor.
''' </summary>
Public Class clsIncorrectPropertyException
    Inherits ApplicationException

    Private mstrMessage As String
    Public Sub New(ByVal strMessage As String)
        ' The base class stores the text and returns it from Message.
        MyBase.New(strMessage)
    End Sub
End Class
