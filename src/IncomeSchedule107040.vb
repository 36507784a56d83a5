''' <summary>
''' Declares a subclass of SbNdsdsCommon that adds no members of its own.
''' </summary>
Public Class IncomeSchedule107040
    Inherits SbNdsdsCommon

End Class
