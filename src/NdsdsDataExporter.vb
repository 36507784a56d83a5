' Reads each form's table from a data file and passes it to a per-form loader, running checks on
' some forms along the way. openConn opens one shared ADODB connection and fills a Collection that
' maps each form code, A000000 through A109010, to its table name. getAll walks the codes in a
' fixed order, setting _currentCode before handing the connection, the code and the table name to
' that form's loader. closeConn closes the connection and replaces the map with an empty one.
' Calls must go openConn, then getAll, then closeConn, because getAll uses the connection and map
' that openConn sets up.
Imports ADODB

Public Class NdsdsDataExporter
    ''' <summary>
    ''' Set only by openConn and closed by closeConn; every loader call in getAll receives this same
    ''' connection object.
    ''' </summary>
    Private Shared cn As ADODB.Connection
    Private Shared oRst As ADODB.Recordset
    Private Shared sheetName As Collection
    Private Shared dblDiff = 0.009
    ''' <summary>
    ''' Public so code outside this class can see which form getAll is on. It is assigned just
    ''' before each loader call and still holds A109010 after getAll returns.
    ''' </summary>
    Public Shared _currentCode As String '表单标识
    ''' <summary>
    ''' Keys are form codes and items are table names. The field is declared without a type, so it
    ''' is an Object and Item is resolved late-bound.
    ''' </summary>
    Public Shared tableName = New Collection
    Public Shared dbl_diff As Double = 0.009
    ''' <summary>
    ''' Collection.Add raises an error when the key already exists, so a second openConn without
    ''' closeConn in between fails at the first Add. The connection is assigned before that Add, so
    ''' it stays open after such a failure.
    ''' </summary>
    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
        ' Add takes the item first and the key second, so tableName.Item("A101010") returns
        ' "SB_NDSDS_2014_FB1". The FB suffixes 1 through 39 follow the order of the codes.
        tableName.Add("SB_NDSDS_2014_JCXX", "A000000")
        tableName.Add("SB_NDSDS_2014", "A100000")
        tableName.Add("SB_NDSDS_2014_FB1", "A101010")
        tableName.Add("SB_NDSDS_2014_FB2", "A101020")
        tableName.Add("SB_NDSDS_2014_FB3", "A102010")
        tableName.Add("SB_NDSDS_2014_FB4", "A102020")
        tableName.Add("SB_NDSDS_2014_FB5", "A103000")
        tableName.Add("SB_NDSDS_2014_FB6", "A104000")
        tableName.Add("SB_NDSDS_2014_FB7", "A105000")
        tableName.Add("SB_NDSDS_2014_FB8", "A105010")
        tableName.Add("SB_NDSDS_2014_FB9", "A105020")
        tableName.Add("SB_NDSDS_2014_FB10", "A105030")
        tableName.Add("SB_NDSDS_2014_FB11", "A105040")
        tableName.Add("SB_NDSDS_2014_FB12", "A105050")
        tableName.Add("SB_NDSDS_2014_FB13", "A105060")
        tableName.Add("SB_NDSDS_2014_FB14", "A105070")
        tableName.Add("SB_NDSDS_2014_FB15", "A105080")
        tableName.Add("SB_NDSDS_2014_FB16", "A105081")
        tableName.Add("SB_NDSDS_2014_FB17", "A105090")
        tableName.Add("SB_NDSDS_2014_FB18", "A105091")
        tableName.Add("SB_NDSDS_2014_FB19", "A105100")
        tableName.Add("SB_NDSDS_2014_FB20", "A105110")
        tableName.Add("SB_NDSDS_2014_FB21", "A105120")
        tableName.Add("SB_NDSDS_2014_FB22", "A106000")
        tableName.Add("SB_NDSDS_2014_FB23", "A107010")
        tableName.Add("SB_NDSDS_2014_FB24", "A107011")
        tableName.Add("SB_NDSDS_2014_FB25", "A107012")
        tableName.Add("SB_NDSDS_2014_FB26", "A107013")
        tableName.Add("SB_NDSDS_2014_FB27", "A107014")
        tableName.Add("SB_NDSDS_2014_FB28", "A107020")
        tableName.Add("SB_NDSDS_2014_FB29", "A107030")
        tableName.Add("SB_NDSDS_2014_FB30", "A107040")
        tableName.Add("SB_NDSDS_2014_FB31", "A107041")
        tableName.Add("SB_NDSDS_2014_FB32", "A107042")
        tableName.Add("SB_NDSDS_2014_FB33", "A107050")
        tableName.Add("SB_NDSDS_2014_FB34", "A108000")
        tableName.Add("SB_NDSDS_2014_FB35", "A108010")
        tableName.Add("SB_NDSDS_2014_FB36", "A108020")
        tableName.Add("SB_NDSDS_2014_FB37", "A108030")
        tableName.Add("SB_NDSDS_2014_FB38", "A109000")
        tableName.Add("SB_NDSDS_2014_FB39", "A109010")
    End Sub

    ''' <summary>
    ''' openConn must have run first, or cn and the map are empty. If a code has no entry in the
    ''' map, Item throws and the forms after it are not loaded.
    ''' </summary>
    Public Shared Sub getAll()
        '取所有的申报数据
        _currentCode = "A000000"
        ' The loader receives both the code and the looked-up table name. This lets one loader
        ' class serve several forms; for example, SbNdsdsCommon handles A101010 through A103000,
        ' A107030, A107040 and A109000.
        BaseInfoLoader.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A100000"
        TaxSummaryLoader.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A101010"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        ' The check calls take no arguments. Each one runs immediately after its form is loaded,
        ' while _currentCode still names that form, so moving it away from its load changes what
        ' state it runs against.
        IncomeCheckRules.checkData()
        _currentCode = "A101020"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        ExpenseCheckRules.checkData()
        _currentCode = "A102010"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        ProfitCheckRules.checkData()
        _currentCode = "A102020"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        LossCheckRules.checkData()
        _currentCode = "A103000"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        AdjustCheckRules.checkData()
        _currentCode = "A104000"
        ' From this form to the end, no checks run; each form is only loaded.
        SheetRowLoader.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105000"
        UniqueRowLoader.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105010"
        SectionLoader105010.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105020"
        SectionLoader105020.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105030"
        SectionLoader105030.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105040"
        SectionLoader105040.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105050"
        SectionLoader105050.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105060"
        SectionLoader105060.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105070"
        SectionLoader105070.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105080"
        SectionLoader105080.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105081"
        SectionLoader105081.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105090"
        SectionLoader105090.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105091"
        SectionLoader105091.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105100"
        SectionLoader105100.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105110"
        SectionLoader105110.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A105120"
        SectionLoader105120.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A106000"
        SectionLoader106000.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107010"
        SectionLoader107010.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107011"
        TotalAwareRowLoader.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107012"
        SectionLoader107012.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107013"
        SectionLoader107013.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107014"
        SectionLoader107014.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107020"
        SectionLoader107020.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107030"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107040"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107041"
        IncomeSchedule107041.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107042"
        IncomeSchedule107042.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A107050"
        IncomeSchedule107050.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A108000"
        DeductionSchedule108000.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A108010"
        DeductionSchedule108010.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A108020"
        ' This call reuses the loader class from A108000, as the A108030 call does. The three
        ' forms are told apart only by the code and table name passed in.
        DeductionSchedule108000.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A108030"
        DeductionSchedule108000.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A109000"
        SbNdsdsCommon.setData(cn, _currentCode, tableName.Item(_currentCode))
        _currentCode = "A109010"
        CreditSchedule109010.setData(cn, _currentCode, tableName.Item(_currentCode))
    End Sub
    ''' <summary>
    ''' Fails if openConn has not run, because cn is then Nothing. Replacing tableName lets a later
    ''' openConn add the same keys again. _currentCode is not reset.
    ''' </summary>
    Public Shared Sub closeConn()
        cn.Close()
        tableName = New Collection
    End Sub

End Class
