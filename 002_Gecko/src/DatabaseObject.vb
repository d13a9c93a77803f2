''' <summary>
''' Holds the record-status enumeration, which defines only Deleted, with the value 1.
''' </summary>
Public Class DatabaseObject
    Public Enum cRecordStatus
        Deleted = 1
    End Enum
End Class
