Imports ADODB

''' <summary>
''' The financial statements importCWBB reads (templates SB_BXYCWBB, SB_FBXCWBB, SB_SYDWCWBB,
''' SB_XZZCWBB, SB_YHCWBB). Each getSB_X reads one statement sheet into {"SB_X", rows}, rows keyed by
''' 行次, and checks the statement's own totals. openConn must run first.
''' </summary>
Public Class QY_CWBB
    Private Shared cn As Connection
    Private Shared shtName As String

    Public Shared Sub openConn(ByVal filePath As String)
        cn = OpenFile.getConnection(filePath, True)
    End Sub

    '保险业 (typeIdx 0)
    Public Shared Sub getSB_BXQYFBZXJLLB()
        load("现金流量表", "SB_BXQYFBZXJLLB", 2, 1, "5=1:4", "13=6:12", "14=5-13", "19=15:18", "24=20:23", "25=19-24",
             "29=26:28", "33=30:32", "34=29-33", "36=14+25+34+35", "38=36+37")
    End Sub
    Public Shared Sub getSB_BXYLRB()
        load("利润表", "SB_BXYLRB", 2, 1, "2=3-5-6", "1=2+7+9+10+11", "12=13+14-15+16-17+18+19+20+21+22-23+24+25",
             "26=1-12", "29=26+27-28", "31=29-30")
    End Sub
    Public Shared Sub getSB_BXYZCFZB()
        load("资产负债表", "SB_BXYZCFZB", 2, 2, "20=1:19", "42=21:41", "49=43+44-45+46+47+48", "50=42+49", "20=50")
    End Sub

    '非保险、金融 (typeIdx 1): 企业会计制度 statements
    Public Shared Sub getSB_LRB()
        load("利润表", "SB_LRB", 2, 1, "10=1-4-5", "18=10+11-14-15-16", "27=18+19+22+23-25", "30=27-28")
    End Sub
    Public Shared Sub getSB_XJLLB()
        load("现金流量表", "SB_XJLLB", 1, 1, "9=1:8", "20=10:19", "21=9-20", "29=22:28", "36=30:35", "37=29-36",
             "44=38:43", "53=45:52", "54=44-53", "56=21+37+54+55")
    End Sub
    Public Shared Sub getSB_ZCFZB()
        load("资产负债表", "SB_ZCFZB", 2, 2, "31=1:30", "38=32:37", "41=39-40", "43=41-42", "50=43:49", "60=51:59",
             "67=31+38+50+60+61", "100=68:99", "110=101:109", "114=100+110+111", "117=115-116",
             "122=117+118+119+121", "135=114+122", "67=135")
    End Sub

    '事业单位 (typeIdx 2)
    Public Shared Sub getSB_SSMBQYDWSRZCB()
        load("收入支出表", "SB_SSMBQYDWSRZCB", 2, 1, "1=2-3", "5=6:9", "10=11:14", "4=5-10", "15=16-17", "21=19-20",
             "24=21-22-23")
    End Sub
    Public Shared Sub getSB_SSMBQYDWZCFZB()
        load("资产负债表", "SB_SSMBQYDWZCFZB", 2, 2, "10=1:9", "12=13-14", "16=17-18", "20=11+12+15+16+19", "21=10+20",
             "32=22:31", "35=33+34", "36=32+35", "43=44+45", "46=37:43", "47=36+46", "21=47")
    End Sub

    '新准则 (typeIdx 3): 企业会计准则 statements
    Public Shared Sub getSB_SSGSLRB()
        load("利润表", "SB_SSGSLRB", 2, 1, "11=1-2-3-4-5-6-7+8+9", "15=11+12-13", "17=15-16")
    End Sub
    Public Shared Sub getSB_SSGSXJLLB()
        load("现金流量表", "SB_SSGSXJLLB", 2, 1, "4=1:3", "9=5:8", "10=4-9", "16=11:15", "21=17:20", "22=16-21",
             "26=23:25", "30=27:29", "31=26-30", "33=10+22+31+32", "35=33+34")
    End Sub
    Public Shared Sub getSB_SSGSZCFZB()
        load("资产负债表", "SB_SSGSZCFZB", 2, 2, "13=1:12", "32=14:31", "33=13+32", "47=34:46", "56=48:55", "57=47+56",
             "64=59+60-61+62+63", "65=57+64", "33=65")
    End Sub
    Public Shared Sub getSB_SYZQYB()
        ' Columns 实收资本, 资本公积, 库存股, 盈余公积, 未分配利润, 所有者权益合计; "*" rules run across each row.
        load("所有者权益变动表", "SB_SYZQYB", 6, 1, "4=1+2+3", "8=6+7", "9=10:12", "13=14:16", "17=18:21",
             "5=8+9+13+17", "22=4+5", "*6=1+2-3+4+5")
    End Sub

    '银行业 (typeIdx 4)
    Public Shared Sub getSB_YHYLRB()
        load("利润表", "SB_YHYLRB", 2, 1, "2=3-4", "5=6-7", "1=2+5+8+10+11+12", "13=14:17", "18=1-13", "21=18+19-20",
             "23=21-22")
    End Sub
    Public Shared Sub getSB_YHZCFZB()
        load("资产负债表", "SB_YHZCFZB", 2, 2, "18=1:17", "33=19:32", "40=34+35-36+37+38+39", "41=33+40", "18=41")
    End Sub

    ''' <summary>
    ''' Reads sheet into {table, rows} in QY_data.cwbb. A row holds one side, or two side by side for a
    ''' balance sheet (资产 | 负债和所有者权益), each 项目, 行次 and n amount columns. A numeric 行次
    ''' gives the row {行次, amounts…}, both sides in the one Collection; the first of a repeated 行次
    ''' stays. The cell reading "行次" heads the amount columns named in the messages. A rule
    ''' "a=b+c-d" or "a=b:c" (QY_common.calc) runs over the 行次 in every amount column, a rule "*a=b-c"
    ''' over the amount columns of every row.
    ''' </summary>
    Private Shared Sub load(ByVal sheet As String, ByVal table As String, ByVal n As Integer, ByVal sides As Integer,
                            ByVal ParamArray rules() As String)
        shtName = sheet
        Dim rows As New Collection
        Dim heads(n) As String
        Dim last As Integer = 0
        Dim oRst As Recordset = QY_common.getSheetData(cn, sheet)
        Do While Not oRst.EOF
            For s As Integer = 0 To sides - 1
                Dim c As Integer = s * (n + 2) + 1
                Dim hc As Object = oRst.Fields(c).Value
                If IsDBNull(hc) Then Continue For
                If "行次" = hc.ToString.Trim Then
                    For i As Integer = 1 To n
                        heads(i) = oRst.Fields(c + i).Value.ToString
                    Next
                ElseIf IsNumeric(hc) AndAlso Not rows.Contains(CStr(CInt(hc))) Then
                    Dim row(n) As String
                    row(0) = CStr(CInt(hc))
                    For i As Integer = 1 To n
                        row(i) = changeStr(oRst.Fields(c + i).Value)
                    Next
                    rows.Add(row, row(0))
                    last = Math.Max(last, CInt(hc))
                End If
            Next
            oRst.MoveNext()
        Loop
        oRst.Close()

        For Each rule As String In rules
            If rule.StartsWith("*") Then
                Dim col As String = rule.Substring(1, rule.IndexOf("=") - 1)
                For Each row As String() In rows
                    Dim v As Array = row
                    If QY_common.calc(v, rule.Substring(1)) Then
                        QY_data.errmsg.Add(shtName & ": " & row(0) & "行" & heads(CInt(col)) & "计算错误")
                    End If
                Next
            Else
                For i As Integer = 1 To n
                    ' The column as an array indexed by 行次; lines the sheet lacks count as 0.
                    Dim v As Array = Enumerable.Repeat("0", last + 1).ToArray()
                    For Each row As String() In rows
                        v(CInt(row(0))) = row(i)
                    Next
                    If QY_common.calc(v, rule) Then
                        QY_data.errmsg.Add(shtName & ": " & rule.Substring(0, rule.IndexOf("=")) & "行" & heads(i) & "计算错误")
                    End If
                Next
            End If
        Next

        Dim ar As New ArrayList
        ar.Add(table)
        ar.Add(rows)
        QY_data.cwbb.Add(ar)
    End Sub

    ''' <summary>
    ''' Blank, "—" and "*" count as 0 and thousands commas are dropped; anything still non-numeric
    ''' logs an error and becomes "0".
    ''' </summary>
    Private Shared Function changeStr(ByVal str As Object) As String
        Dim rstStr As String = "0"
        If Not IsDBNull(str) AndAlso str.ToString <> "—" AndAlso str.ToString <> "*" Then
            rstStr = str.ToString.Replace(",", "")
        End If
        If Not IsNumeric(rstStr) Then
            QY_data.errmsg.Add(shtName & ": 中存在非数字字符.")
            rstStr = "0"
        End If
        Return rstStr
    End Function

    Public Shared Sub closeConn()
        cn.Close()
    End Sub
End Class
