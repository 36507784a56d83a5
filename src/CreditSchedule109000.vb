''' <summary>
''' Declares a subclass of SbNdsdsCommon that adds no members of its own.
''' </summary>
Public Class CreditSchedule109000
    Inherits SbNdsdsCommon

End Class
