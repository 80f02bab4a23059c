-- students.mdb：教师小助手的数据库（这里是 SQLite 3 文件，见 stubs/OleDb.vb）。
-- 构建时由 part.vbproj 的 BuildStudentsDb 目标用 sqlite3 从本文件生成到 exe 旁边。
--
-- 列的顺序有意义的地方（代码按位置读 dr(3)、.Item(16)，或 insert into X values(...) 不写列名），
-- 在表前注明依据的代码行；只按列名用的列，位置随意。
-- 类型：TEXT 文本；INT 对应 Jet 的长整型和 0/1 标志（Mono.Data.Sqlite 读成 Int32）；
-- REAL 用于可能有小数的分数和平均分。

BEGIN TRANSACTION;

-- ============================== 分科、设置 ==============================

-- 分科。fenke.vb:49  insert into fenke values(?,标志)；标志从 1 起，0 表示未分科（fenke.vb:63）。
CREATE TABLE fenke (
    分科 TEXT,
    标志 INT
);

-- 程序设置，按 项目 取 值（全部是文本）。
CREATE TABLE shezhi (
    项目 TEXT,
    值 TEXT
);

-- 登录用户，只有一行。frmhelp.vb:37、49-50 按位置读 Item(0)=用户名、Item(1)=密码。
CREATE TABLE userinfo (
    用户名 TEXT,
    密码 TEXT
);

-- 注册码，只有一行。main.ListLimitCheck.vb:25 select * from zhuce 取第一行第一列；空表会抛异常。
CREATE TABLE zhuce (
    注册码 TEXT
);

-- ============================== 便签 ==============================

-- 便签分组，排序 0..7 各一行。main.TasksAndRollCall.vb:396-401 select * ... order by 排序 用 dr(0) 作组名；
-- 颜色为 "R,G,B"（main.StartupAndMenus.vb:99-103，main.TasksAndRollCall.vb:408-411）；锁定 是/否（main.StartupAndMenus.vb:118）；
-- 密码为锁定该组时设的密码（main.Notes.vb cmdlock/cmdopen）。
CREATE TABLE bianqianzhuming (
    便签组名 TEXT,
    颜色 TEXT,
    锁定 TEXT,
    排序 INT,
    密码 TEXT
);

-- 便签。main.StartupAndMenus.vb:108-109 视图按 分组 过滤、按 序号 排序；main.StartupAndMenus.vb:132 读第 2 列为便签内容。
CREATE TABLE bianqian (
    分组 INT,
    序号 INT,
    内容 TEXT
);

-- ============================== 课表、定时、每日 ==============================

-- 课表，select * ... order by 排序（main.StartupAndMenus.vb:156）。按位置读（main.Timetable.vb、main.ClockTick.vb）：
-- 0 开始时间、1 结束时间（文本时间，如 08:00，DateTime.Parse 当作今天的时刻），2 节次名称，
-- 3-9 星期一至星期日的课（单周或不分单双周），10-16 双周的星期一至星期日；"――――" 表示没课。
CREATE TABLE kebiao (
    开始时间 TEXT,
    结束时间 TEXT,
    节次 TEXT,
    星期一 TEXT,
    星期二 TEXT,
    星期三 TEXT,
    星期四 TEXT,
    星期五 TEXT,
    星期六 TEXT,
    星期日 TEXT,
    双周星期一 TEXT,
    双周星期二 TEXT,
    双周星期三 TEXT,
    双周星期四 TEXT,
    双周星期五 TEXT,
    双周星期六 TEXT,
    双周星期日 TEXT,
    排序 INT
);

-- 定时任务。main.SettingsAndLists.vb:153  insert into dingshi values(?,?,?,?,?,开始,重复,?)；
-- main.StartupAndMenus.vb:219-237、main.TasksAndRollCall.vb 按位置读 0-7。第 7 列是触发时间 "HH:mm:ss" 或 "无"
-- （main.TasksAndRollCall.vb:81 显示为"触发时间"）。开始、重复为数 0/1（视图过滤 "开始=1"）。
CREATE TABLE dingshi (
    标题 TEXT,
    描述 TEXT,
    方式 TEXT,
    时间 TEXT,
    动作 TEXT,
    开始 INT,
    重复 INT,
    触发时间 TEXT
);

-- ============================== 班级、作业、试卷、知识点 ==============================

-- 班级名单表的清单。frmmingdan.vb:99  insert into list values(?,分科标志)；第 0 列是表名。
CREATE TABLE list (
    表名 TEXT,
    分科标志 INT
);

-- 班级表的模板：frmmingdan.vb:106  select * into [班级] from model。
-- 18 列的顺序按 frmmingdan.vb:123、256 的 values(...) 和 270-290 的 dr1(0..17)；
-- 次数列的位置另见 Form1.HistoryAndNotes.vb:86（Item(8)）、:159（Item(9)）、Form1.FileExamPoints.vb:53（Item(10)）、:68（Item(11)）；
-- 第 15 列知识点见 Form1.KnowledgePoints.vb:42、Form1_2.vb:570；第 17 列错误率见 main.ListLimitCheck.vb:56、80。
-- 模板本身不放行（select into 会连行一起复制）。
CREATE TABLE model (
    姓名 TEXT,
    大写 TEXT,
    随机抽查 INT,
    作业历史未完成 TEXT,
    作业至今未完成 TEXT,
    试卷历史有问题 TEXT,
    试卷至今未处理 TEXT,
    作业临时 INT,
    作业历史未完成次数 INT,
    作业至今未完成次数 INT,
    试卷历史有问题次数 INT,
    试卷至今未处理次数 INT,
    备注 TEXT,
    随机备注 TEXT,
    随机抽查未完成 INT,
    知识点 TEXT,
    在校 TEXT,
    错误率 TEXT
);

-- 作业名称。Form1.PrepLists.vb:154  insert into zuoyelist values(?,排序,'',分科标志)；
-- Form1_2.vb:173 读第 2 列为备注。
CREATE TABLE zuoyelist (
    名称 TEXT,
    排序 INT,
    备注 TEXT,
    分科标志 INT
);

-- 测试名称。Form1.PrepLists.vb:172  insert into kaoshilist values(?,排序,'无',分科标志,?)；
-- 第 2 列知识点（Form1.RedoAndSearch.vb:94、Form1_2.vb:99），第 4 列备注。
CREATE TABLE kaoshilist (
    名称 TEXT,
    排序 INT,
    知识点 TEXT,
    分科标志 INT,
    备注 TEXT
);

-- 知识点。Form1.PrepLists.vb:190  insert into zhishilist values(?,0,?,排序,分科标志)；
-- Form1.KnowledgePoints.vb:24-31 按位置读 0 知识点、1 错误次数、2 大写、3 排序。
CREATE TABLE zhishilist (
    知识点 TEXT,
    错误次数 INT,
    大写 TEXT,
    排序 INT,
    分科标志 INT
);

-- ============================== 考试成绩 ==============================

-- 考试名称。Form2.ExamSheets.vb:110、206  insert into kaoshiname values(?,排序,分科标志,?,位置,'','无','无','无')；
-- frmerrorstat.vb:76-171 按位置读 4 位置、5 得分统计里的备注、6 分值、7 错误率、8 各题备注；
-- Form2.ScoreEntry.vb:68 读第 3 列备注。
CREATE TABLE kaoshiname (
    考试名称 TEXT,
    排序 INT,
    分科标志 INT,
    备注 TEXT,
    位置 INT,
    得分备注 TEXT,
    分值 TEXT,
    错误率 TEXT,
    各题备注 TEXT
);

-- 成绩表的模板：Form2.ExamSheets.vb:127、212  select * into 考试名称 from chengjimodel，
-- 然后 values(?,?,0,?,0,0)（:134）或 values(?,?,?,?,0,0)（:221）。
-- Form2.ScoreEntry.vb 读 dv(..)(1) 姓名、dv(..)(3) 大写；Form2.RankingAndExport.vb:171-177 写 Item(5) 查询排名。
-- 分数用 REAL：可有小数，也让导入的文本分数和 "分数 >= ?" 的文本参数按数比较。
CREATE TABLE chengjimodel (
    班级 TEXT,
    姓名 TEXT,
    分数 REAL,
    大写 TEXT,
    班级排名 INT,
    查询排名 INT
);

-- 各班平均分，只在内存里重建（Form2.RankingAndExport.vb:85-119），第 0 列班级序号、第 1 列平均分。
CREATE TABLE junfen (
    班级 TEXT,
    平均分 REAL
);

-- ============================== 初始数据 ==============================

INSERT INTO fenke VALUES ('未分科', 0);            -- 删除分科时其班级归到这里（fenke.vb:56、63、94）
INSERT INTO fenke VALUES ('语文', 1);

INSERT INTO shezhi VALUES ('分科记忆', '语文');       -- 启动时选中的分科
INSERT INTO shezhi VALUES ('最后组名', '0');          -- 便签分组（bianqianzhuming.排序）
INSERT INTO shezhi VALUES ('最后标签', '0');          -- 组内第几条便签，从 0 起
INSERT INTO shezhi VALUES ('时间推迟', '0');          -- 时钟推迟的秒数
INSERT INTO shezhi VALUES ('开学时间', '2026-09-01');
INSERT INTO shezhi VALUES ('分单双周', '否');
INSERT INTO shezhi VALUES ('启用提醒', '是');
INSERT INTO shezhi VALUES ('提示音', '是');
INSERT INTO shezhi VALUES ('播放声音', '是');
INSERT INTO shezhi VALUES ('声音文件', '');           -- 空：用 wav\tixing.mp3
INSERT INTO shezhi VALUES ('提示音文件', '');         -- 空：用 wav\system.mp3
INSERT INTO shezhi VALUES ('提前时间', '0');          -- comtixingtiqian 的序号，0 = 5 分钟
INSERT INTO shezhi VALUES ('每日必做', '备课,批改作业'); -- 逗号分隔
INSERT INTO shezhi VALUES ('开机启动', '否');
INSERT INTO shezhi VALUES ('自动登录', '否');         -- 启动时要求登录

INSERT INTO userinfo VALUES ('admin', '123456');

INSERT INTO zhuce VALUES ('');                        -- 未注册

INSERT INTO bianqianzhuming VALUES ('分组1', '255,255,225', '否', 0, '');
INSERT INTO bianqianzhuming VALUES ('分组2', '225,245,255', '否', 1, '');
INSERT INTO bianqianzhuming VALUES ('分组3', '230,255,230', '否', 2, '');
INSERT INTO bianqianzhuming VALUES ('分组4', '255,235,235', '否', 3, '');
INSERT INTO bianqianzhuming VALUES ('分组5', '240,235,255', '否', 4, '');
INSERT INTO bianqianzhuming VALUES ('分组6', '255,240,220', '否', 5, '');
INSERT INTO bianqianzhuming VALUES ('分组7', '235,250,250', '否', 6, '');
INSERT INTO bianqianzhuming VALUES ('分组8', '245,245,245', '否', 7, '');

INSERT INTO bianqian VALUES (0, 0, '欢迎使用教师小助手！');

COMMIT;
