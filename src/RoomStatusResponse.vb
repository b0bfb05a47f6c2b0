''' <summary>
''' JSON shape of the room status response, with one entry per room.
''' </summary>
Public Class RoomStatusResponse
    Public Property RoomStatuses As List(Of RoomStatus)
End Class

Public Class RoomStatus
    Public Property RoomNumber As String
    Public Property Status As String
End Class
