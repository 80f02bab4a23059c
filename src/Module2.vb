Imports System.Data.OleDb
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' 全局变量和公用函数，程序从这里的 Main 启动。
''' </summary>
Module Module2
    Public con As OleDbConnection           '全程共用的数据库连接，启动时打开
    Public frmmain As main                  '正在运行的主窗口
    Public twice As Integer                 '为1时主窗口不启动Timer1
    Public taskabout As String              '定时任务：-1表示新建，否则为任务的动作说明
    Public bytefenke As Byte                '当前分科的标志
    Public strfenke As String               '当前分科名
    Public isviewall As Integer             '0在校，1离校，2全部
    Public banjidaochu As String            '要导出名单的班级表名
    Public zuoye, kaoshi, kaoshi2 As Integer    '作业、试卷记录位数和错误率项数
    Public strexamname As String            '所选试卷序号，分号后为统计方式
    Public bijiaobanji As String            '比较的项目，逗号分隔，最后一项为标题
    Public zongfenflag As Integer           '1为多次考试比较，2为总名单
    Public jinname(), jinmingci(), tuiname(), tuimingci(), baochiname(), weichadaoname(), zongname() As String
    Public shijianyanchi As String          '时间推迟（秒）
    Public kaixueriqi As String             '开学时间
    Public danshuangflag As String          '是否分单双周
    Public mp3tixing As Integer             '提醒时播放声音
    Public shengyindizhi As String          '提醒声音文件
    Public bzzc As String                   '注册码
    Public tixingflag As Integer            '1上课提醒，2定时任务
    Public tixingstr As String              '上课提醒的内容

    ''' <summary>
    ''' Start-up runs in a fixed order. The connection is opened first because denglu queries
    ''' through con, and frmmain is assigned before Application.Run so other forms can reach the
    ''' main window through it. When denglu returns False, Main returns without starting a message
    ''' loop and the program ends.
    ''' </summary>
    Public Sub Main()
        lianjie()
        If Not denglu() Then Exit Sub
        frmmain = New main
        Application.Run(frmmain)
    End Sub

    ''' <summary>
    ''' 打开程序目录下的 students.mdb。
    ''' </summary>
    Public Sub lianjie()
        ' The database is the students.mdb file next to the executable, opened through the Jet 4.0
        ' OLE DB provider, which loads only into 32-bit processes.
        con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Jet OleDb:Database Password=YOUR_DB_PASSWORD;Data Source=" & Application.StartupPath & "\students.mdb")
        ' Open throws if the file is missing or the password is rejected. Main does not catch it,
        ' so start-up stops here.
        con.Open()
    End Sub

    ''' <summary>
    ''' 自动登录时直接通过，否则输入用户名和密码与 userinfo 比对。
    ''' </summary>
    Public Function denglu() As Boolean
        ' ExecuteScalar returns Nothing when no 自动登录 row exists. Nothing does not equal "是", so a
        ' missing setting leads on to the prompts.
        Dim cmd As New OleDbCommand("select 值 from shezhi where 项目='自动登录'", con)
        If cmd.ExecuteScalar = "是" Then Return True
        Dim yh, mm As String
        ' InputBox returns an empty string when cancelled, so a cancelled prompt is checked as an
        ' empty user name or password and does not end the login by itself.
        yh = InputBox("请输入用户名", "登录")
        mm = InputBox("请输入密码", "登录")
        ' The same command object is reused. Its Parameters collection is still empty here, so the
        ' two values below bind by position to the two ? placeholders, user name first.
        cmd.CommandText = "select count(*) from userinfo where 用户名=? and 密码=?"
        cmd.Parameters.AddWithValue("?", yh)
        cmd.Parameters.AddWithValue("?", mm)
        ' Any count above zero lets the login through, including duplicate matching rows.
        If cmd.ExecuteScalar = 0 Then
            MsgBox("用户名或密码错误！", MsgBoxStyle.Information, "提醒")
            Return False
        End If
        Return True
    End Function

    '注册码的验证公钥：注册码是作者私钥对本机标识的签名（RSA，SHA256），这里只能验证，不能生成
    Private Const gongyao As String = "<RSAKeyValue><Modulus>0BpJbbIE36yABTD28hIPXlRmGp7nwGijFExW4iSBUXM140VmozOkHFmR2K6KNuH86O69V4DfTTOZNpjvHNXisf7cUmA5CoPh96IgwIaifKO6CEFD8dr97cluOwI/ibLhR+SBAlSO53o3EXjosTmTa85T8DJ8pjyuacYCY6rsTD0D+SnuqJVxENox3S7x8zKcz/57c5Vst+A6Z0p3ErO/i7j1qE3d/VAn9pZwB+7Femy/+tFKXUSVsdvWqb08SOzxIeRPuwsXFC+hCckSrbxqtjXRIy82IrX9w3XtJGJdZOzEIc0kn4wJjWhe4taVUQasdFtZr1WnyRiDnEpz2ZtlKQ==</Modulus><Exponent>AQAB</Exponent></RSAKeyValue>"

    ''' <summary>
    ''' 本机标识：由机器名和用户名组成，用户把它发给作者换取注册码。
    ''' </summary>
    Public Function jiqima() As String
        ' The signature covers this exact text. Changing the prefix, the machine name or the
        ' Windows user name makes an existing code fail verification.
        Return "教师小助手|" & Environment.MachineName & "|" & Environment.UserName
    End Function

    ''' <summary>
    ''' 注册检验：表 zhuce 中的注册码（Base64）是本机标识的有效签名返回1，否则返回0。
    ''' </summary>
    Public Function jy() As Integer
        '空码直接不通过（Mono 验证空签名时会抛出数组越界）
        If Trim(bzzc) = "" Then Return 0
        ' jy reads the global bzzc, not the zhuce table, so bzzc must already hold the stored code
        ' before the result means anything. Only the FormatException from Convert.FromBase64String
        ' is caught; other exceptions reach the caller.
        Try
            Using rsa As New RSACryptoServiceProvider
                rsa.FromXmlString(gongyao)
                ' VerifyData hashes the UTF-8 bytes of jiqima() with SHA-256 and checks the
                ' decoded code as a PKCS#1 v1.5 signature. A mismatch returns False, and the
                ' function falls through to 0.
                If rsa.VerifyData(Encoding.UTF8.GetBytes(jiqima()), Convert.FromBase64String(Trim(bzzc)), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1) Then Return 1
            End Using
        Catch ex As FormatException     '不是 Base64 的码
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' n个"是"，每个字符是一次记录的标志。
    ''' </summary>
    Public Function shis(ByVal n As Integer) As String
        ' n = 0 gives an empty string, and a negative n makes the String constructor throw.
        Return New String("是"c, n)
    End Function

    ''' <summary>
    ''' 接在逗号列表后面的n项"无"，如 wus(2) 为 ",无,无"。
    ''' </summary>
    Public Function wus(ByVal n As Integer) As String
        ' For n of zero or less the loop does not run and the result is empty, so no comma is
        ' added.
        Dim s As New StringBuilder
        For k = 1 To n
            s.Append(",无")
        Next
        Return s.ToString
    End Function

    ''' <summary>
    ''' GB2312二级汉字（D8A1-F7FE，按部首排列，没有拼音顺序）的拼音首字母，一行一个区（94个）。
    ''' </summary>
    Private ReadOnly erjizimu As String = String.Concat(
        "CJWGNSPGCGNEGYPBTYYZDXYKYGTZJNMJQMBSGZSCYJSYYFPGKBZGYDYWJKGKLJSWKPJQHYJWRDZLSGMRYPYWWCCKZNKYYG",
        "TTNJJEYKKZYTCJNMCYLQLYPYQFQRPZSLWBTGKJFYXJWZLTBNCXJJJJTXDTTSQZYCDXXHGCKBPHFFSSTYBGMXLPBYLLBHLX",
        "SMZMYJHSOJNGHDZQYKLGJHSGQZHXQGKEZZWYSCSCJXYEYXADZPMDSSMZJZQJYZCJJFWQJBDZBXGZNZCPWHKXHQKMWFBPBY",
        "DTJZZKQHYLYGXFPTYJYYZPSZLFCHMQSHGMXXSXJYQDCSBBQBEFSJYHWWGZKPYLQBGLDLCCTNMAYDDKSSNGYCSGXLYZAYPN",
        "PTSDKDYLHGYMYLCXPYCJNDQJWQQXFYYFJLEJPZRXCCQWQQSBZKYMGPLBMJRQCFLNYMYQMSQTRBCJTHZTQFRXQHXMJJCJLX",
        "XGJMSHZKBSWYEMYLTXFSYDSGLYCJQXSJNQBSCTYHBFTDCYJDJWYGHQFRXWCKQKXEBPTLPXJZSRMEBWHJLBJSLYYSMDXLCL",
        "QKXLHXJRZJMFQHXHWYWSBHTRXXGLHQHFNMGYKLDYXZPYLGGSMTCFPAJJZYLJTYANJGBJPLQGDZYQYAXBKYSECJSZNSLYZH",
        "ZXLZCGHPXZHZNYTDSBCJKDLZYYFWYDLEBBGQYZKGGLDNDNYSKJSHDLYXBCGHXYPKDJMMZNGMMCLGWZSZXZJFZNMLZZTHCS",
        "YDBDLLSCDDNLKJYKJSYCJLKOHQASDKNHCSGANHDAASHTCPLCPQYBSDMPJLPCJOQLCDHJJYSPRCHNWJNLHLYYQYHWZPTCZG",
        "WWMZFFJQQQQYXACLBHKDJXDGMMYDJXZLLSYGXGKJRYWZWYCLZMSSJZLDBYDCFCXYHLXCHYZJQSQQAGMNYXPFRKSSBJLYXY",
        "SYGLNSCMHCWWMNZJJLXXHCHSYZSTTXRYCYXBYHCSMXJSZNPWGPXXTAYBGAJCXLYXDCCWZOCWKCCSBNHCPDYZNFCYYTYCKX",
        "KYBSQKKYTQQXFCWCHCYKELZQBSQYJQCCLMTHSYWHMKTLKJLYCXWHEQQHTQHQPQSQSCFYMMDMGBWHWLGSLLYSTLMLXPTHMJ",
        "HWLJZYHZJXHTXJLHXRSWLWZJCBXMHZQXSDZPMGFCSGLSXYMJSHXPJXWMYQKSMYPLRTHBXFTPMHYXLCHLHLZYLXGSSSSTCL",
        "SLDCLRPBHZHXYYFHBMGDMYCNQQWLQHJJCYWJZYEJJDHPBLQXTQKWHLCHQXAGTLXLJXMSLJHTZKZJECXJCJNMFBYCSFYWYB",
        "JZGNYSDZSQYRSLJPCLPWXSDWEJBJCBCNAYTWGMPAPCLYQPCLZXSBNMSGGFNZJJBZSFZYNDXHPLQKZCZWALSBCCJXSYZGWK",
        "YPSGXFZFCDKHJGXTLQFSGDSLQWZKXTMHSBGZMJZRGLYJBPMLMSXLZJQQHZYJCZYDJWBWJKLDDPMJEGXYHYLXHLQYQHKYCW",
        "CJMYYXNATJHYCCXZPCQLBZWWYTWBQCMLPMYRJCCCXFPZNZZLJPLXXYZTZLGDLDCKLYRZZGQTGJHHGJLJAXFGFJZSLCFDQZ",
        "LCLGJDJZSNZLLJPJQDCCLCJXMYZFTSXGCGSBRZXJQQCTZHGYQTJQQLZXJYLYLBCYAMCSTYLPDJBYREGKLZYZHLYSZQLZNW",
        "CZCLLWJQJJJKDGJZOLBBZPPGLGHTGZXYJHZMYCNQCYCYHBHGXKAMTXYXNBSKYZZGJZLQJDFCJXDYGJQJJPMGWGJJJPKQSB",
        "GBMMCJSSCLPQPDXCDYYKYPCJDDYYGYWRHJRTGZNYQLDKLJSZZGZQZJGDYKSHPZMTLCPWNJYFYZDJCNMWESCYGLBTZCGMSS",
        "LLYXYSXSBSJSBBSGGHFJLYPMZJNLYYWDQSHZXTYYWHMCYHYWDBXBTLMSYYYFSXJCBDXXLHJHFSSXZQHFZMZCZTQCXZXRTT",
        "DJHNNYZQQMTQDMMGYYDXMJGDHCDYZBFFALLZTDLTFXMXQZDNGWQDBDCDJDXBZGSQQDDJCMBKZFFXMKDMDSYYSZCMLJDSYN",
        "SPRSKMKMPCKLGTBQTFZSWTFGGLYPLLJZHGJJGYPZLTCSMCNBTJBQFKTHBYZGKPBBYMTDSSXTBNPDKLEYCJNYDDYKZDDHQH",
        "SDZSCTARLLTKZLGECLLKJLQJAQNBDKKGHPJTZQKSECSHALQFMMGJNLYJBBTMLYZXDCJPLDLPCQDHZYCBZSCZBZMSLJFLKR",
        "ZJSNFRGJHXPDHYJYBZGDLQCSEZGXLBLGYXTWMABCHECMWYJYZLLJJYHLGNDJLSLYGKDZPZXJYYZLWCXSZFGWYYDLYHCLJS",
        "CMBJHBLYZLYCBLYDPDQYSXQZBYTDKYXJYYCNRJMPDQGKLCLJBCTBJDDBBLBLCZQRPPXJCJLZCSHLTOLJNMDDDLNGKATHQH",
        "JHYKHEZNMSHRPHQQJCHGMFPRXHJGDYCHGHLYRZQLCYQJNZSQTKQJYMSZSWLCFQQQXYFGGYPTQWLMCRNFKKFSYYLQBMQAMM",
        "MYXCTPSHCPTXXZZSMPHPSHMCLMLDQFYQXSZYJDJJZZHQPDSZGLSTJBCKBXYQZYSGPSXQZQZRQTBDKYXZKHHGFLBCSMDLDG",
        "DZDBLZYYCXNNCSYBZBFGLZZXSWMSCCMQNJQSBDQSJTXXMBLTXZCLZSHZCXRQJGJYLXZFJPHYMZQQYDFQJJLZZNZJSDGZYG",
        "CTXMZYSCTLKPHTXHTLBJXJLXSCDQXCBBTJFQZFSLTJBTKQBXXJJLJCHCZDBZJDCZJDCPRNMQCJPFCZLCLZXZDMXMPHJSGZ",
        "GSZZQJYLWTJPFSYAXMCJBTZKYCWMYTZSJJLQCQLWZMALBXYFBPNLSFHTGJWEJJXXGLLJSTGSHJQLZFKCGNNDSZFDEQFHBS",
        "AQTGYLBXMMYGSZLDYDQMJJRGBJTKGDHGKBLQKBDMBYLXWCXYTTYBKMRTJZXQJBHLMHMJJZMQASLDCYXYQDLQCAFYWYXQHZ")

    ''' <summary>
    ''' 取姓名的拼音首字母（大写），汉字按GB2312的拼音分区查找（二级汉字查erjizimu），其他字符原样大写。
    ''' </summary>
    Public Function IndexCode(ByVal s As String) As String
        ' Each character is encoded on its own. Chinese characters and full-width symbols give two
        ' bytes and ASCII gives one. A character with no GB2312 form comes back as a single
        ' replacement byte, so it goes to the last branch and keeps its own character.
        Dim gb = Encoding.GetEncoding("gb2312")
        ' bianjie holds ascending code boundaries, 24 of them for the 23 letters of zimu. Range k
        ' runs from bianjie(k) up to but not including bianjie(k + 1) and maps to zimu(k).
        Dim bianjie() As Integer = {45217, 45253, 45761, 46318, 46826, 47010, 47297, 47614, 48119, 49062, 49324, 49896, 50371, 50614, 50622, 50906, 51387, 51446, 52218, 52698, 52980, 53689, 54481, 55290}
        Dim zimu As String = "ABCDEFGHJKLMNOPQRSTWXYZ"
        Dim jieguo As New StringBuilder
        For Each c In s
            Dim b = gb.GetBytes(c.ToString)
            ' Second-level characters have a lead byte from D8 to F7, and the index is row times
            ' 94 plus column. Example: bytes D9 A3 give (D9 - D8) * 94 + (A3 - A1) = 94 + 2 = 96,
            ' the 97th letter of erjizimu.
            If b.Length = 2 AndAlso b(0) >= &HD8 AndAlso b(0) <= &HF7 AndAlso b(1) >= &HA1 Then
                jieguo.Append(erjizimu((b(0) - &HD8) * 94 + b(1) - &HA1))
            ElseIf b.Length = 2 Then
                ' Other two-byte characters are looked up by their 16-bit code. Example: a code of
                ' 45300 lies between bianjie(1) = 45253 and bianjie(2) = 45761, so k = 1 and
                ' zimu(1), B, is appended. A code below 45217 or at least 55290 matches no range
                ' and appends nothing, so that character drops out of the result.
                Dim code = b(0) * 256 + b(1)
                ' The scan runs from the highest range down and stops at the first hit. The ranges
                ' do not overlap, so the direction does not change the result.
                For k = bianjie.Length - 2 To 0 Step -1
                    If code >= bianjie(k) And code < bianjie(k + 1) Then
                        jieguo.Append(zimu(k))
                        Exit For
                    End If
                Next
            Else
                jieguo.Append(Char.ToUpper(c))
            End If
        Next
        Return jieguo.ToString
    End Function
End Module

''' <summary>
''' TOKEN_PRIVILEGES，只含一个特权（LUID 和属性）。
''' </summary>
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)>
Friend Structure TokPriv1Luid
    ''' <summary>
    ''' With Pack 1 and sequential layout the structure is 16 bytes: a 4-byte Count, the 8-byte Luid
    ''' (Long is 64-bit) and a 4-byte Attr, with no padding. Count is the number of privilege
    ''' entries, and this layout has room for one.
    ''' </summary>
    Public Count As Integer
    Public Luid As Long
    Public Attr As Integer
End Structure
