''' <summary>
''' Shared flags, where validated2 records whether the language dialog was confirmed with Ok.
''' </summary>
Module CustomModule
    Public Validated1 As Boolean
    Public validated2 As Boolean
End Module
