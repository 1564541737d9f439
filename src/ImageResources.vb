' The program's image (the art of MainForm's LabelThirteen) is missing from these sources:
' GetImage returns a blank placeholder image in its place.
Public Class ImageResources
    Public Shared Function GetImage() As Image
        Return New Bitmap(16, 16)
    End Function
End Class
