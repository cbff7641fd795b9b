''' <summary>
''' The argument of DataMgr's Notify event: what the import is about to do, on which table, and
''' whether the handler cancels it.
''' </summary>
Public Class NotifyEventArgs
    Inherits EventArgs

    Public Enum MessageTypeEnum
        ImportAsk
        ImportData
        ImportLinks
        ImportSQL
    End Enum

    Public Property MessageType As MessageTypeEnum
    Public Property Name As String = ""
    Public Property Cancel As Boolean
End Class
