''' <summary>
''' Plain field record: index, required text, type, field length bounds, description.
''' </summary>
Public Class clsSubDE
   Public nIndex As Integer
   Public sRequired As String
   Public sSubDeType As String
   Public nFieldMax As Integer
   Public nFieldMin As Integer
   Public sDescription As String
End Class
