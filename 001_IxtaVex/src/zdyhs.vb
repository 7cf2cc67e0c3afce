' Worksheet functions reached through COM: money in Chinese capitals and back, sums and counts by
' fill colour, ranks, pinyin, weekdays, month gaps, lunar dates and zodiac animals, ages, fields
' of an ID number, lookups and string joining. Many of them borrow worksheet functions such as
' Text, Round, Evaluate and IsEven from hbgape, a separate Excel started with each object and quit
' in Finalize, while the lookups read their tables through the host Excel of ThisAddIn. Module1
' holds the shared state: jcy together with the first rows hsna, hsda, hsta, hsga and hsfa limits
' how far down an unregistered copy may use a function, and sfxxpd, sfa and sfb keep the
' birthplace table between calls. Most functions start with On Error Resume Next, so a failing
' statement is skipped and the cell gets an empty or partial value instead of an error.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
''' <summary>
''' The three GUIDs give the COM class, its interface and its events; they repeat the constants
''' below, so both places change together.
''' </summary>
<ComClass("941d3fec-7887-4c9b-9951-e7de653df9d4", "7fd0dece-7add-4e8e-adbe-03abf4205b4a", "f40e1662-8bb8-4c4a-bf80-0da9d35b1309")>
Public Class zdyhs
    Public Const ClassId As String = "941d3fec-7887-4c9b-9951-e7de653df9d4"
    Public Const InterfaceId As String = "7fd0dece-7add-4e8e-adbe-03abf4205b4a"
    Public Const EventsId As String = "f40e1662-8bb8-4c4a-bf80-0da9d35b1309"
    ''' <summary>
    ''' New Excel.Application starts its own Excel process for every zdyhs object, apart from the
    ''' workbook being calculated; only its worksheet functions are called, and Finalize quits it.
    ''' </summary>
    Public hbgape As New Excel.Application
    ''' <summary>
    ''' The Excel started for hbgape ends with this object.
    ''' </summary>
    Protected Overrides Sub Finalize()
        ' An error from Quit is skipped so that MyBase.Finalize still runs.
        On Error Resume Next
        hbgape.Quit()
        MyBase.Finalize()
    End Sub
    '下面的操作可通过COM调用
    Function syriniaDXR(ByVal 数字内容 As Double)                         '实现数字转大写人民币
        On Error Resume Next
        Dim x1 As Long '数字金额(元)的整数部分
        Dim x2 As Double '数字金额(元)角的整数
        Dim x3 As Double '数字金额(元)分的整数
        Dim x4 As String '数字金额(元)的中文大写金额
        Dim x5 As String '数字金额的中文元
        Dim x6 As String '数字金额的中文角
        Dim x7 As String '数字金额的中文分
        Dim x8 As String '数字金额的中文整
        Dim x9 As String '数字金额角的中文大写数字
        Dim en1 As String '数字金额的符号
        '*********************************************************************************************************
        x1 = Int(Math.Abs(数字内容))
        ' Rounding to two places through hbgape drops anything below one fen before the digits are
        ' split, so 0.004 becomes 0.
        x2 = hbgape.Round(Math.Abs(数字内容) - x1, 2)
        ' Multiplying by 10 moves the jiao digit in front of the point; subtracting its integer
        ' part and dividing by 10 leaves only the fen as a fraction, so 0.45 gives (4.5 - 4) / 10
        ' = 0.05.
        x3 = (x2 * 10 - hbgape.Int(x2 * 10)) / 10
        '转换x1，x2，x3用Excel的“Text”函数
        x4 = hbgape.Text(x1, "[DBNum2]")
        x5 = "元"
        ' The jiao unit is written only for 0.1 or more, while x9 below is filled for any nonzero
        ' x2; for 0.05 the jiao digit is Int(0.5) = 0, printed as 零 with no unit between 元 and the
        ' fen.
        If x2 < 0.1 Then
            x6 = ""
        Else
            x6 = "角"
        End If
        If x3 < 0.01 Then
            x8 = "整"
        Else
            x8 = "分"
        End If
        If x3 < 0.01 Then
            x7 = ""
        Else
            ' Rounding x3 * 100 to a whole number turns a fraction such as 0.05 that carries
            ' binary error back into the single digit 5 before it is formatted.
            x7 = hbgape.Text(hbgape.Round(x3 * 100, 0), "[DBNum2]")
        End If
        If x2 = 0 Then
            x9 = ""
        Else
            x9 = hbgape.Text(Int(x2 * 10), "[DBNum2]")
        End If
        ' The sign comes from the original input because every digit above was taken from its
        ' absolute value.
        If 数字内容 < 0 Then '如果源数据是负数，则前面加“负”
            en1 = "负"
        Else
            en1 = ""
        End If
        '...........注意：采用文本连接符“&”生成大写人民币............
        syriniaDXR = en1 & x4 & x5 & x9 & x6 & x7 & x8
    End Function
    ''' <summary>
    ''' Rewrites the capital-numeral text into an arithmetic expression and lets hbgape.Evaluate
    ''' compute it: digits become numbers, each unit becomes a multiplication by its power of ten
    ''' followed by +, and 万 and 亿 close a bracketed group so that the whole group is multiplied. An
    ''' empty input skips all of this and leaves the result unassigned.
    ''' </summary>
    Function syriniaXXR(ByVal 大写内容 As String)                          ' 实现人民币大写金额转换成数值金额
        On Error Resume Next
        hbgape.Volatile(True)
        Dim x2 As String, x3 As String, x4 As Long, x5 As Long, x6 As Long, x8 As Long, x9 As Long
        '＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊数字金额(元)的中文大写金额＊＊＊＊＊＊＊＊＊＊
        x2 = "分角元拾佰仟万   亿"
        ' A digit's place in x3 is the number that replaces it, 零 at 0 up to 玖 at 9.
        x3 = "零壹贰叁肆伍陆柒捌玖 "
        x6 = 1
        大写内容 = Replace(大写内容, "整", "", 1, -1, 0) '将"整"字符串省略掉
        大写内容 = Replace(大写内容, "亿", ")亿", 1, -1, 0)
        大写内容 = Replace(大写内容, "万", ")万", 1, -1, 0)
        If 大写内容 <> "" Then
            x9 = Len(大写内容)
            ' Opens the bracket for the first group: the first 万, or a 亿, puts ( at the very front
            ' to pair with the ) inserted before it. Prepending shifts the text by one, so the
            ' same 万 is met again at the next x4, and x6 = 0 keeps it from being bracketed twice.
            For x4 = 1 To x9
                If Mid(大写内容, x4, 1) = "万" And x6 = 1 Then
                    大写内容 = "(" + 大写内容
                    x6 = 0
                End If
                If Mid(大写内容, x4, 1) = "亿" Then
                    大写内容 = "(" + 大写内容
                    x6 = 0
                    ' If a 万 follows the 亿, ( is put after every 亿, so the part between 亿 and 万
                    ' becomes the group that 万 multiplies.
                    For x5 = x4 + 3 To x9 + 2
                        If Mid(大写内容, x5, 1) = "万" Then
                            大写内容 = Replace(大写内容, "亿", "亿(", 1, -1, 0)
                            Exit For
                        End If
                    Next
                    ' Once a 亿 has been handled the scan stops, so the first 亿 decides the bracket
                    ' at the front.
                    Exit For
                End If
            Next
            ' Trace for 壹万贰仟元: the steps above give (壹)万贰仟元, the digits make it (1)万2仟元, and the
            ' units (1)*10000+2*1000+*1+. The clean-ups below turn that into (1)*10000+2*1000*1+,
            ' and cutting the last character leaves (1)*10000+2*1000*1, which evaluates to 12000.
            For x8 = 0 To 10
                大写内容 = Replace(大写内容, Mid(x3, x8 + 1, 1), x8, 1, -1, 0)
                大写内容 = Replace(大写内容, Mid(x2, x8 + 1, 1), "*" & 10 ^ (x8 - 2) & "+", 1, -1, 0)
            Next
            大写内容 = Replace(大写内容, "+)", ")", 1, -1, 0)
            大写内容 = Replace(大写内容, "+*", "*", 1, -1, 0)
            x9 = Len(大写内容)
            大写内容 = Left(大写内容, x9 - 1)
            syriniaXXR = hbgape.Evaluate(大写内容)
        End If
    End Function
    ''' <summary>
    ''' Adds the values of the cells in 求和区域 whose Interior.Color, the fill set on the cell itself,
    ''' equals that of 颜色单元格. There is no error handler here, so a failure in the loop, such as
    ''' adding a value that cannot be converted to a number, reaches Excel as an error rather than a
    ''' partial sum.
    ''' </summary>
    Function syriniaYSQH(ByVal 颜色单元格 As Excel.Range, ByVal 求和区域 As Excel.Range)    '相同颜色求和
        Dim x0 As Double, x1 As Excel.Range
        For Each x1 In 求和区域.Cells
            If x1.Interior.Color = 颜色单元格.Interior.Color Then x0 = x0 + x1.Value
        Next
        syriniaYSQH = x0
    End Function
    ''' <summary>
    ''' Same colour comparison as syriniaYSQH, counting the matching cells instead of adding them.
    ''' </summary>
    Function syriniaYSJS(ByVal 颜色单元格 As Excel.Range, ByVal 计数区域 As Excel.Range)    '相同颜色计数
        Dim x0 As Long, x1 As Excel.Range
        For Each x1 In 计数区域.Cells
            If x1.Interior.Color = 颜色单元格.Interior.Color Then x0 = x0 + 1
        Next
        syriniaYSJS = x0
    End Function
    ''' <summary>
    ''' Dense ranking: the rank is one more than the number of distinct scores above 个人成绩, so tied
    ''' scores share a rank and the next rank follows without a gap. For 90, 90, 85, 80 and a score
    ''' of 85 the one distinct higher score gives 2. A score not found in the column returns 越界.
    ''' 个人成绩 is an Integer, so a fractional score is rounded on the way in.
    ''' </summary>
    Function syriniaPM(ByVal 成绩库_单列 As Excel.Range, ByVal 个人成绩 As Integer)        '计算排名,
        Dim x0 As Long, x1 As Excel.Range, x2 = CreateObject("scripting.dictionary")   '考试成绩：自动产生名次，如遇相同成绩则名次相同
        For Each x1 In 成绩库_单列
            ' The dictionary only collects keys, so a repeated higher score counts once;
            ' multiplying by 1 makes the key a number.
            If x1.Value = 个人成绩 Then x0 = x0 + 1 Else If x1.Value > 个人成绩 Then x2(x1.Value * 1) = 1
        Next
        If x0 > 0 Then syriniaPM = x2.Count + 1 Else syriniaPM = "越界"
    End Function
    ''' <summary>
    ''' Encodes each character in the system's default ANSI code page; a two-byte result is read as
    ''' the 16-bit number w and compared with rising thresholds, and the first one it is below picks
    ''' the letter. Single-byte characters, values below the first threshold and values at or above
    ''' the last keep the original character, so the output has one character per input character.
    ''' </summary>
    Function syriniaSZM(ByVal 汉字所在单元格 As String) As String     '提取汉字首字母
        Dim byarr() As Byte, hz As Char, sltr As New System.Text.StringBuilder(汉字所在单元格.Length), dwhz As Char
        For Each hz In 汉字所在单元格.ToCharArray
            Dim w As Integer
            dwhz = hz
            byarr = System.Text.Encoding.Default.GetBytes(New Char() {hz})
            If byarr.Length = 2 Then
                ' The first byte is the high part: bytes &HB1 and &H40 give w = &HB140, which is
                ' not below &HB0C5 but is below &HB2C1, so the letter is B.
                w = byarr(0) * &H100 + byarr(1)
                If w < &HB0A1 Then
                    dwhz = hz
                ElseIf w < &HB0C5 Then
                    dwhz = "A"
                ElseIf w < &HB2C1 Then
                    dwhz = "B"
                ElseIf w < &HB4EE Then
                    dwhz = "C"
                ElseIf w < &HB6EA Then
                    dwhz = "D"
                ElseIf w < &HB7A2 Then
                    dwhz = "E"
                ElseIf w < &HB8C1 Then
                    dwhz = "F"
                ElseIf w < &HB9FE Then
                    dwhz = "G"
                ElseIf w < &HBBF7 Then
                    dwhz = "H"
                ElseIf w < &HBFA6 Then
                    dwhz = "J"
                ElseIf w < &HC0AC Then
                    dwhz = "K"
                ElseIf w < &HC2E8 Then
                    dwhz = "L"
                ElseIf w < &HC4C3 Then
                    dwhz = "M"
                ElseIf w < &HC5B6 Then
                    dwhz = "N"
                ElseIf w < &HC5BE Then
                    dwhz = "O"
                ElseIf w < &HC6DA Then
                    dwhz = "P"
                ElseIf w < &HC8BB Then
                    dwhz = "Q"
                ElseIf w < &HC8F6 Then
                    dwhz = "R"
                ElseIf w < &HCBFA Then
                    dwhz = "S"
                ElseIf w < &HCDDA Then
                    dwhz = "T"
                ElseIf w < &HCEF4 Then
                    dwhz = "W"
                ElseIf w < &HD1B9 Then
                    dwhz = "X"
                ElseIf w < &HD4D1 Then
                    dwhz = "Y"
                ElseIf w < &HD7FA Then
                    dwhz = "Z"
                End If
            End If
            sltr.Append(dwhz)
        Next
        Return sltr.ToString
    End Function
    ''' <summary>
    ''' For each double-byte character, finds the syllable in R whose number is the smallest one not
    ''' below the character's code and joins the syllables with single spaces. Characters whose Asc
    ''' value is zero or more, or whose code is above every number, add nothing.
    ''' </summary>
    Function syriniaPY(ByVal 汉字所在单元格 As String)               '提取汉字字母
        On Error Resume Next
        Dim x4 As Integer, pintC As Integer, e As Object, R As String, x As Integer
        Dim pys As String
        pys = ""
        ' R alternates syllable and number, with the numbers falling from start to end; after
        ' Split, even indexes hold syllables and the odd index after each holds its number.
        R = "a,20319,ai,20317,an,20304,ang,20295,ao,20292,"
        R = R + "ba,20283,bai,20265,ban,20257,bang,20242,bao,20230,bei,20051,ben,20036,beng,20032,bi,20026,bian,20002,biao,19990,bie,19986,bin,19982,bing,19976,bo,19805,bu,19784,"
        R = R + "ca,19775,cai,19774,can,19763,cang,19756,cao,19751,ce,19746,ceng,19741,cha,19739,chai,19728,chan,19725,chang,19715,chao,19540,che,19531,chen,19525,cheng,19515,chi,19500,chong,19484,chou,19479,chu,19467,chuai,19289,chuan,19288,chuang,19281,chui,19275,chun,19270,chuo,19263,ci,19261,cong,19249,cou,19243,cu,19242,cuan,19238,cui,19235,cun,19227,cuo,19224,"
        R = R + "da,19218,dai,19212,dan,19038,dang,19023,dao,19018,de,19006,deng,19003,di,18996,dian,18977,diao,18961,die,18952,ding,18783,diu,18774,dong,18773,dou,18763,du,18756,duan,18741,dui,18735,dun,18731,duo,18722,"
        R = R + "e,18710,en,18697,er,18696,"
        R = R + "fa,18526,fan,18518,fang,18501,fei,18490,fen,18478,feng,18463,fo,18448,fou,18447,fu,18446,"
        R = R + "ga,18239,gai,18237,gan,18231,gang,18220,gao,18211,ge,18201,gei,18184,gen,18183,geng,18181,gong,18012,gou,17997,gu,17988,gua,17970,guai,17964,guan,17961,guang,17950,gui,17947,gun,17931,guo,17928,"
        R = R + "ha,17922,hai,17759,han,17752,hang,17733,hao,17730,he,17721,hei,17703,hen,17701,heng,17697,hong,17692,hou,17683,hu,17676,hua,17496,huai,17487,huan,17482,huang,17468,hui,17454,hun,17433,huo,17427,"
        R = R + "ji,17417,jia,17202,jian,17185,jiang,16983,jiao,16970,jie,16942,jin,16915,jing,16733,jiong,16708,jiu,16706,ju,16689,juan,16664,jue,16657,jun,16647,"
        R = R + "ka,16474,kai,16470,kan,16465,kang,16459,kao,16452,ke,16448,ken,16433,keng,16429,kong,16427,kou,16423,ku,16419,kua,16412,kuai,16407,kuan,16403,kuang,16401,kui,16393,kun,16220,kuo,16216,"
        R = R + "la,16212,lai,16205,lan,16202,lang,16187,lao,16180,le,16171,lei,16169,leng,16158,li,16155,lia,15959,lian,15958,liang,15944,liao,15933,lie,15920,lin,15915,ling,15903,liu,15889,long,15878,lou,15707,lu,15701,lv,15681,luan,15667,lue,15661,lun,15659,luo,15652,"
        R = R + "ma,15640,mai,15631,man,15625,mang,15454,mao,15448,me,15436,mei,15435,men,15419,meng,15416,mi,15408,mian,15394,miao,15385,mie,15377,min,15375,ming,15369,miu,15363,mo,15362,mou,15183,mu,15180,"
        R = R + "na,15165,nai,15158,nan,15153,nang,15150,nao,15149,ne,15144,nei,15143,nen,15141,neng,15140,ni,15139,nian,15128,niang,15121,niao,15119,nie,15117,nin,15110,ning,15109,niu,14941,nong,14937,nu,14933,nv,14930,nuan,14929,nue,14928,nuo,14926,"
        R = R + "o,14922,ou,14921,"
        R = R + "pa,14914,pai,14908,pan,14902,pang,14894,pao,14889,pei,14882,pen,14873,peng,14871,pi,14857,pian,14678,piao,14674,pie,14670,pin,14668,ping,14663,po,14654,pu,14645,"
        R = R + "qi,14630,qia,14594,qian,14429,qiang,14407,qiao,14399,qie,14384,qin,14379,qing,14368,qiong,14355,qiu,14353,qu,14345,quan,14170,que,14159,qun,14151,"
        R = R + "ran,14149,rang,14145,rao,14140,re,14137,ren,14135,reng,14125,ri,14123,rong,14122,rou,14112,ru,14109,ruan,14099,rui,14097,run,14094,ruo,14092,"
        R = R + "sa,14090,sai,14087,san,14083,sang,13917,sao,13914,se,13910,sen,13907,seng,13906,sha,13905,shai,13896,shan,13894,shang,13878,shao,13870,she,13859,shen,13847,sheng,13831,shi,13658,shou,13611,shu,13601,shua,13406,shuai,13404,shuan,13400,shuang,13398,shui,13395,shun,13391,shuo,13387,si,13383,song,13367,sou,13359,su,13356,suan,13343,sui,13340,sun,13329,suo,13326,"
        R = R + "ta,13318,tai,13147,tan,13138,tang,13120,tao,13107,te,13096,teng,13095,ti,13091,tian,13076,tiao,13068,tie,13063,ting,13060,tong,12888,tou,12875,tu,12871,tuan,12860,tui,12858,tun,12852,tuo,12849,"
        R = R + "wa,12838,wai,12831,wan,12829,wang,12812,wei,12802,wen,12607,weng,12597,wo,12594,wu,12585,"
        R = R + "xi,12556,xia,12359,xian,12346,xiang,12320,xiao,12300,xie,12120,xin,12099,xing,12089,xiong,12074,xiu,12067,xu,12058,xuan,12039,xue,11867,xun,11861,"
        R = R + "ya,11847,yan,11831,yang,11798,yao,11781,ye,11604,yi,11589,yin,11536,ying,11358,yo,11340,yong,11339,you,11324,yu,11303,yuan,11097,yue,11077,yun,11067,"
        R = R + "za,11055,zai,11052,zan,11045,zang,11041,zao,11038,ze,11024,zei,11020,zen,11019,zeng,11018,zha,11014,zhai,10838,zhan,10832,zhang,10815,zhao,10800,zhe,10790,zhen,10780,zheng,10764,zhi,10587,zhong,10544,zhou,10533,zhu,10519,zhua,10331,zhuai,10329,zhuan,10328,zhuang,10322,zhui,10315,zhun,10309,zhuo,10307,zi,10296,zong,10281,zou,10274,zu,10270,zuan,10262,zui,10260,zun,10256,zuo,10254"
        e = Split(R, ",")
        For x4 = 1 To Len(汉字所在单元格)
            ' Asc gives a negative number for a double-byte character whose first byte has the
            ' high bit set; only those are looked up, by their absolute value.
            pintC = Asc(Mid(汉字所在单元格, x4, 1))
            If pintC < 0 Then
                pintC = Math.Abs(pintC)
                ' The scan runs from the end of the list, where the numbers are smallest, towards
                ' the start, so the first hit is the smallest number not below pintC. With pintC =
                ' 20300, ang 20295 and every later entry fail, and an 20304 is the first hit.
                For x = 791 To 1 Step -2
                    If pintC <= Val(e(x)) Then
                        pys = pys & e(x - 1) & " "
                        Exit For
                    End If
                Next
            End If
        Next
        ' Trim removes the space left after the last syllable.
        syriniaPY = Trim(pys)
    End Function
    Function syriniaXQJ(ByVal 日期 As Date)                                ' 实现日期型转星期几
        On Error Resume Next
        ' Weekday with type 2 numbers Monday as 1 and Sunday as 7, the order of the seven names
        ' passed to Choose.
        syriniaXQJ = hbgape.Choose(hbgape.Weekday(日期, 2), "星期一", "星期二", "星期三", "星期四", "星期五", "星期六", "星期日")
    End Function
    ''' <summary>
    ''' Formats the whole number n + 1 as an Excel date with a weekday-only format: aaaa gives the
    ''' Chinese weekday name and DDDD the English one. Any value other than 1 in the second argument
    ''' selects Chinese.
    ''' </summary>
    Function syriniaZXQ(ByVal 数字1到7 As Integer, Optional ByVal _0为中文1为英文 As Integer = 0)       '实现将数字1到7转换为星期几中文或英文
        On Error Resume Next
        If _0为中文1为英文 = 1 Then syriniaZXQ = hbgape.Text(数字1到7 + 1, "DDDD") Else syriniaZXQ = hbgape.Text(数字1到7 + 1, "aaaa")
    End Function
    ''' <summary>
    ''' Counts calendar months from the years and months alone, ignoring days: the 31st of one month
    ''' to the 1st of the next gives 1, and an end before the start gives a negative number.
    ''' </summary>
    Function syriniaJGYS(ByVal 起始时间 As Date, ByVal 结束时间 As Date) '实现相隔月数函数
        On Error Resume Next
        syriniaJGYS = (Year(结束时间) - Year(起始时间)) * 12 + (Month(结束时间) - Month(起始时间))
    End Function
    ''' <summary>
    ''' Counts days from the base date named in the comment below, then walks the per-year month
    ''' data in nStr, taking off 29 or 30 days per month until the remainder fits; the year index,
    ''' the month's place and the remainder give the lunar year, month and day. The result joins the
    ''' stem-branch year name, an optional 闰 with the month name, and the day name from DayStr.
    ''' </summary>
    Function syriniaYZN(ByVal 阳历时间 As Date)                            '阳历转阴历
        On Error Resume Next
        Dim sYear As Object, sMonth As Object, lDate As Object, sTmp As Object, lYear As Object, lMonth As Object
        Dim lDay As Object, iDay As Object, i As Object, leap As Object, found As Object, cMonth As Object, cDay As Object
        '--------------阳历转阴历
        lDate = 阳历时间
        Dim gan(9) As String, zhi(11) As String
        Dim DayStr(30) As String, MonStr(12) As String
        Dim VG(11) As Integer
        Dim nStr(99) As Integer 'This big mess holds the info for converting
        gan(0) = "甲": gan(1) = "乙": gan(2) = "丙": gan(3) = "丁": gan(4) = "戊": gan(5) = "己": gan(6) = "庚": gan(7) = "辛": gan(8) = "壬": gan(9) = "癸" '天干取值
        zhi(0) = "子": zhi(1) = "丑": zhi(2) = "寅": zhi(3) = "卯": zhi(4) = "辰": zhi(5) = "巳": zhi(6) = "午": zhi(7) = "未": zhi(8) = "申": zhi(9) = "酉": zhi(10) = "戌": zhi(11) = "亥" '地支取值
        DayStr(0) = "*": DayStr(1) = "初一": DayStr(2) = "初二": DayStr(3) = "初三": DayStr(4) = "初四": DayStr(5) = "初五"
        DayStr(6) = "初六": DayStr(7) = "初七": DayStr(8) = "初八": DayStr(9) = "初九": DayStr(10) = "初十"
        DayStr(11) = "十一": DayStr(12) = "十二": DayStr(13) = "十三": DayStr(14) = "十四": DayStr(15) = "十五"
        DayStr(16) = "十六": DayStr(17) = "十七": DayStr(18) = "十八": DayStr(19) = "十九": DayStr(20) = "二十"
        DayStr(21) = "廿一": DayStr(22) = "廿二": DayStr(23) = "廿三": DayStr(24) = "廿四": DayStr(25) = "廿五"
        DayStr(26) = "廿六": DayStr(27) = "廿七": DayStr(28) = "廿八": DayStr(29) = "廿九": DayStr(30) = "三十"
        MonStr(0) = "*": MonStr(1) = "正": MonStr(2) = "二": MonStr(3) = "三": MonStr(4) = "四": MonStr(5) = "五"
        MonStr(6) = "六": MonStr(7) = "七": MonStr(8) = "八": MonStr(9) = "九": MonStr(10) = "十"
        MonStr(11) = "十一": MonStr(12) = "腊"
        ' Days before each month in a year without 29 February, e.g. VG(2) = 31 + 28 = 59 for
        ' March.
        VG(0) = 0: VG(1) = 31: VG(2) = 59: VG(3) = 90: VG(4) = 120: VG(5) = 151: VG(6) = 181 '每月积累天数
        VG(7) = 212: VG(8) = 243: VG(9) = 273: VG(10) = 304: VG(11) = 334
        ' The code reads each entry bit by bit: halving it k times and taking Mod 2 gives one
        ' month's flag, 1 for 30 days and 0 for 29; a value under 4095 gives the year 12 months,
        ' otherwise 13; and Int(value / 65536) is the month that the leap month follows.
        nStr(0) = 2635: nStr(1) = 333387: nStr(2) = 1701: nStr(3) = 1748: nStr(4) = 267701 '每年各月大小及闰月信息
        nStr(5) = 694: nStr(6) = 2391: nStr(7) = 133423: nStr(8) = 1175: nStr(9) = 396438
        nStr(10) = 3402: nStr(11) = 3749: nStr(12) = 331177: nStr(13) = 1453: nStr(14) = 694
        nStr(15) = 201326: nStr(16) = 2350: nStr(17) = 465197: nStr(18) = 3221: nStr(19) = 3402
        nStr(20) = 400202: nStr(21) = 2901: nStr(22) = 1386: nStr(23) = 267611: nStr(24) = 605
        nStr(25) = 2349: nStr(26) = 137515: nStr(27) = 2709: nStr(28) = 464533: nStr(29) = 1738
        nStr(30) = 2901: nStr(31) = 330421: nStr(32) = 1242: nStr(33) = 2651: nStr(34) = 199255
        nStr(35) = 1323: nStr(36) = 529706: nStr(37) = 3733: nStr(38) = 1706: nStr(39) = 398762
        nStr(40) = 2741: nStr(41) = 1206: nStr(42) = 267438: nStr(43) = 2647: nStr(44) = 1318
        nStr(45) = 204070: nStr(46) = 3477: nStr(47) = 461653: nStr(48) = 1386: nStr(49) = 2413
        nStr(50) = 330077: nStr(51) = 1197: nStr(52) = 2637: nStr(53) = 268877: nStr(54) = 3365
        nStr(55) = 531109: nStr(56) = 2900: nStr(57) = 2922: nStr(58) = 398042: nStr(59) = 2395
        nStr(60) = 1179: nStr(61) = 267415: nStr(62) = 2635: nStr(63) = 661067: nStr(64) = 1701
        nStr(65) = 1748: nStr(66) = 398772: nStr(67) = 2742: nStr(68) = 2391: nStr(69) = 330031
        nStr(70) = 1175: nStr(71) = 1611: nStr(72) = 200010: nStr(73) = 3749: nStr(74) = 527717
        nStr(75) = 1452: nStr(76) = 2742: nStr(77) = 332397: nStr(78) = 2350: nStr(79) = 3222
        nStr(80) = 268949: nStr(81) = 3402: nStr(82) = 3493: nStr(83) = 133973: nStr(84) = 1386
        nStr(85) = 464219: nStr(86) = 605: nStr(87) = 2349: nStr(88) = 334123: nStr(89) = 2709
        nStr(90) = 2890: nStr(91) = 267946: nStr(92) = 2773: nStr(93) = 592565: nStr(94) = 1210
        nStr(95) = 2651: nStr(96) = 395863: nStr(97) = 1323: nStr(98) = 2707: nStr(99) = 265877
        '--------------阳历转阴历
        lYear = Year(lDate): lMonth = Month(lDate): lDay = Day(lDate)
        sTmp = lYear & "年"
        If lMonth < 10 Then
            sTmp = sTmp & "0" & lMonth & "月"
        Else
            sTmp = sTmp & lMonth & "月"
        End If
        If lDay < 10 Then
            sTmp = sTmp & "0" & lDay & "日"
        Else
            sTmp = sTmp & lDay & "日"
        End If
        ' Days since the base, the base itself counting as 1: 365 per whole year, one more per
        ' four years passed, plus the day and the days before the month, minus 38. For year 1921,
        ' month 2, day 8 this is 0 + 0 + 8 + 31 - 38 = 1.
        iDay = (lYear - 1921) * 365 + Int((lYear - 1921) / 4) + lDay + VG(lMonth - 1) - 38
        ' The current year's 29 February is added only once the date is past February; leap years
        ' are taken as every year divisible by 4.
        If (lYear Mod 4 = 0) And (lMonth > 2) Then iDay = iDay + 1
        'iDay是从1921年2月8日开始的天数
        found = 0
        ' Within a year the months are taken from bit leap down to bit 0, so a year's first month
        ' is its highest bit. With a flag of 1 a month has 30 days, so an iDay of 45 becomes 15
        ' and the next month is tried. A date before the base leaves iDay at 0 or less, which fits
        ' at once: year index 0, month 1.
        For i = 0 To 100
            If nStr(i) < 4095 Then
                leap = 11
            Else
                leap = 12
            End If '此判断是确定当年有无闰月，有则leap等于12，无则leap等于11（数组也是从0开始的）
            For sYear = leap To 0 Step -1
                cMonth = nStr(i)
                For sMonth = 1 To sYear
                    cMonth = Int(cMonth / 2)
                Next sMonth '取出当月的大小月标志
                cMonth = cMonth Mod 2
                If iDay <= 29 + cMonth Then '此判断是确定一年中的第几月
                    found = 1: Exit For
                Else
                    iDay = iDay - 29 - cMonth
                End If
            Next sYear
            If found = 1 Then Exit For
        Next i '此循环的作用是用iDay套月份判断的迭代,同时定下年份
        lYear = 1921 + i
        ' leap - sYear + 1 turns the bit position back into the month's place in the year, 1 for
        ' the first; in a 13-month year this place still counts the leap month.
        lMonth = leap - sYear + 1
        cDay = iDay
        If leap = 12 Then
            ' With L = Int(nStr(i) / 65536), place L + 1 is the leap month and is stored as the
            ' negative 1 - place, while later places move down by one. For L = 4, places 1 to 4
            ' stay months 1 to 4, place 5 becomes -4, shown as 闰四月, and place 6 becomes month 5.
            If lMonth = Int(nStr(i) / 65536) + 1 Then lMonth = 1 - lMonth Else If lMonth > Int(nStr(i) / 65536) + 1 Then lMonth = lMonth - 1
        End If
        ' lYear - 4 indexes both cycles: a multiple of 60 gives index 0 in each, 甲子, and the
        ' following year gives 乙丑.
        sTmp = "农历" & gan((lYear - 4) Mod 60 Mod 10) & zhi((lYear - 4) Mod 60 Mod 12) & "年" '减4是因为公元4年是甲子年
        ' A negative month marks the leap month; its name is looked up with the positive value.
        If lMonth < 1 Then
            sTmp = sTmp & "闰" & MonStr(-1 * lMonth) & "月"
        Else '若是闰月的话，为了不和正常月份冲突，在前加一个闰
            sTmp = sTmp & MonStr(lMonth) & "月"
        End If
        sTmp = sTmp & DayStr(cDay)
        syriniaYZN = sTmp
        '-------------计算农历完毕，并将结果显示出来
    End Function
    ''' <summary>
    ''' Same lunar-year search as syriniaYZN, but it returns only the animal. Because the lunar year
    ''' is used, a date before the lunar new year gets the previous year's animal.
    ''' </summary>
    Function syriniaSHX(ByVal 阳历时间 As Date)                           '阳历转生肖
        On Error Resume Next
        Dim sYear As Object, sMonth As Object, lDate As Object, sTmp As Object, lYear As Object, lMonth As Object
        Dim lDay As Object, iDay As Object, i As Object, leap As Object, found As Object, cMonth As Object, cDay As Object
        '--------------阳历到生肖
        lDate = 阳历时间
        Dim zhi(11) As String
        Dim VG(11) As Integer
        Dim nStr(99) As Integer
        zhi(0) = "鼠": zhi(1) = "牛": zhi(2) = "虎": zhi(3) = "兔": zhi(4) = "龙": zhi(5) = "蛇" '生肖取值
        zhi(6) = "马": zhi(7) = "羊": zhi(8) = "猴": zhi(9) = "鸡": zhi(10) = "狗": zhi(11) = "猪" '生肖取值
        VG(0) = 0: VG(1) = 31: VG(2) = 59: VG(3) = 90: VG(4) = 120: VG(5) = 151: VG(6) = 181 '每月积累天数
        VG(7) = 212: VG(8) = 243: VG(9) = 273: VG(10) = 304: VG(11) = 334
        nStr(0) = 2635: nStr(1) = 333387: nStr(2) = 1701: nStr(3) = 1748: nStr(4) = 267701 '每年各月大小及闰月信息
        nStr(5) = 694: nStr(6) = 2391: nStr(7) = 133423: nStr(8) = 1175: nStr(9) = 396438
        nStr(10) = 3402: nStr(11) = 3749: nStr(12) = 331177: nStr(13) = 1453: nStr(14) = 694
        nStr(15) = 201326: nStr(16) = 2350: nStr(17) = 465197: nStr(18) = 3221: nStr(19) = 3402
        nStr(20) = 400202: nStr(21) = 2901: nStr(22) = 1386: nStr(23) = 267611: nStr(24) = 605
        nStr(25) = 2349: nStr(26) = 137515: nStr(27) = 2709: nStr(28) = 464533: nStr(29) = 1738
        nStr(30) = 2901: nStr(31) = 330421: nStr(32) = 1242: nStr(33) = 2651: nStr(34) = 199255
        nStr(35) = 1323: nStr(36) = 529706: nStr(37) = 3733: nStr(38) = 1706: nStr(39) = 398762
        nStr(40) = 2741: nStr(41) = 1206: nStr(42) = 267438: nStr(43) = 2647: nStr(44) = 1318
        nStr(45) = 204070: nStr(46) = 3477: nStr(47) = 461653: nStr(48) = 1386: nStr(49) = 2413
        nStr(50) = 330077: nStr(51) = 1197: nStr(52) = 2637: nStr(53) = 268877: nStr(54) = 3365
        nStr(55) = 531109: nStr(56) = 2900: nStr(57) = 2922: nStr(58) = 398042: nStr(59) = 2395
        nStr(60) = 1179: nStr(61) = 267415: nStr(62) = 2635: nStr(63) = 661067: nStr(64) = 1701
        nStr(65) = 1748: nStr(66) = 398772: nStr(67) = 2742: nStr(68) = 2391: nStr(69) = 330031
        nStr(70) = 1175: nStr(71) = 1611: nStr(72) = 200010: nStr(73) = 3749: nStr(74) = 527717
        nStr(75) = 1452: nStr(76) = 2742: nStr(77) = 332397: nStr(78) = 2350: nStr(79) = 3222
        nStr(80) = 268949: nStr(81) = 3402: nStr(82) = 3493: nStr(83) = 133973: nStr(84) = 1386
        nStr(85) = 464219: nStr(86) = 605: nStr(87) = 2349: nStr(88) = 334123: nStr(89) = 2709
        nStr(90) = 2890: nStr(91) = 267946: nStr(92) = 2773: nStr(93) = 592565: nStr(94) = 1210
        nStr(95) = 2651: nStr(96) = 395863: nStr(97) = 1323: nStr(98) = 2707: nStr(99) = 265877
        '--------------阳历到生肖
        lYear = Year(lDate): lMonth = Month(lDate): lDay = Day(lDate)
        sTmp = lYear & "年"
        If lMonth < 10 Then
            sTmp = sTmp & "0" & lMonth & "月"
        Else
            sTmp = sTmp & lMonth & "月"
        End If
        If lDay < 10 Then
            sTmp = sTmp & "0" & lDay & "日"
        Else
            sTmp = sTmp & lDay & "日"
        End If
        iDay = (lYear - 1921) * 365 + Int((lYear - 1921) / 4) + lDay + VG(lMonth - 1) - 38
        If (lYear Mod 4 = 0) And (lMonth > 2) Then iDay = iDay + 1
        'iDay是从1921年2月8日开始的天数
        found = 0
        For i = 0 To 100
            If nStr(i) < 4095 Then
                leap = 11
            Else
                leap = 12
            End If '此判断是确定当年有无闰月，有则leap等于12，无则leap等于11（数组也是从0开始的）
            For sYear = leap To 0 Step -1
                cMonth = nStr(i)
                For sMonth = 1 To sYear
                    cMonth = Int(cMonth / 2)
                Next sMonth '取出当月的大小月标志
                cMonth = cMonth Mod 2
                If iDay <= 29 + cMonth Then '此判断是确定一年中的第几月
                    found = 1: Exit For
                Else
                    iDay = iDay - 29 - cMonth
                End If
            Next sYear
            If found = 1 Then Exit For
        Next i '此循环的作用是用iDay套月份判断的迭代,同时定下年份
        lYear = 1921 + i
        lMonth = leap - sYear + 1
        cDay = iDay
        If leap = 12 Then
            If lMonth = Int(nStr(i) / 65536) + 1 Then lMonth = 1 - lMonth Else If lMonth > Int(nStr(i) / 65536) + 1 Then lMonth = lMonth - 1
        End If
        ' The animal uses the same index as the earthly branch in syriniaYZN, so a multiple of 60
        ' for lYear - 4 gives 鼠.
        syriniaSHX = zhi((lYear - 4) Mod 60 Mod 12)
    End Function
    ''' <summary>
    ''' Whole years of age: the difference in years, less one when this year's birthday has not yet
    ''' come, judged by month and then by day. Born in month 6 on day 15 and evaluated on month 6
    ''' day 14, the month difference is 0 and the day difference -1, so one year is taken off.
    ''' </summary>
    Function syriniaDQNL(ByVal 出生日期 As Date)                          ' 实现根据出生日期求当前年龄
        On Error Resume Next
        Dim x1 As Integer, x2 As Integer, x3 As Integer, x4 As Integer
        x1 = Today.Year - Year(出生日期): x2 = Today.Month - Month(出生日期)
        If x2 < 0 Then
            x4 = 1
        ElseIf x2 = 0 Then
            x3 = Today.Day - Day(出生日期)
            If x3 < 0 Then x4 = 1
        End If
        syriniaDQNL = x1 - x4
    End Function
    Function syriniaXB(ByVal 身份证号 As Excel.Range)          '由二代身份证号得到性别
        ' An ID without a digit at place 17 (an empty cell too) returns an empty string: an error in
        ' the If's condition below would resume into its Then part.
        syriniaXB = ""
        On Error Resume Next
        If Not IsNumeric(Mid(身份证号.Value, 17, 1)) Then Exit Function
        ' Excel's IsEven tests the 17th character: even gives 女, odd gives 男.
        If hbgape.IsEven(Mid(身份证号.Value, 17, 1)) = True Then syriniaXB = "女" Else If hbgape.IsEven(Mid(身份证号.Value, 17, 1)) = False Then syriniaXB = "男"
    End Function
    ''' <summary>
    ''' Reads the year from characters 7 to 10, the month from 11 and 12 and the day from 13 and 14,
    ''' and returns them as text joined by /, not as a date value.
    ''' </summary>
    Function syriniaCSRQ(ByVal 身份证号 As Excel.Range)                    '由二代身份证号得到出生日期
        On Error Resume Next
        Dim x1 As Integer, x2 As Integer
        ' Storing the two characters in an Integer drops a leading zero, so month text 03 becomes
        ' 3.
        x1 = Mid(身份证号.Value, 11, 2)
        If Left(x1, 1) = 0 Then x1 = Right(x1, 1) Else x1 = x1
        x2 = Mid(身份证号.Value, 13, 2)
        If Left(x2, 1) = 0 Then x2 = Right(x2, 1) Else x2 = x2
        syriniaCSRQ = Mid(身份证号.Value, 7, 4) & "/" & x1 & "/" & x2
    End Function
    Function syriniaCSDZ(ByVal 身份证号 As Excel.Range)                    '由二代身份证号得到出生地点
        On Error Resume Next
        Dim sfxxmc As String, h As Integer = 0
        ' The file is read once. sfxxpd is then set to A, and later calls reuse sfa and sfb; a
        ' file that could not be read is tried again on the next call.
        If sfxxpd <> "A" Then
            sfxxmc = AppDomain.CurrentDomain.BaseDirectory & "SFZ.inf" '身份证信息部件
            Dim readtext As String = My.Computer.FileSystem.ReadAllText(sfxxmc, System.Text.Encoding.Default)
            ' Entries are separated by +syrinia+ and come in pairs: a code, then a place name.
            Dim textSplit() As String = Split(readtext, "+syrinia+")
            ' The loop stops at UBound - 1 and steps by 2 so that x + 1, the place name, exists;
            ' empty codes are skipped and h counts only the stored pairs.
            For x As Integer = 0 To UBound(textSplit) - 1 Step 2
                If textSplit(x) <> "" Then
                    sfa(h) = textSplit(x)
                    sfb(h) = textSplit(x + 1)
                    h = h + 1
                End If
            Next
            If readtext <> "" Then sfxxpd = "A"
        End If
        Dim index1 As Integer, index2 As String
        ' The first six characters of the ID are the code searched in sfa.
        index2 = Left(身份证号.Value, 6)
        ' An unregistered copy answers only for rows up to 20 below hsfa; lower rows get the
        ' notice text instead of a place.
        If jcy = False And 身份证号.Row - hsfa > 20 Then syriniaCSDZ = "【未注册】只能填写20个数据" : Exit Function
        ' Indexes 0 to 3608 are searched; when no code matches, the result is left unassigned.
        For index1 = 0 To 3608
            If sfa(index1) = index2 Then
                syriniaCSDZ = sfb(index1)
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Finds the first cell in the first column of the lookup range that contains the text of 查找内容,
    ''' using MATCH with wildcards, and returns the cell in the same row of column 返回第几列的值. The
    ''' range is rebuilt as an address string and resolved through the host Application, so it is
    ''' first made relative to the active workbook and sheet.
    ''' </summary>
    Function syriniaNLOOK(ByVal 查找内容 As Excel.Range, ByVal 查找区域 As Excel.Range, ByVal 返回第几列的值 As Integer)                               '字符串模糊匹配查找
        On Error Resume Next
        '返回第几列的值，（第几列的值是基于原区域的列，例如：原区域是D:F,想返回原区域第二列的值也就是E列的值，则第几列的值应为：2）
        Dim myRange As Excel.Range, myRange2 As Excel.Range, bangdingsheet As String, 匹配4X As Long
        Dim 查找列数 As Long, 偏移列数 As Long
        偏移列数 = 返回第几列的值 - 1
        bangdingsheet = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Dim thissheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim localAddress As String = 查找区域.Address
        Dim sheetname As String = 查找区域.Parent.Name
        Dim bkname As String = 查找区域.Parent.Parent.Name
        Dim paddress() As String = Split(localAddress, ":")
        Dim re1Address, re2Address, s1, s2 As String
        ' For $A$2:$C$50 the start column is A and the end row 50. A whole-column range such as
        ' $A:$C has no row part, so taking the third piece raises an error, re2Address stays
        ' empty, and the branch below takes the used-row count as end row and row 1 as start,
        ' giving $A1.
        re1Address = Split(paddress(0), "$")(1)
        re2Address = Split(paddress(1), "$")(2)
        If re2Address = "" Then
            re2Address = Globals.ThisAddIn.Application.Workbooks(bkname).Sheets(sheetname).UsedRange.EntireRow.rows.Count
            paddress(0) = paddress(0) & 1
        End If
        ' Application.Range resolves a bare address on the active sheet, so a prefix is added only
        ' when needed: none for the active sheet, Sheet! for another sheet of the active workbook,
        ' and '[Book]Sheet'! for another workbook.
        If bangdingsheet = bkname Then
            s1 = ""
            If thissheetname = sheetname Then
                s2 = ""
            Else
                s2 = sheetname & "!"
            End If
        Else
            s1 = "'[" & bkname & "]"
            s2 = sheetname & "'!"
        End If
        Dim strs As String = s1 & s2 & paddress(0)
        ' The search range is the first column only, from the start row to the end row, e.g.
        ' A2:A50.
        myRange = Globals.ThisAddIn.Application.Range(strs & ":" & re1Address & re2Address)
        匹配4X = myRange.Row
        查找列数 = myRange.Column
        ' The return column's letter comes from the address of the cell 返回第几列的值 - 1 columns right
        ' of the start column; for 2 with start A this is B, so the range below is B2:B50.
        Dim str3 As String = Split(Globals.ThisAddIn.Application.Cells(匹配4X, 查找列数 + 偏移列数).Address, "$")(1) '返回值所在的列
        Dim strs2 As String = s1 & s2 & str3 & 匹配4X
        myRange2 = Globals.ThisAddIn.Application.Range(strs2 & ":" & str3 & re2Address)
        ' Wildcards on both sides make MATCH with type 0 accept any cell that contains the text;
        ' *, ? and ~ inside the value still act as MATCH wildcards.
        Dim str4 As String = "*" & 查找内容.Value & "*"
        If jcy = False And 查找内容.Row - hsna > 50 Then Return "【未注册】只能查找50个数据"
        ' When MATCH finds nothing it raises an error, which Resume Next skips, so the result
        ' stays unassigned.
        syriniaNLOOK = Globals.ThisAddIn.Application.WorksheetFunction.Index(myRange2, Globals.ThisAddIn.Application.WorksheetFunction.Match(str4, myRange, 0))
    End Function
    ''' <summary>
    ''' Returns the n-th table row whose first column matches, where n is how often the lookup value
    ''' occurs from row 1 down to the lookup cell itself. With the same value in A2 and A5, the
    ''' formula beside A2 gets the first match and the one beside A5 the second, so repeated keys
    ''' walk through repeated table rows.
    ''' </summary>
    Function syriniaDLOOK(ByVal 查找值的单元格 As Excel.Range, ByVal 查找的区域范围 As Excel.Range, ByVal 返回第几列的值 As Integer, Optional ByVal _0精确匹配1模糊匹配 As Integer = 0) '关键字查找函数DLOOK，可代替VLOOKUP；最多可查找50行
        On Error Resume Next
        Dim myRange As Excel.Range, z2 As String, rang As Object, ii As Long, sum As Long, 总数 As Long
        Dim h2 As Long, z1 As String, r1 As String, r2 As String
        Dim 查找值 As String, Address1 As String, r11 As String, r22 As String, paddress As String
        Dim str5 As String, strs As String, s1address() As String, re1Address As String, re2Address As String, hh As String, hl As String
        ' As the parameter's name says, 0 (the default) compares the whole value, and any other
        ' value matches cells that contain it. Like still treats *, ?, # and [ inside the value
        ' as pattern characters.
        If _0精确匹配1模糊匹配 = 0 Then
            查找值 = 查找值的单元格.Value                                      '精确匹配
        Else
            查找值 = "*" & 查找值的单元格.Value & "*"                          '模糊匹配
        End If
        paddress = 查找值的单元格.Address
        ' For a lookup cell at $A$5 this gives A1, so yb below is A1:$A$5 on the lookup cell's own
        ' sheet.
        strs = Split(paddress, "$")(1) & "1" '得到A1格式的地址
        Dim yb As Excel.Range = 查找值的单元格.Parent.Range(strs & ":" & paddress) '创建A1：$A$n
        总数 = Globals.ThisAddIn.Application.WorksheetFunction.CountIf(yb, 查找值的单元格.Value)
        h2 = 返回第几列的值
        z1 = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        z2 = Globals.ThisAddIn.Application.ActiveSheet.Name
        Address1 = 查找的区域范围.Address
        r11 = 查找的区域范围.Parent.Name
        r22 = 查找的区域范围.Parent.Parent.Name
        s1address = Split(Address1, ":")
        re1Address = s1address(0)
        re2Address = s1address(1)
        ' hh is the end column's letter and hl its row; for a whole-column range hl cannot be
        ' read, so the used-row count replaces it and row 1 is added to the start.
        hh = Split(re2Address, "$")(1)
        hl = Split(re2Address, "$")(2)
        If hl = "" Then
            hl = Globals.ThisAddIn.Application.Workbooks(r22).Sheets(r11).UsedRange.EntireRow.rows.Count
            re1Address = re1Address & 1
        End If
        ' Same prefix rules as in syriniaNLOOK, relative to the active workbook and sheet.
        If z1 = r22 Then
            r1 = ""
            If z2 = r11 Then
                r2 = ""
            Else
                r2 = r11 & "!"
            End If
        Else
            r1 = "'[" & r22 & "]"
            r2 = r11 & "'!"
        End If
        str5 = r1 & r2 & re1Address
        myRange = Globals.ThisAddIn.Application.Range(str5 & ":" & hh & hl)
        ' Value of a multi-cell range is a 2-D array indexed from 1, so rang(ii, 1) is the key
        ' column and rang(ii, h2) the return column.
        rang = myRange.Value
        ' The limit is checked before any search: an unregistered copy answers only within 50 rows
        ' below hsda.
        If jcy = False And 查找值的单元格.Row - hsda > 50 Then syriniaDLOOK = "【未注册】只能查找50个数据" : Exit Function
        For ii = 1 To UBound(rang)
            If rang(ii, 1) Like 查找值 Then
                sum = sum + 1
                If sum = 总数 Then
                    syriniaDLOOK = rang(ii, h2)
                    Exit For
                End If
            End If
        Next
        ' A loop that ran to the end without Exit For leaves ii one past UBound, meaning no n-th
        ' match; the result is then an empty string.
        If ii > UBound(rang) Then syriniaDLOOK = ""
    End Function
    ''' <summary>
    ''' Joins the values of all key cells into one string and compares it, row by row, with the join
    ''' of the table's first lx4 columns; the first equal row returns its column 返回第几列的值. For keys a
    ''' and 1 in B2:C2 and a row holding a and 1 in H and I, both joins read a1.
    ''' </summary>
    Function syriniaTLOOK(ByVal 查找值的单元格_多个 As Excel.Range, ByVal 查找的区域范围 As Excel.Range, ByVal 返回第几列的值 As Integer)  '关键字连接查找函数，支持多列连接查找，可代替VLOOKUP；最多可查找50行。
        On Error Resume Next                                                                                                                     '例：=syriniaTLOOK(B2:C2,H2:J51,3)
        Dim myRange As Excel.Range, z2 As String, s0 As Excel.Range, rang As Object, ii As Long, jj As Long
        Dim h2 As Long, z1 As String, r1 As String, r2 As String
        Dim Address1 As String, r11 As String, r22 As String
        Dim str5 As String, s1address() As String, re1Address As String, re2Address As String, hh As String, hl As String
        Dim lx4 As String
        Dim 查找值拼接字符串 As String = "", 关键字以上的行数之和 As String = ""
        ' lx4, the number of key columns, sets how many leading table columns each row joins.
        lx4 = 查找值的单元格_多个.Columns.Count
        For Each s0 In 查找值的单元格_多个.Cells '关键字拼接以CSTR的方式拼接
            查找值拼接字符串 = 查找值拼接字符串 & s0.Value
        Next
        h2 = 返回第几列的值
        z1 = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        z2 = Globals.ThisAddIn.Application.ActiveSheet.Name
        Address1 = 查找的区域范围.Address                      '遍历地址的时候用
        r11 = 查找的区域范围.Parent.Name
        r22 = 查找的区域范围.Parent.Parent.Name
        s1address = Split(Address1, ":")
        re1Address = s1address(0)
        re2Address = s1address(1)
        hh = Split(re2Address, "$")(1)
        hl = Split(re2Address, "$")(2)
        If hl = "" Then
            hl = Globals.ThisAddIn.Application.Workbooks(r22).Sheets(r11).UsedRange.EntireRow.rows.Count
            re1Address = re1Address & 1
        End If
        If z1 = r22 Then
            r1 = ""
            If z2 = r11 Then
                r2 = ""
            Else
                r2 = r11 & "!"
            End If
        Else
            r1 = "'[" & r22 & "]"
            r2 = r11 & "'!"
        End If
        str5 = r1 & r2 & re1Address
        myRange = Globals.ThisAddIn.Application.Range(str5 & ":" & hh & hl)
        rang = myRange.Value
        ' The limit counts from the first row of the key cells, 50 rows below hsta.
        If jcy = False And 查找值的单元格_多个.Row - hsta > 50 Then syriniaTLOOK = "【未注册】只能查找50个数据" : Exit Function
        For ii = 1 To UBound(rang)
            For jj = 1 To lx4
                关键字以上的行数之和 = 关键字以上的行数之和 & rang(ii, jj)
            Next jj '如果关键字以上行数之和与查找值的拼接字符串依次对比相等, 则以下的代码执行; 否则, 退到jj的循环外层循环ii
            If 关键字以上的行数之和 = 查找值拼接字符串 Then
                syriniaTLOOK = rang(ii, h2)
                Exit For
            Else
                关键字以上的行数之和 = ""
            End If
        Next
        If ii > UBound(rang) Then syriniaTLOOK = ""
    End Function
    ''' <summary>
    ''' Returns column 返回第几列的值 of the 返回第几个值-th table row whose first column matches the lookup
    ''' value with Like, counting from the top. For 3 the first two matches are passed over; 0, a
    ''' negative count, or fewer matches than asked give an empty string.
    ''' </summary>
    Function syriniaDGLOOK(ByVal 查找值的单元格 As Excel.Range, ByVal 查找的区域范围 As Excel.Range, ByVal 返回第几列的值 As Integer, ByVal 返回第几个值 As Integer) '关键字第几列的第几个值函数DGLOOK，可代替VLOOKUP；最多可查找50行；
        On Error Resume Next                                           '即如果有M4个重复的值，最后一个入围中，前面M3个，返回第M4个值，这只在排序后是精确的；
        Dim myRange As Excel.Range, z2 As String, rang As Object, ii As Long, sum As Long
        Dim h2 As Long, z1 As String, r1 As String, r2 As String
        Dim Address1 As String, r11 As String, r22 As String, paddress As String
        Dim str5 As String, strs As String, s1address() As String, re1Address As String, re2Address As String, hh As String, hl As String, ll As Long
        Dim YS As String
        YS = 查找值的单元格.Value
        paddress = 查找值的单元格.Address
        strs = Split(paddress, "$")(1) & "1" '得到A1格式的地址
        Dim yb As Excel.Range = Globals.ThisAddIn.Application.Range(strs & ":" & paddress) '创建A1：$A$n
        ll = 返回第几个值
        h2 = 返回第几列的值
        z1 = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        z2 = Globals.ThisAddIn.Application.ActiveSheet.Name
        Address1 = 查找的区域范围.Address                     '遍历地址的时候用
        r11 = 查找的区域范围.Parent.Name
        r22 = 查找的区域范围.Parent.Parent.Name
        s1address = Split(Address1, ":")
        re1Address = s1address(0)
        re2Address = s1address(1)
        hh = Split(re2Address, "$")(1)
        hl = Split(re2Address, "$")(2)
        If hl = "" Then
            hl = Globals.ThisAddIn.Application.Workbooks(r22).Sheets(r11).UsedRange.EntireRow.rows.Count
            re1Address = re1Address & 1
        End If
        If z1 = r22 Then
            r1 = ""
            If z2 = r11 Then
                r2 = ""
            Else
                r2 = r11 & "!"
            End If
        Else
            r1 = "'[" & r22 & "]"
            r2 = r11 & "'!"
        End If
        str5 = r1 & r2 & re1Address
        myRange = Globals.ThisAddIn.Application.Range(str5 & ":" & hh & hl)
        rang = myRange.Value
        If jcy = False And 查找值的单元格.Row - hsga > 50 Then syriniaDGLOOK = "【未注册】只能查找50个数据" : Exit Function
        For ii = 1 To UBound(rang)
            ' The lookup value itself is the Like pattern, so *, ?, # and [ in it act as pattern
            ' characters.
            If rang(ii, 1) Like YS Then
                sum = sum + 1
                If sum = ll Then
                    syriniaDGLOOK = rang(ii, h2)
                    Exit For
                End If
            End If
        Next
        If ii > UBound(rang) Then syriniaDGLOOK = ""
    End Function
    ''' <summary>
    ''' Puts the separator before every value, then cuts the first one off: a, b and c with - give
    ''' -a-b-c and then a-b-c. An empty cell still adds its separator, so a, empty, c gives a--c.
    ''' </summary>
    Function syriniaLJZFC(ByVal 字符串所在区域 As Excel.Range, ByVal 用来连接的字符 As String)       '将区域内的字符连接到一起，外加连接符，首个连接符去掉；
        On Error Resume Next
        Dim s2 As String = "", t3 As Excel.Range
        For Each t3 In 字符串所在区域.Cells
            s2 = s2 & 用来连接的字符 & t3.Value
        Next
        syriniaLJZFC = Mid(s2, Len(用来连接的字符) + 1)
    End Function
    ''' <summary>
    ''' Joins every cell of each argument, row by row within a range and ranges in argument order,
    ''' with no separator.
    ''' </summary>
    Function syriniaLJZF(ParamArray 字符串所在区域()) As String        '将区域内的字符连接到一起，无分隔符
        On Error Resume Next
        Dim t1 As String = "", i As Integer, j As Integer, k As Integer
        For i = 0 To UBound(字符串所在区域)
            For j = 1 To 字符串所在区域(i).Rows.Count
                For k = 1 To 字符串所在区域(i).Columns.Count
                    t1 = t1 & 字符串所在区域(i).Cells(j, k).value
                Next
            Next
        Next
        syriniaLJZF = t1
    End Function
    ''' <summary>
    ''' Excel's TRIM first removes leading and trailing spaces and reduces inner runs of spaces to
    ''' one; ws is then the index of the last piece. For a,b,c and a comma ws is 2: 2 returns b,
    ''' while 0 or any number above 2 returns c.
    ''' </summary>
    Function syriniaFGFQH(ByVal 字符单元格 As Excel.Range, ByVal 分隔符 As String, Optional ByVal 返回第几个字符_0为最后一个 As Integer = 0) As String '根据分隔符取值，可用空格，逗号；可取分隔符最后一个，可取第几个；且可以超过分隔符个数
        On Error Resume Next
        Dim ws As Integer, ss As String
        ws = UBound(Split(hbgape.Trim(字符单元格), 分隔符))
        If 返回第几个字符_0为最后一个 = 0 Or 返回第几个字符_0为最后一个 > ws Then
            ss = Split(hbgape.Trim(字符单元格), 分隔符)(ws)
        Else
            ss = Split(hbgape.Trim(字符单元格), 分隔符)(返回第几个字符_0为最后一个 - 1)
        End If
        syriniaFGFQH = ss
    End Function
    ''' <summary>
    ''' A VBScript regular expression lists runs of one kind: numbers with an optional decimal part
    ''' in mode 0, or runs without digits in any other mode, where a dot counts as text only when no
    ''' digit follows it. For ab12.5cd3 mode 0 finds 12.5 and 3, and the other mode finds ab and cd.
    ''' </summary>
    Function syriniaTQZDZF(ByVal 字符所在单元格 As String, Optional ByVal 字符类型_数字0非数字1 As Integer = 0, Optional ByVal 提取第几段字符_0为最后一个 As Integer = 1) '单纯提取数值，或单纯提取非数字字符，方便公式处理
        On Error Resume Next
        Dim reg, mstring, mval, m
        reg = CreateObject("VBSCRIPT.REGEXP")
        If 字符类型_数字0非数字1 = "0" Then
            m = 字符所在单元格: mval = 提取第几段字符_0为最后一个 - 1
            With reg
                .Global = True
                .Pattern = "\d+(\.\d+)?"
                mstring = .Execute(m)
                ' The segment number counts from 1; 0, or a number past the last match, selects
                ' the last one, so 1 gives 12.5 and 0 or 9 gives 3. With no match at all, Item(-1)
                ' fails, Resume Next skips it and the result stays unassigned.
                If mval >= mstring.Count Or mval = -1 Then mval = mstring.Count - 1
                syriniaTQZDZF = mstring.Item(mval).Value
            End With
        Else
            m = 字符所在单元格: mval = 提取第几段字符_0为最后一个 - 1
            With reg
                .Global = True
                .Pattern = "([^\d.]|\.(?!\d))+"
                mstring = .Execute(m)
                If mval >= mstring.Count Or mval = -1 Then mval = mstring.Count - 1
                syriniaTQZDZF = mstring.Item(mval).Value
            End With
        End If
        reg = Nothing
    End Function
End Class
