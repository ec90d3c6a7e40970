Partial Public Class ReservationForm
    ''' <summary>
    ''' Shared by every ReservationForm instance; stays Nothing until an array is assigned.
    ''' </summary>
    Friend Shared LastIds() As Integer
    Dim res_id As Integer
    Dim dbRes As DbHelper
End Class
