''' <summary>
''' Holds one column name and its value for Dao's INSERT builders.
''' </summary>
Public Class FieldValue
    Public Name As String
    Public Value As String
End Class
