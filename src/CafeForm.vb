Partial Public Class CafeForm
    Dim currentRecord As Object
    Dim currentId As String
    Dim dbCafe As DbHelper
    ''' <summary>
    ''' ListingControls is a class, so this is Nothing until an instance is assigned.
    ''' </summary>
    Dim listing As Resources2.ListingControls
End Class
