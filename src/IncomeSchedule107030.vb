''' <summary>
''' Declares a subclass of SbNdsdsCommon that adds no members of its own.
''' </summary>
Public Class IncomeSchedule107030
    Inherits SbNdsdsCommon

End Class
