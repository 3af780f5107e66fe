''' <summary>
''' Two enums with matching values; Both (3) equals EditOnly Or DeleteOnly (1 Or 2).
''' </summary>
Public Enum LinkType As Integer
    EditOnly = 1
    DeleteOnly = 2
    Both = 3
End Enum

''' <summary>
''' Same names and values as LinkType.
''' </summary>
Public Enum LinkTypeNext As Integer
    EditOnly = 1
    DeleteOnly = 2
    Both = 3
End Enum
