Namespace DraviVia
Partial Public Class CallRecords
    Public accountingRecords As New List(Of Integer)
    Public incomingRecords As New List(Of Integer)
    Public outgoingRecords As New List(Of Integer)
    Public detailedRecords As New List(Of Integer)
    Public callRecordCapture As String = ""
End Class
End Namespace
