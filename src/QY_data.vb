'企业端共享数据
Public Module QY_data
    Public version As String = "1.0"
    Public nsrInfo As New List(Of String)
    Public info As String() = New String() {}
    Public nsrsbh As String = ""
    Public nsrmc As String = ""
    Public cTmp2 As New Collection
    Public filePath As String = ""
    Public SSSQ_Q As String = ""
    Public SSSQ_Z As String = ""
    Public isMonth As Boolean = True
    Public hasOpen As Boolean = False
    Public errmsg As New ArrayList
    ''' <summary>
    ''' Each sheet loader appends an ArrayList {table code, row Collection} here.
    ''' </summary>
    Public cwbb As New ArrayList
    Public wsbbLst As New System.ComponentModel.BindingList(Of TaxDeclarationRow)
End Module
