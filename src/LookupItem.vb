''' <summary>
''' Pairs a value with its display text, set either by the two-argument constructor or through the
''' properties after the empty one.
''' </summary>
Public Class LookupItem
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The first argument becomes VAL and the second DISP.
    ''' </summary>
    Public Sub New(ByVal pVal As String, ByVal pDisp As String)
        Me.VAL = pVal
        Me.DISP = pDisp
    End Sub


    Private _DISP As Object
    Public Property DISP() As String
        Get
            Return _DISP
        End Get
        Set(ByVal value As String)
            Me._DISP = value
        End Set
    End Property

    Private _VAL As Object

    Public Property VAL() As String
        Get
            Return _VAL
        End Get
        Set(ByVal value As String)
            Me._VAL = value
        End Set
    End Property
End Class
