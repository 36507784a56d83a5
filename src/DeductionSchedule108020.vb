''' <summary>
''' Inherits DeductionSchedule108000 unchanged, so setData reads value columns 2 through 19.
''' </summary>
Public Class DeductionSchedule108020
    Inherits incomeTaxClient.DeductionSchedule108000
End Class
