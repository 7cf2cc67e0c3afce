' IxtaVex's worksheet functions (zdyhs) as a cell that calls one shows them in OfficeHost (Formulas).
Public Class FunctionTests
    ''' <summary>
    ''' Fill sets this field and Shown reads it, so every test calls Fill first.
    ''' </summary>
    Private _sheet As Excel.Worksheet

    ''' <summary>xunit's domain names its folder without the closing "/" that the host's has (Mono's own
    ''' setup object, mended here); zdyhs reads BaseDirectory &amp; "SFZ.inf".</summary>
    Shared Sub New()
        ' The shared constructor runs once, before the first test of the class, and edits the
        ' non-public setup object through reflection.
        Dim setup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
    End Sub

    ''' <summary>A new workbook with these cells typed: address, text, address, text…</summary>
    Private Sub Fill(ParamArray cells() As String)
        _sheet = ExcelSession().Excel.ActiveSheet
        ' Cells come in address/text pairs. With an upper bound of Length - 2, an unpaired last
        ' address is ignored.
        For i = 0 To cells.Length - 2 Step 2
            ' Formula is set, so "=..." is evaluated, and a leading apostrophe keeps an
            ' 18-character ID as text.
            _sheet.Range(cells(i)).Formula = cells(i + 1)
        Next
    End Sub

    Private Function Shown(address As String) As String
        ' Text is the displayed string, with the cell's format applied.
        Return CStr(_sheet.Range(address).Text)
    End Function

    <Fact>
    Public Sub MoneyWordsBothWays()
        Fill("A1", "1234", "B1", "=syriniaDXR(A1)", "A2", "100010", "B2", "=syriniaDXR(A2)", "A3", "壹拾伍万元", "B3", "=syriniaXXR(A3)", "B4", "=syriniaXXR(""壹佰亿零贰万元整"")", "A5", "1234.56", "B5", "=syriniaDXR(A5)")
        ' In 100010, each run of zeros is read as a single 零, giving 壹拾万零壹拾元整.
        Assert.Equal({"壹仟贰佰叁拾肆元整", "壹拾万零壹拾元整", "150000", "10000020000", "壹仟贰佰叁拾肆元伍角陆分"}, {Shown("B1"), Shown("B2"), Shown("B3"), Shown("B4"), Shown("B5")})
    End Sub

    <Fact>
    Public Sub ColourSumAndCount()
        Fill("A1", "10", "A2", "20", "A3", "30", "B1", "=syriniaYSQH(A1,A1:A3)", "B2", "=syriniaYSJS(A2,A1:A3)", "A4", "1.5", "A5", "1.5", "B3", "=syriniaYSQH(A4,A4:A5)")
        _sheet.Range("A1").Interior.Color = 255
        ' A1 and A3 share a fill, so the colour sum for A1 is 10 + 30 = 40. The count for unfilled
        ' A2 is 1, and the unfilled 1.5 + 1.5 gives 3.
        _sheet.Range("A3").Interior.Color = 255
        Assert.Equal({"40", "1", "3"}, {Shown("B1"), Shown("B2"), Shown("B3")})
    End Sub

    <Fact>
    Public Sub DenseRankWithTies()
        Fill("D1", "90", "D2", "85", "D3", "85", "D4", "80", "B1", "=syriniaPM(D1:D4,85)", "B2", "=syriniaPM(D1:D4,80)", "B3", "=syriniaPM(D1:D4,100)")
        ' The rank is dense: 90 is 1, both 85s are 2, 80 is 3 rather than 4, and 100, which is not
        ' in the list, gives 越界.
        Assert.Equal({"2", "3", "越界"}, {Shown("B1"), Shown("B2"), Shown("B3")})
    End Sub

    <Fact>
    Public Sub InitialsAndPinyin()
        Fill("A1", "中国", "B1", "=syriniaSZM(A1)", "C1", "=syriniaPY(A1)", "B2", "=syriniaSZM(""a北京"")")
        Assert.Equal({"ZG", "zhong guo", "aBJ"}, {Shown("B1"), Shown("C1"), Shown("B2")})
    End Sub

    <Fact>
    Public Sub DatesWeekdaysLunarAndAge()
        ' The birth date is one day short of 30 years before today, so the age shown is 29.
        Fill("B1", "=syriniaXQJ(""2020-01-25"")", "B2", "=syriniaZXQ(7,1)", "B3", "=syriniaZXQ(1)", "B4", "=syriniaJGYS(""2024-01-31"",""2024-02-01"")",
             "B5", "=syriniaYZN(43855)", "B6", "=syriniaYZN(""2020-05-23"")", "B7", "=syriniaSHX(""2020-01-24"")",
             "B8", "=syriniaDQNL(""" & Today.AddYears(-30).AddDays(1).ToString("yyyy-MM-dd") & """)")
        Assert.Equal({"星期六", "Sunday", "星期一", "1", "农历庚子年正月初一", "农历庚子年闰四月初一", "猪", "29"},
                     {Shown("B1"), Shown("B2"), Shown("B3"), Shown("B4"), Shown("B5"), Shown("B6"), Shown("B7"), Shown("B8")})
    End Sub

    <Fact>
    Public Sub IdNumbersGiveGenderBirthDateAndPlaceWithinTheTrialRows()
        Fill("A1", "'110101199003071234", "A2", "44010619851120122X", "A4", "'999999200001010011", "A21", "'320102200001010011",
             "B1", "=syriniaXB(A1)", "B2", "=syriniaXB(A2)", "B3", "=syriniaXB(A3)", "C1", "=syriniaCSRQ(A1)",
             "D1", "=syriniaCSDZ(A1)", "D2", "=syriniaCSDZ(A2)", "D4", "=syriniaCSDZ(A4)", "D21", "=syriniaCSDZ(A21)")
        ' Empty A3 gives "" and A4 gives 0. A21 lies past row 20, so it shows the 20-entry trial
        ' message.
        Assert.Equal({"男", "女", "", "1990/3/7", "北京市东城区", "广州市天河区", "0", "【未注册】只能填写20个数据"},
                     {Shown("B1"), Shown("B2"), Shown("B3"), Shown("C1"), Shown("D1"), Shown("D2"), Shown("D4"), Shown("D21")})
    End Sub

    <Fact>
    Public Sub LookupsAndTheirTrialLimit()
        Fill("G1", "A01", "H1", "张三", "I1", "财务", "G2", "B02", "H2", "李四", "I2", "销售", "G3", "A01", "H3", "王五", "I3", "人事",
             "A1", "B0", "B1", "=syriniaNLOOK(A1,G1:I3,2)", "C1", "=syriniaNLOOK(A1,$G:$I,3)", "A2", "Z9", "B2", "=syriniaNLOOK(A2,G1:I3,2)",
             "A3", "A01", "A4", "A01", "B3", "=syriniaDLOOK(A3,G1:I3,2)", "B4", "=syriniaDLOOK(A4,G1:I3,3)",
             "A5", "B02", "B5", "李四", "C5", "=syriniaTLOOK(A5:B5,G1:I3,3)", "B6", "=syriniaDGLOOK(A3,G1:I3,2,2)", "C6", "=syriniaDGLOOK(A3,G1:I3,2,3)",
             "A51", "B02", "B51", "=syriniaNLOOK(A51,G1:I3,2)", "D1", "=syriniaDLOOK(A1,G1:I3,2,1)")
        ' The two A01 cells in A3 and A4 fetch the first and then the second A01 row. Row 51 lies
        ' past the 50-entry limit and shows the trial message.
        Assert.Equal({"李四", "销售", "0", "张三", "人事", "销售", "王五", "", "【未注册】只能查找50个数据", "李四"},
                     {Shown("B1"), Shown("C1"), Shown("B2"), Shown("B3"), Shown("B4"), Shown("C5"), Shown("B6"), Shown("C6"), Shown("B51"), Shown("D1")})
        ' Adding a worksheet leaves B4 on the original sheet showing the same 人事.
        _sheet.Parent.Worksheets.Add()
        Assert.Equal("人事", Shown("B4"))
    End Sub

    <Fact>
    Public Sub TextJoinsSplitAndExtraction()
        Fill("A1", "a,b,c", "A2", "ab12.5cd3", "B1", "=syriniaFGFQH(A1,"","",2)", "C1", "=syriniaFGFQH(A1,"","")",
             "B2", "=syriniaTQZDZF(A2)", "C2", "=syriniaTQZDZF(A2,0,0)", "D2", "=syriniaTQZDZF(A2,1,2)",
             "B3", "=syriniaLJZFC(A1:A2,""-"")", "C3", "=syriniaLJZF(A1:A2,A1)")
        ' Splitting "a,b,c" on "," gives b as item 2 and c with no index. LJZFC joins the range
        ' with "-", and LJZF appends A1 to the joined range.
        Assert.Equal({"b", "c", "12.5", "3", "cd", "a,b,c-ab12.5cd3", "a,b,cab12.5cd3a,b,c"},
                     {Shown("B1"), Shown("C1"), Shown("B2"), Shown("C2"), Shown("D2"), Shown("B3"), Shown("C3")})
    End Sub
End Class
