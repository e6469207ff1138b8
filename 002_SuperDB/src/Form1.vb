''' <summary>
''' A WinForms editor for five CSV tables of 21 columns each: Main allows a single running instance,
''' a load button picks a table into jan and flname, and Yomi fills DataGridView1 from the file.
''' Cell edits go through the CellClick, dirty-state and value-changed handlers, which mark the
''' table dirty in svf and keep one step of undo in bcx, bcy, bcdt and bcf. Dsave writes the grid
''' back, drops rows whose name column is "-" and renumbers IDs. The row index gyo doubles as a
''' guard: code that changes cells itself sets it to -1 so the edit handlers stand aside. A
''' substring search lists "row-column" hits in ListBox4, and clicking a hit selects that cell.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Column of the cell last clicked. CellValueChanged converts column 2 by it, and
    ''' DataGridView1_Click picks the hint text and picker list from it.
    ''' </summary>
    Public retu As Integer
    ''' <summary>
    ''' Row of the clicked cell, or -1 when none is active. Code that writes cells itself sets it to
    ''' -1 first so CellValueChanged and CurrentCellDirtyStateChanged skip their work.
    ''' </summary>
    Public gyo As Integer
    ''' <summary>
    ''' Number of the open table, 1 to 5, set by the five load handlers. It stays 0 until one is
    ''' opened, so closing before that asks nothing. It indexes svf, gyosu and Tb.
    ''' </summary>
    Public jan As Integer
    ''' <summary>
    ''' Single-step undo: bcx and bcy hold the cell whose earlier text is kept in bcdt, and bcf is 1
    ''' once that cell has changed since, which enables Backc.
    ''' </summary>
    Public bcx As Integer
    Public bcy As Integer
    Public bcf As Integer
    Public tbg As Integer
    ''' <summary>
    ''' Save state per table, indexed by jan: 0 after a load or save, 1 after an edit, 2 after a
    ''' header click. Any value above 0 makes closing or Dyomi offer a save.
    ''' </summary>
    Public svf(7) As Integer
    Public sru(31) As Integer
    ''' <summary>
    ''' Data rows per table. Yomi sets it to the records read minus the header, and Gyoplus adds one
    ''' per new row. The save and search loops are bounded by it.
    ''' </summary>
    Public gyosu(7) As Integer
    Public bcdt As String
    ''' <summary>
    ''' ID prefixes for tables 1 to 5, filled in Form1_Load; index 0 is left empty. Dsave and
    ''' Gyoplus build IDs as prefix plus running number.
    ''' </summary>
    Public Tb(10) As String
    ''' <summary>
    ''' File Yomi reads, set by each load handler to the same path Dsave chooses for that jan.
    ''' </summary>
    Public flname As String

    ''' <summary>
    ''' Runs the form only if the process can take the named mutex at once, so a second copy exits
    ''' without showing a window.
    ''' </summary>
    <STAThread()>
    Shared Sub Main()
        ' A named mutex is visible to every process in the session under this name, which is what
        ' lets two copies see each other.
        Dim mutexName As String = "DBSpr"
        Dim mutexObj As New System.Threading.Mutex(False, mutexName)
        Dim hasHold As Boolean = False
        Try
            Try
                ' ミューテックスの所有権の要求
                hasHold = mutexObj.WaitOne(0, False)
            Catch ex As System.Threading.AbandonedMutexException
                ' An abandoned mutex was left by a process that ended while holding it. The wait
                ' still grants ownership to this thread, so startup goes on.
                hasHold = True
            End Try

            ' 2重起動されていないか確認
            If Not hasHold Then
                Return ' 2重起動されているので、終了
            End If

            ' 元々のMain関数の処理
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            ' Run blocks until the form closes, so the mutex stays owned for the whole life of the
            ' window.
            Application.Run(New Form1)
        Finally
            ' ミューテックスを解放
            If hasHold Then
                ' Only the owning thread may release; a copy that returned early never owned it
                ' and must skip this call.
                mutexObj.ReleaseMutex()
            End If
            ' Close frees the handle in both cases, owned or not.
            mutexObj.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the ID prefixes and fills the two fixed picker lists; ListBox1 is filled later, per
    ''' column, in DataGridView1_Click.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Tb(1) = "A"
        Tb(2) = "B"
        Tb(3) = "C"
        Tb(4) = "D"
        Tb(5) = "E"

        ListBox1.Items.Clear()
        ' Category names offered for column 3, shown only for tables 3 and 4.
        With ListBox2

            .Items.Add("組織")
            .Items.Add("戦い")
            .Items.Add("事件")
            .Items.Add("法律")
            .Items.Add("政策")
            .Items.Add("制度")
            .Items.Add("条約")
            .Items.Add("運動")
            .Items.Add("職名")
            .Items.Add("時代区分")
            .Items.Add("建物")
            .Items.Add("宗教")
            .Items.Add("行事")
            .Items.Add("思想")
            .Items.Add("学問")
            .Items.Add("芸能")
            .Items.Add("書")
            .Items.Add("絵画")
            .Items.Add("写真")
            .Items.Add("物体")
            .Items.Add("動物")
            .Items.Add("生物")
            .Items.Add("植物")
            .Items.Add("人物")
            .Items.Add("国")
            .Items.Add("王朝")

        End With
        ListBox3.Items.Clear()
        ' Names offered for column 6; DataGridView1_Click shows this list only for table 2.
        With ListBox3
            .Items.Add("アイユーブ朝")
            .Items.Add("アイルランド共和国")
            .Items.Add("アイルランド自由国")
            .Items.Add("アクスム王国")
            .Items.Add("アグラブ王国")
            .Items.Add("アケメネス朝")
            .Items.Add("アステカ帝国")
            .Items.Add("アストゥリアス王国")
            .Items.Add("アチェ王国")
            .Items.Add("アッカド帝国")
            .Items.Add("アッシリア王国")
            .Items.Add("アッバース朝")
            .Items.Add("アテナイ")
            .Items.Add("アテネ公国")
            .Items.Add("アフガニスタン=イスラム共和国")
            .Items.Add("アフガニスタン=イスラム国")
            .Items.Add("アフガニスタン王国")
            .Items.Add("アフガニスタン共和国")
            .Items.Add("アフガニスタン首長国")
            .Items.Add("アフガニスタン民主共和国")
            .Items.Add("アメリカ合衆国")
            .Items.Add("アメリカ連合国")
            .Items.Add("アユタヤ王朝")
            .Items.Add("アラゴン王国")
            .Items.Add("アラブ首長国連邦")
            .Items.Add("アルゼンチン共和国")
            .Items.Add("アンティオキア公国")
            .Items.Add("イエメン王国")
            .Items.Add("イエメン共和国")
            .Items.Add("イエメン=アラブ共和国")
            .Items.Add("イェルサレム王国")
            .Items.Add("イギリス領インド帝国")
            .Items.Add("イスラエル王国")
            .Items.Add("イスラエル国")
            .Items.Add("イタリア王国")
            .Items.Add("イタリア王国(中世)")
            .Items.Add("イタリア共和国")
            .Items.Add("イドリース朝")
            .Items.Add("イフシード朝")
            .Items.Add("イラク王国")
            .Items.Add("イラク共和国")
            .Items.Add("イラン=イスラム共和国")
            .Items.Add("イル=ハン国")
            .Items.Add("殷")
            .Items.Add("インカ帝国")
            .Items.Add("イングランド王国")
            .Items.Add("イングランド共和国")
            .Items.Add("インド共和国")
            .Items.Add("インド連邦")
            .Items.Add("インドネシア共和国")
            .Items.Add("ヴァイマル共和国")
            .Items.Add("ヴァルダナ朝")
            .Items.Add("ヴァンダル王国")
            .Items.Add("ウイグル帝国")
            .Items.Add("ヴィジャヤナガル王国")
            .Items.Add("ヴェネツィア共和国")
            .Items.Add("ウクライナ")
            .Items.Add("ウズベキスタン共和国")
            .Items.Add("ウマイヤ朝")
            .Items.Add("ウラジーミル=スーズダリ大公国")
            .Items.Add("ウル第3王朝")
            .Items.Add("ウルビーノ公国")
            .Items.Add("衛氏朝鮮")
            .Items.Add("エール共和国")
            .Items.Add("エジプト王国")
            .Items.Add("エジプト古王国")
            .Items.Add("エジプト新王国第18王朝")
            .Items.Add("エジプト=アラブ共和国")
            .Items.Add("エフタル")
            .Items.Add("エラム王国")
            .Items.Add("燕")
            .Items.Add("王政ローマ")
            .Items.Add("汪兆銘政権")
            .Items.Add("オーストラリア連邦")
            .Items.Add("オーストリア共和国")
            .Items.Add("オーストリア公国")
            .Items.Add("オーストリア第1共和国")
            .Items.Add("オーストリア大公国")
            .Items.Add("オーストリア帝国")
            .Items.Add("オーストリア=ハンガリー帝国")
            .Items.Add("オスマン帝国")
            .Items.Add("オマーン国")
            .Items.Add("オランダ王国")
            .Items.Add("カージャール朝")
            .Items.Add("ガーナ王国")
            .Items.Add("カスティーリャ王国")
            .Items.Add("ガズナ朝")
            .Items.Add("カタール国")
            .Items.Add("カナダ")
            .Items.Add("加羅")
            .Items.Add("カラハン朝")
            .Items.Add("カルタゴ")
            .Items.Add("カルマル同盟")
            .Items.Add("カンプチア人民共和国")
            .Items.Add("カンボジア王国")
            .Items.Add("カンボジア王国(現在)")
            .Items.Add("魏")
            .Items.Add("魏(戦国)")
            .Items.Add("キエフ公国")
            .Items.Add("キエフ大公国")
            .Items.Add("箕子朝鮮")
            .Items.Add("北ドイツ連邦")
            .Items.Add("北マケドニア共和国")
            .Items.Add("キプチャク=ハン国")
            .Items.Add("キューバ共和国")
            .Items.Add("教皇領")
            .Items.Add("匈奴")
            .Items.Add("共和政ローマ")
            .Items.Add("ギリシャ王国")
            .Items.Add("ギリシャ共和国")
            .Items.Add("金")
            .Items.Add("クウェート国")
            .Items.Add("クシャーナ朝")
            .Items.Add("クスコ王国")
            .Items.Add("百済")
            .Items.Add("グプタ朝")
            .Items.Add("クメール王朝")
            .Items.Add("クメール共和国")
            .Items.Add("グラナダ王国(ナスル朝)")
            .Items.Add("グレートブリテン王国")
            .Items.Add("グレートブリテン及びアイルランド連合王国")
            .Items.Add("グレートブリテン及び北アイルランド連合王国")
            .Items.Add("月氏")
            .Items.Add("元")
            .Items.Add("建武の新政")
            .Items.Add("呉")
            .Items.Add("後ウマイヤ朝")
            .Items.Add("後漢(五代十国)")
            .Items.Add("後金")
            .Items.Add("高句麗")
            .Items.Add("後周")
            .Items.Add("後蜀")
            .Items.Add("後晋")
            .Items.Add("高麗")
            .Items.Add("後梁")
            .Items.Add("コーカンド=ハン国")
            .Items.Add("コーサラ国")
            .Items.Add("コーチシナ共和国")
            .Items.Add("ゴール朝")
            .Items.Add("後漢")
            .Items.Add("五胡十六国時代")
            .Items.Add("五代十国時代")
            .Items.Add("コンバウン王朝")
            .Items.Add("サータヴァーハナ朝")
            .Items.Add("サーマーン朝")
            .Items.Add("サイイド朝")
            .Items.Add("サヴォイア公国")
            .Items.Add("サウジアラビア王国")
            .Items.Add("ザクセン=ヴァイマル公国")
            .Items.Add("ザクセン王国")
            .Items.Add("ササン朝")
            .Items.Add("サファヴィー朝")
            .Items.Add("サラゴサ王国")
            .Items.Add("サルデーニャ王国")
            .Items.Add("サン=マルコ共和国")
            .Items.Add("ザンド朝")
            .Items.Add("ジェノヴァ共和国")
            .Items.Add("シク王国")
            .Items.Add("7月王政")
            .Items.Add("シチリア王国")
            .Items.Add("シャイレンドラ朝")
            .Items.Add("柔然")
            .Items.Add("シューラセーナ国")
            .Items.Add("シュタウフェン朝")
            .Items.Add("シュリーヴィジャヤ王国")
            .Items.Add("ジュンガル=ホンタイジ国")
            .Items.Add("春秋時代")
            .Items.Add("蜀漢")
            .Items.Add("新羅")
            .Items.Add("シリア=アラブ共和国")
            .Items.Add("秦")
            .Items.Add("晋")
            .Items.Add("清")
            .Items.Add("新")
            .Items.Add("新アッシリア帝国")
            .Items.Add("新バビロニア帝国")
            .Items.Add("シンガポール共和国")
            .Items.Add("神聖ローマ帝国")
            .Items.Add("真臘")
            .Items.Add("隋")
            .Items.Add("スイス連邦")
            .Items.Add("スウェーデン王国")
            .Items.Add("スウェーデン帝国")
            .Items.Add("スウェーデン=ノルウェー")
            .Items.Add("スコータイ王朝")
            .Items.Add("スコットランド王国")
            .Items.Add("スダン公国")
            .Items.Add("ステュアート朝")
            .Items.Add("スパルタ")
            .Items.Add("スペイン")
            .Items.Add("スペイン王国")
            .Items.Add("スペイン王国(王政復古)")
            .Items.Add("スペイン国")
            .Items.Add("スペイン共和国(第2共和政)")
            .Items.Add("スペイン帝国")
            .Items.Add("スリランカ民主社会主義共和国")
            .Items.Add("スロバキア共和国")
            .Items.Add("斉")
            .Items.Add("斉(南朝)")
            .Items.Add("西夏")
            .Items.Add("成漢")
            .Items.Add("西魏")
            .Items.Add("西周")
            .Items.Add("西晋")
            .Items.Add("西涼")
            .Items.Add("西遼(カラ=キタイ)")
            .Items.Add("セイロン")
            .Items.Add("セルジューク朝")
            .Items.Add("セルビア王国(ネマニッチ朝)")
            .Items.Add("セルビア共和国")
            .Items.Add("セルビア公国")
            .Items.Add("セルビア王国")
            .Items.Add("セレウコス朝シリア")
            .Items.Add("前漢")
            .Items.Add("戦国時代")
            .Items.Add("前蜀")
            .Items.Add("宋(南朝)")
            .Items.Add("ソビエト社会主義共和国連邦")
            .Items.Add("タイ王国")
            .Items.Add("第1次ワッハーブ王国")
            .Items.Add("第2次ワッハーブ王国")
            .Items.Add("大越(西山朝)")
            .Items.Add("大越(陳朝）")
            .Items.Add("大越（李朝）")
            .Items.Add("大越(黎朝)")
            .Items.Add("大韓帝国")
            .Items.Add("大韓民国")
            .Items.Add("大南(阮朝)")
            .Items.Add("大日本帝国")
            .Items.Add("大日本帝国(朝鮮)")
            .Items.Add("太平天国")
            .Items.Add("大理国")
            .Items.Add("タウングー王朝")
            .Items.Add("チェコ共和国")
            .Items.Add("チェコスロバキア共和国")
            .Items.Add("チャガタイ=ハン国")
            .Items.Add("チャンパー")
            .Items.Add("中華ソビエト共和国")
            .Items.Add("中華人民共和国")
            .Items.Add("中華民国")
            .Items.Add("中部フランク王国")
            .Items.Add("チュニジア共和国")
            .Items.Add("朝鮮民主主義人民共和国")
            .Items.Add("チョーラ朝")
            .Items.Add("陳")
            .Items.Add("ティムール朝")
            .Items.Add("テューダー朝")
            .Items.Add("デリー=スルターン朝")
            .Items.Add("デンマーク王国")
            .Items.Add("デンマーク王国")
            .Items.Add("デンマーク=ノルウェー二重王国")
            .Items.Add("デンマーク=ノルウェー連合王国")
            .Items.Add("ドイツ国")
            .Items.Add("ドイツ民主共和国")
            .Items.Add("ドイツ連邦")
            .Items.Add("ドイツ連邦共和国")
            .Items.Add("唐")
            .Items.Add("トゥグルク朝")
            .Items.Add("東周")
            .Items.Add("東晋")
            .Items.Add("トスカーナ大公国")
            .Items.Add("突厥")
            .Items.Add("吐蕃")
            .Items.Add("ドミニカ共和国")
            .Items.Add("トルコ共和国")
            .Items.Add("奴隷王朝")
            .Items.Add("ナジュド及びヒジャーズ王国")
            .Items.Add("ナチス=ドイツ")
            .Items.Add("ナバラ王国")
            .Items.Add("ナポリ王国")
            .Items.Add("南越国")
            .Items.Add("南漢")
            .Items.Add("南詔")
            .Items.Add("南宋")
            .Items.Add("ニケーア帝国")
            .Items.Add("西ゴート王国")
            .Items.Add("西フランク王国")
            .Items.Add("西ローマ帝国")
            .Items.Add("日本国")
            .Items.Add("ニュージーランド")
            .Items.Add("ヌーベルフランス")
            .Items.Add("ヌエバ=エスパーニャ副王領")
            .Items.Add("ネーデルラント連合王国")
            .Items.Add("ネーデルラント連邦共和国")
            .Items.Add("ノヴゴロド公国")
            .Items.Add("ノヴゴロド国")
            .Items.Add("ノルウェー王国")
            .Items.Add("ノルマン朝")
            .Items.Add("ハイチ共和国")
            .Items.Add("パガン朝")
            .Items.Add("パキスタン")
            .Items.Add("パキスタン=イスラム共和国")
            .Items.Add("バクトリア")
            .Items.Add("白羊朝")
            .Items.Add("ハスモン朝")
            .Items.Add("バチカン市国")
            .Items.Add("ハノーヴァー朝")
            .Items.Add("バビロン第1王朝")
            .Items.Add("ハプスブルク帝国")
            .Items.Add("パフラヴィー朝")
            .Items.Add("ハルジー朝")
            .Items.Add("パルティア")
            .Items.Add("パレスチナ国")
            .Items.Add("ハンガリー王国")
            .Items.Add("ハンガリー王国(中世)")
            .Items.Add("ハンガリー人民共和国")
            .Items.Add("ハンガリー第2共和国")
            .Items.Add("ハンガリー第3共和国")
            .Items.Add("バングラデシュ人民共和国")
            .Items.Add("東フランク王国")
            .Items.Add("東ローマ帝国")
            .Items.Add("東ゴート王国")
            .Items.Add("ピサ共和国")
            .Items.Add("ヒジャーズ王国")
            .Items.Add("ビルマ")
            .Items.Add("ビルマ連邦")
            .Items.Add("ビルマ連邦社会主義共和国")
            .Items.Add("ファーティマ朝")
            .Items.Add("フィリピン共和国")
            .Items.Add("フィリピン第1共和国")
            .Items.Add("フィレンツェ共和国")
            .Items.Add("フィレンツェ公国")
            .Items.Add("フィンランド共和国")
            .Items.Add("フィンランド大公国")
            .Items.Add("武周")
            .Items.Add("プトレマイオス朝エジプト")
            .Items.Add("扶南")
            .Items.Add("ブラジル連邦共和国")
            .Items.Add("フランク王国(カロリング朝)")
            .Items.Add("フランク王国(メロヴィング朝)")
            .Items.Add("フランス王国(7月王政)")
            .Items.Add("フランス王国(ヴァロワ朝)")
            .Items.Add("フランス王国(カペー朝)")
            .Items.Add("フランス王国(ブルボン朝)")
            .Items.Add("フランス共和国(第1共和政)")
            .Items.Add("フランス共和国(第5共和政)")
            .Items.Add("フランス共和国(第3共和政)")
            .Items.Add("フランス共和国(第2共和政)")
            .Items.Add("フランス共和国(第4共和政)")
            .Items.Add("フランス帝国(第1帝政)")
            .Items.Add("フランス帝国(第2帝政)")
            .Items.Add("フランス領インドシナ")
            .Items.Add("プランタジネット朝")
            .Items.Add("ブランデンブルク辺境伯領")
            .Items.Add("ブルガリア共和国")
            .Items.Add("ブルグント王国")
            .Items.Add("ブルターニュ公国")
            .Items.Add("プロイセン王国")
            .Items.Add("ブワイフ朝")
            .Items.Add("ベトナム共和国")
            .Items.Add("ベトナム国")
            .Items.Add("ベトナム社会主義共和国")
            .Items.Add("ベトナム民主共和国")
            .Items.Add("ペルー共和国")
            .Items.Add("ベルギー王国")
            .Items.Add("ヘロデ朝")
            .Items.Add("ポーランド王国")
            .Items.Add("ポーランド共和国")
            .Items.Add("ポーランド公国")
            .Items.Add("ポーランド人民共和国")
            .Items.Add("ポーランド=リトアニア共和国")
            .Items.Add("北魏")
            .Items.Add("北元")
            .Items.Add("北周")
            .Items.Add("北宋")
            .Items.Add("ボスニア=ヘルツェゴビナ")
            .Items.Add("ボスニア=ヘルツェゴビナ共和国")
            .Items.Add("ボスニア=ヘルツェゴビナ社会主義共和国")
            .Items.Add("渤海")
            .Items.Add("ボヘミア王国")
            .Items.Add("ホラズム=シャー朝")
            .Items.Add("ボリビア")
            .Items.Add("ポルトガル王国")
            .Items.Add("ポルトガル共和国")
            .Items.Add("マウリヤ朝")
            .Items.Add("マガダ国")
            .Items.Add("マケドニア王国(アルゲアス朝)")
            .Items.Add("マケドニア王国(アンティゴノス朝)")
            .Items.Add("マケドニア王国(アンティパトロス朝)")
            .Items.Add("マケドニア社会主義共和国")
            .Items.Add("マジャパヒト王国")
            .Items.Add("マタラム王国")
            .Items.Add("マタラム朝")
            .Items.Add("マムルーク朝")
            .Items.Add("マラーター王国")
            .Items.Add("マラッカ王国")
            .Items.Add("マラヤ連邦")
            .Items.Add("マリ王国")
            .Items.Add("マレーシア")
            .Items.Add("満洲国")
            .Items.Add("ミタンニ王国")
            .Items.Add("ミャンマー連邦")
            .Items.Add("ミャンマー連邦共和国")
            .Items.Add("明")
            .Items.Add("ムガル帝国")
            .Items.Add("ムハンマド=アリー朝")
            .Items.Add("ムラービト朝")
            .Items.Add("ムワッヒド朝")
            .Items.Add("メキシコ合衆国")
            .Items.Add("メディア王国")
            .Items.Add("メロエ王国")
            .Items.Add("モスクワ大公国")
            .Items.Add("モノモタパ王国")
            .Items.Add("モロッコ王国")
            .Items.Add("モンゴル国")
            .Items.Add("モンゴル人民共和国")
            .Items.Add("モンゴル帝国")
            .Items.Add("ヤゲウォ朝")
            .Items.Add("ユーゴスラビア王国")
            .Items.Add("ユーゴスラビア連邦共和国")
            .Items.Add("ユーゴスラビア社会主義連邦共和国")
            .Items.Add("ユダ王国")
            .Items.Add("ヨーク朝")
            .Items.Add("ヨルダン=ハシミテ王国")
            .Items.Add("ラオス王国")
            .Items.Add("ラオス人民民主共和国")
            .Items.Add("ラタナコーシン朝(タイ王国)")
            .Items.Add("ラテン帝国")
            .Items.Add("ランカスター朝")
            .Items.Add("ランゴバルド王国")
            .Items.Add("リーグレ共和国")
            .Items.Add("李氏朝鮮")
            .Items.Add("リディア")
            .Items.Add("リトアニア大公国")
            .Items.Add("リビア国")
            .Items.Add("琉球王国")
            .Items.Add("梁")
            .Items.Add("遼")
            .Items.Add("両シチリア王国")
            .Items.Add("両シチリア王国(中世)")
            .Items.Add("ルーマニア")
            .Items.Add("ルーマニア王国")
            .Items.Add("ルーマニア社会主義共和国")
            .Items.Add("ルーム=セルジューク朝")
            .Items.Add("ルスタム朝")
            .Items.Add("レオン王国")
            .Items.Add("レバノン共和国")
            .Items.Add("ローディー朝")
            .Items.Add("ローマ共和国")
            .Items.Add("ローマ帝国")
            .Items.Add("ロシア帝国")
            .Items.Add("ロシア連邦")
            .Items.Add("ロシア=ソビエト連邦社会主義共和国")
            .Items.Add("ロシア=ツァーリ国")
            .Items.Add("ロマノフ朝")
            .Items.Add("ロンバルド=ヴェネト王国")
            .Items.Add("ワルシャワ公国")
        End With

        ' With jan at 0 no table counts as open, which the closing prompt and Dyomi rely on.
        jan = 0

    End Sub

    ''' <summary>
    ''' Offers to save the open table when its svf entry is above 0. Closing goes on whatever the
    ''' answer.
    ''' </summary>
    Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If jan > 0 And svf(jan) > 0 Then
            If MessageBox.Show("「" & Toplbl.Text & "」データを保存しますか？", "保存",
             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Call Dsave()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the grid into a string array, drops rows whose name column is "-" or empty, renumbers
    ''' the IDs and rewrites the table's CSV file. On any exception it shows an error and marks the
    ''' table dirty again.
    ''' </summary>
    Private Sub Dsave()


        Dim grid(21, 2001) As String
        Dim fname As String
        Dim intstr As String
        Dim totsu As Integer
        Dim bsr As System.IO.StreamWriter

        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False

        ' With gyo at -1, the EndEdit below and any value events it raises leave svf and the undo
        ' state alone.
        gyo = -1
        Me.Cursor = Cursors.WaitCursor
        ' Commits the cell being typed in, so its text is in the grid before the copy.
        DataGridView1.EndEdit()
        ' The dirty flag is cleared before writing, and set again if the save fails.
        svf(jan) = 0
        Dtsave.Enabled = False
        ListBox1.Visible = False
        Try
            fname = flname

            ' The file comes from jan, so it matches the file Yomi read for the same table.
            If jan = 1 Then fname = "sdbdata\perdataj.csv"
            If jan = 2 Then fname = "sdbdata\perdataw.csv"
            If jan = 3 Then fname = "sdbdata\matdataj.csv"
            If jan = 4 Then fname = "sdbdata\matdataw.csv"
            If jan = 5 Then fname = "sdbdata\coudata.csv"

            ' Header texts go into array row 0 and are written as the first CSV line, which Yomi
            ' reads back as headers.
            For i = 0 To 20

                grid(i, 0) = DataGridView1.Columns(i).HeaderCell.Value

            Next

            totsu = 0

            ' Kept rows go to array row rw + 1. Skipped rows leave that array row as Nothing.
            For rw = 0 To gyosu(jan) - 1

                If DataGridView1.Rows(rw).Cells(1).Value <> "-" And DataGridView1.Rows(rw).Cells(1).Value <> "" Then
                    totsu += 1
                    ' IDs are renumbered over kept rows only. In table 1, keeping grid rows 0 and
                    ' 2 gives "A1" and "A2".
                    grid(0, rw + 1) = Tb(jan) & totsu.ToString

                    For cf = 1 To 20

                        ' An empty cell is written as "-", the placeholder the rest of the form
                        ' uses for no data.
                        If DataGridView1.Rows(rw).Cells(cf).Value = Nothing Then
                            intstr = "-"
                        Else
                            ' Commas become full-width commas because Yomi splits on every comma
                            ' with quotes off; a raw comma would shift later fields into the next
                            ' column. Full-width "ＢＣ" becomes "BC" to match the date forms
                            ' ListBox1 builds.
                            intstr = CStr(DataGridView1.Rows(rw).Cells(cf).Value.Replace(",", "，")).Replace("ＢＣ", "BC")
                        End If

                        grid(cf, rw + 1) = intstr

                    Next

                End If

            Next

            ' StreamWriter with a path overwrites the file and writes UTF-8, the encoding Yomi
            ' reads with.
            bsr = New System.IO.StreamWriter(fname)

            Dim writeText As String = ""

            ' Rows 0 to gyosu cover the header line plus every data row.
            For rw = 0 To gyosu(jan)

                ' In VB a Nothing string equals "", so array rows left empty above are skipped
                ' here. Deleted rows drop out of the file, and the next load shrinks gyosu.
                If grid(1, rw) <> "-" And grid(1, rw) <> "" Then
                    writeText = ""
                    For cf = 0 To 20

                        writeText += grid(cf, rw)

                        ' 21 fields are joined by 20 commas, with no comma at the end of the line.
                        If cf < 20 Then
                            writeText += ","
                        End If

                    Next
                    bsr.WriteLine(writeText)
                End If

            Next

            bsr.Close()
            bsr.Dispose()

        Catch ex As Exception

            ' Any failure, such as a locked file or a cell value that is not a string, ends up
            ' here.
            MessageBox.Show("入力ミスがあります。", "保存エラー",
                            MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ' Marking the table dirty again keeps the save prompt alive for closing and Dyomi.
            svf(jan) = 1
            Dtsave.Enabled = True

            ' The wait cursor set above stays on this path; Dtsave_Click resets it after the call.
            Exit Sub

        End Try

        Setlbl.Text = "データを保存しました。"

        Dtsave.Enabled = False
        Setlbl.Left = 110
        Setlbl.Visible = True
        bcf = 0
        Backc.Enabled = False
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Loads flname into DataGridView1 and resets the controls for editing. It needs jan and flname
    ''' set first, which the five load handlers do just before calling it.
    ''' </summary>
    Private Sub Yomi()

        Dim totsu As Integer = 0
        Dim grid(21, 2001) As String

        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(flname, System.Text.Encoding.GetEncoding("UTF-8"))

            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited

            parser.SetDelimiters(",")

            ' With quotes off, every comma splits a field, which is why Dsave replaces commas
            ' inside cells.
            parser.HasFieldsEnclosedInQuotes = False

            Dim k As Integer = 0
            Dim t As Integer = 0

            ' Fields are stored in order, with a new array row after every 21 fields, whatever the
            ' line breaks. A header plus 3 full lines gives 84 fields, totsu 4 and array rows 0 to
            ' 3.
            While parser.EndOfData = False

                For Each s As String In parser.ReadFields()

                    grid(k, t) = s
                    k = k + 1

                    If k > 20 Then
                        totsu = totsu + 1
                        k = 0
                        t = t + 1
                    End If

                Next

            End While

        End Using

        ' The header record is not data: 4 records give gyosu 3.
        gyosu(jan) = totsu - 1

        PictureBox1.Visible = False

        Setlbl.Visible = False
        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False
        ListBox4.Visible = False
        Label1.Visible = False


        Setlbl.Text = "上の表をクリックしてデータを入力。"

        gyo = -1

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        ' Auto-sizing is off while cells are filled one by one and turned on once the grid is
        ' full.
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

        DataGridView1.ColumnCount = 21

        DataGridView1.RowCount = gyosu(jan)

        For i = 0 To 20
            DataGridView1.Columns(i).HeaderText = grid(i, 0)
        Next

        ' Array row r, after the header, goes to grid row r - 1, so grid row 0 holds the first
        ' record.
        For row = 1 To gyosu(jan)

            For cf = 0 To 20
                DataGridView1.Rows(row - 1).Cells(cf).Value = grid(cf, row)
            Next

        Next

        ' Column 0 holds the ID, which only Gyoplus and Dsave write.
        DataGridView1.Columns(0).ReadOnly = True

        DataGridView1.Visible = True

        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

        ' A fresh load counts as saved, so Dtsave stays disabled until an edit.
        svf(jan) = 0

        Dtsave.Enabled = False

        Setlbl.Left = 110
        Setlbl.Visible = True

        bcf = 0

        Dtsave.Visible = True
        Toplbl.Visible = True
        Gyoplus.Visible = True

        Backc.Enabled = False
        Backc.Visible = True

        Button1.Visible = True
        Button2.Visible = True
        TextBox2.Visible = True
        TextBox1.Text = ""
        ' Freezing column 1 keeps the name in view when scrolling right.
        DataGridView1.Columns(1).Frozen = True

    End Sub

    ''' <summary>
    ''' Close raises Form1_Closing, which may offer a save.
    ''' </summary>
    Private Sub Endd_Click(sender As Object, e As EventArgs) Handles Endd.Click
        Me.Close()
    End Sub

    Private Sub Tblsel_Click(sender As Object, e As EventArgs)
        Setlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Commits the edit as soon as the cell turns dirty, so CellValueChanged runs while the user is
    ''' still in the cell. It is skipped when gyo is -1.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged

        If gyo >= 0 Then
            If Me.DataGridView1.IsCurrentCellDirty Then
                Me.DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If

    End Sub

    ''' <summary>
    ''' After a user edit, it turns column 2 into katakana and empty text into "-". It also marks
    ''' the table dirty and arms the undo button. Programmatic writes made while gyo is -1 pass
    ''' through.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        If gyo >= 0 Then

            ' Ending the edit and the changes below raise this event again; with gyo at -1 those
            ' calls pass, so the handler does not run inside itself.
            Dim g As Integer = gyo
            gyo = -1
            DataGridView1.EndEdit()

            ' Column 2 holds the reading. StrConv turns hiragana into katakana, so "あい" is stored
            ' as "アイ".
            If retu = 2 Then
                Dim str As String
                str = DataGridView1.CurrentCell.Value
                DataGridView1.CurrentCell.Value = StrConv(str, VbStrConv.Katakana)
            End If

            ' An emptied cell is set to "-" so it is written and shown as the placeholder.
            If DataGridView1.CurrentCell.Value = "" Then DataGridView1.CurrentCell.Value = "-"

            svf(jan) = 1
            Dtsave.Enabled = True
            ' bcf 1 lets Backc put bcdt back into the cell saved at click time.
            bcf = 1
            Backc.Enabled = True
            ' Restoring gyo re-arms this handler for the next user edit.
            gyo = g

        End If

    End Sub

    ''' <summary>
    ''' Saves the open table on demand and resets the cursor that Dsave may leave busy.
    ''' </summary>
    Private Sub Dtsave_Click(sender As Object, e As EventArgs) Handles Dtsave.Click
        Call Dsave()
        TextBox1.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Puts back the value the cell had when it was selected.
    ''' </summary>
    Private Sub Backc_Click(sender As Object, e As EventArgs) Handles Backc.Click

        If bcf = 1 Then
            ' This write raises CellValueChanged, which marks the table dirty and sets bcf to 1
            ' again. The two lines after it clear the undo state, so only one step can be undone.
            DataGridView1.Rows(bcy).Cells(bcx).Value = bcdt
            DataGridView1.CurrentCell = DataGridView1(bcx, bcy)
        End If

        bcf = 0
        Backc.Enabled = False

    End Sub

    ' Mono raises no CellClick for a header, only ColumnHeaderMouseClick.
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        DataGridView1_Click(sender, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
    End Sub

    ''' <summary>
    ''' Runs for every cell or header click. It records the clicked position, takes an undo copy
    ''' when the cell differs from the last one, and shows the hint and picker for the column. It
    ''' then writes a plain-text summary of the row into TextBox1.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        Setlbl.Visible = True
        Setlbl.ForeColor = Color.Black

        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False
        Delbtn.Visible = False

        ' The clicked cell comes from the event: Mono raises CellClick before it moves the selection.
        retu = e.ColumnIndex
        gyo = e.RowIndex

        ' A negative row means a header was clicked. It is treated as a sort, so svf 2 marks the
        ' table as needing a save and enables Dtsave.
        If e.RowIndex < 0 Then

            svf(jan) = 2
            Dtsave.Enabled = True
            Setlbl.Text = "データを並べ替えます。"

            Label1.Visible = False
            TextBox1.Text = ""

            Exit Sub

        End If

        Dim ps As Point
        ' The hint label is placed 30 pixels left of the mouse, in form coordinates.
        ps = PointToClient(Cursor.Position)

        Setlbl.Left = ps.X - 30

        ' A new cell gets a fresh undo copy, and any undo pending for the previous cell is
        ' dropped.
        If retu <> bcx Or gyo <> bcy Then

            bcf = 0
            Backc.Enabled = False
            bcx = retu
            bcy = gyo
            bcdt = DataGridView1.Rows(bcy).Cells(bcx).Value
        End If

        Label1.Text = DataGridView1.Rows(gyo).Cells(1).Value

        Label1.Visible = True

        Select Case retu

            ' The ID column offers deletion of the whole row through Delbtn and skips the summary.
            Case 0

                Setlbl.Left = DataGridView1.Left
                Setlbl.Text = "この行のデータをすべて削除します。"
                Delbtn.Visible = True
                Exit Sub

            Case 1

                Setlbl.Text = "名前を入力。ヘッダー(ID 名前など)をクリックすると並べ替え可。"

            Case 2

                Setlbl.Text = "フリガナを全角で入力。"

            Case 3

                Setlbl.Text = "分類を入力。クイズでレベル「中学歴史」は0を後ろにつける。"
                ListBox2.Left = Setlbl.Left
                ListBox2.Top = 360
                ' The category list is offered only for tables 3 and 4.
                If jan = 3 Or jan = 4 Then
                    ListBox2.Visible = True
                End If

            Case 4

                Setlbl.Text = "西暦を半角数字で入力。「BC」などをつけるときは、まず数字を入力。"
                ListBox1.Left = Setlbl.Left
                ' The list is clamped at 530 pixels so it stays on screen for cells far to the
                ' right.
                If ListBox1.Left > 530 Then ListBox1.Left = 530
                ListBox1.Top = 360

                ListBox1.Items.Clear()
                With ListBox1

                    .Items.Add("ころ")
                    .Items.Add("世紀")
                    .Items.Add("世紀ころ")
                    .Items.Add("世紀初")
                    .Items.Add("世紀末")
                    .Items.Add("世紀前半")
                    .Items.Add("世紀後半")
                    .Items.Add("BC")
                    .Items.Add("BC ころ")
                    .Items.Add("BC 世紀")
                    .Items.Add("BC 世紀ころ")
                    .Items.Add("BC 世紀初")
                    .Items.Add("BC 世紀末")

                End With

                ListBox1.Visible = True

            ' Column 5 gets the same suffix list as column 4, plus "now".
            Case 5

                Setlbl.Text = "西暦を半角数字で入力。現在は「now」"
                ListBox1.Left = Setlbl.Left
                If ListBox1.Left > 530 Then ListBox1.Left = 530
                ListBox1.Top = 360
                ListBox1.Items.Clear()

                With ListBox1

                    .Items.Add("ころ")
                    .Items.Add("世紀")
                    .Items.Add("世紀ころ")
                    .Items.Add("世紀初")
                    .Items.Add("世紀末")
                    .Items.Add("世紀前半")
                    .Items.Add("世紀後半")
                    .Items.Add("BC")
                    .Items.Add("BC ころ")
                    .Items.Add("BC 世紀")
                    .Items.Add("BC 世紀ころ")
                    .Items.Add("BC 世紀初")
                    .Items.Add("BC 世紀末")
                    .Items.Add("now")

                End With

                ListBox1.Visible = True

            Case 6

                Setlbl.Text = ""
                ' For tables 1 and 2 the hint asks for a birthplace, and only table 2 shows the
                ' country list at a fixed spot.
                If jan < 3 Then
                    Setlbl.Text = "出身地または出身国を入力。"
                    ListBox3.Left = Setlbl.Left
                    If jan = 2 Then
                        ListBox3.Left = 480
                        ListBox3.Top = 360
                        ListBox3.Visible = True
                    End If
                End If

            Case Else
                Setlbl.Text = ""

        End Select

        ' The summary shows name (reading), column 3, then a date or a "start ～ end" range when
        ' column 5 is not "-". After a blank line comes each of columns 6 to 20 that is not "-".
        TextBox1.Text = ""
        TextBox1.Text += DataGridView1.Rows(gyo).Cells(1).Value & " (" & DataGridView1.Rows(gyo).Cells(2).Value & ")" & vbCrLf
        TextBox1.Text += DataGridView1.Rows(gyo).Cells(3).Value & vbCrLf
        If DataGridView1.Rows(gyo).Cells(5).Value <> "-" Then
            TextBox1.Text += DataGridView1.Rows(gyo).Cells(4).Value & " ～ " & DataGridView1.Rows(gyo).Cells(5).Value & vbCrLf
        Else
            TextBox1.Text += DataGridView1.Rows(gyo).Cells(4).Value & vbCrLf
        End If
        TextBox1.Text += vbCrLf

        For i = 6 To 20
            If DataGridView1.Rows(gyo).Cells(i).Value <> "-" Then
                TextBox1.Text += "・" & DataGridView1.Rows(gyo).Cells(i).Value & vbCrLf
            End If
        Next

        TextBox1.Visible = True

    End Sub

    ''' <summary>
    ''' Rewrites the current date cell with the chosen suffix or "BC" prefix, keeping only the
    ''' number already typed.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click

        Dim p As Integer

        ' The index follows the item order filled in DataGridView1_Click. With no item selected it
        ' is -1, and none of the assignments below match.
        p = ListBox1.SelectedIndex

        ' "-" is cleared first so it does not end up inside the new date text. gyo at -1 keeps the
        ' value-changed handler from setting the emptied cell back to "-".
        Dim g As Integer = gyo
        gyo = -1
        If DataGridView1.CurrentCell.Value = "-" Then DataGridView1.CurrentCell.Value = ""
        gyo = g

        ' Every known suffix and "BC" is stripped first, so picks replace each other instead of
        ' piling up. For example, "1600ころ" becomes "1600", and pick 1 then gives "1600世紀".
        Dim intstr As String = CStr(DataGridView1.CurrentCell.Value).Replace("ころ", "").Replace("初", "").Replace("末", "").Replace("世紀", "").Replace("前半", "").Replace("後半", "").Replace("BC", "")
        If p = 0 Then DataGridView1.CurrentCell.Value = intstr & "ころ"
        If p = 1 Then DataGridView1.CurrentCell.Value = intstr & "世紀"
        If p = 2 Then DataGridView1.CurrentCell.Value = intstr & "世紀ころ"
        If p = 3 Then DataGridView1.CurrentCell.Value = intstr & "世紀初"
        If p = 4 Then DataGridView1.CurrentCell.Value = intstr & "世紀末"
        If p = 5 Then DataGridView1.CurrentCell.Value = intstr & "世紀前半"
        If p = 6 Then DataGridView1.CurrentCell.Value = intstr & "世紀後半"
        ' Picks 7 to 12 put "BC" in front: "1600" with pick 7 becomes "BC1600".
        If p = 7 Then DataGridView1.CurrentCell.Value = "BC" & intstr
        If p = 8 Then DataGridView1.CurrentCell.Value = "BC" & intstr & "ころ"
        If p = 9 Then DataGridView1.CurrentCell.Value = "BC" & intstr & "世紀"
        If p = 10 Then DataGridView1.CurrentCell.Value = "BC" & intstr & "世紀ころ"
        If p = 11 Then DataGridView1.CurrentCell.Value = "BC" & intstr & "世紀初"
        If p = 12 Then DataGridView1.CurrentCell.Value = "BC" & intstr & "世紀末"
        ' Index 13 exists only in the column 5 list, where "now" replaces the cell text.
        If p = 13 Then DataGridView1.CurrentCell.Value = "now"

        ' Ending and reopening the edit shows the new text in the cell and keeps the user editing
        ' it.
        DataGridView1.EndEdit()
        DataGridView1.BeginEdit(True)

        svf(jan) = 1
        Dtsave.Enabled = True

    End Sub

    ''' <summary>
    ''' After a confirmation that defaults to No, it sets columns 1 to 20 of the clicked row to "-".
    ''' Dsave then leaves the row out of the file.
    ''' </summary>
    Private Sub Delbtn_MouseDown(sender As Object, e As MouseEventArgs) Handles Delbtn.MouseDown

        Dim rtn As DialogResult

        If gyo >= 0 Then

            rtn = MessageBox.Show("本当に削除しますか？元に戻せません。", "データ削除",
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            ' This text stays only when the answer is No; a Yes replaces it below.
            Setlbl.Text = "削除を中止しました。"

            If rtn = DialogResult.Yes Then

                For i = 1 To 20
                    DataGridView1.Rows(gyo).Cells(i).Value = "-"
                Next
                ' Tables 1 and 2 keep "人物" in column 3, as Gyoplus does for their new rows.
                If jan < 3 Then
                    DataGridView1.Rows(gyo).Cells(3).Value = "人物"
                End If

                Setlbl.Text = "削除しました。"
                svf(jan) = 1
                Dtsave.Enabled = True
                Backc.Enabled = False
                Delbtn.Visible = False
                Label1.Visible = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens table 1; Dsave maps jan 1 back to the same file.
    ''' </summary>
    Private Sub Perjyomi_MouseDown(sender As Object, e As MouseEventArgs) Handles Perjyomi.MouseDown

        jan = 1

        Toplbl.Text = "人物(日本)"
        flname = "sdbdata\perdataj.csv"
        Call Yomi()

    End Sub
    Private Sub Perwyomi_MouseDown(sender As Object, e As MouseEventArgs) Handles Perwyomi.MouseDown

        jan = 2

        Toplbl.Text = "人物(世界)"
        flname = "sdbdata\perdataw.csv"
        Call Yomi()

    End Sub

    Private Sub Matjyomi_MouseDown(sender As Object, e As MouseEventArgs) Handles Matjyomi.MouseDown

        jan = 3

        Toplbl.Text = "ことがら(日本)"
        flname = "sdbdata\matdataj.csv"
        Call Yomi()

    End Sub

    Private Sub Matwyomi_MouseDown(sender As Object, e As MouseEventArgs) Handles Matwyomi.MouseDown

        jan = 4

        Toplbl.Text = "ことがら(世界)"
        flname = "sdbdata\matdataw.csv"
        Call Yomi()

    End Sub

    Private Sub Couyomi_MouseDown(sender As Object, e As MouseEventArgs) Handles Couyomi.MouseDown

        jan = 5

        Toplbl.Text = "国・王朝"
        flname = "sdbdata\coudata.csv"
        Call Yomi()

    End Sub

    ''' <summary>
    ''' Writes the chosen category into the current cell and marks the table dirty.
    ''' </summary>
    Private Sub ListBox2_MouseDown(sender As Object, e As MouseEventArgs) Handles ListBox2.MouseDown

        Dim k As String = ListBox2.SelectedItem

        DataGridView1.CurrentCell.Value = k

        svf(jan) = 1
        Dtsave.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes the chosen name into the current cell and marks the table dirty.
    ''' </summary>
    Private Sub ListBox3_MouseDown(sender As Object, e As MouseEventArgs) Handles ListBox3.MouseDown

        Dim k As String = ListBox3.SelectedItem

        DataGridView1.CurrentCell.Value = k

        svf(jan) = 1
        Dtsave.Enabled = True

    End Sub

    ''' <summary>
    ''' Only offers to save the open table; it loads nothing. With gyo at -1, the save's cell writes
    ''' are not taken as user edits.
    ''' </summary>
    Private Sub Dyomi_MouseDown(sender As Object, e As MouseEventArgs) Handles Dyomi.MouseDown

        Dim d As DialogResult

        gyo = -1

        If jan >= 1 AndAlso svf(jan) > 0 Then

            d = MessageBox.Show("「" & Toplbl.Text & "」データを保存しますか？", "保存",
             MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If d = DialogResult.Yes Then
                Call Dsave()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a blank row at the end, but only when no row has "-" as its name. In that case it names
    ''' the first such row, counted from 1, for the user to fill instead.
    ''' </summary>
    Private Sub Gyoplus_MouseDown(sender As Object, e As MouseEventArgs) Handles Gyoplus.MouseDown

        Setlbl.Visible = False

        Dim s As Integer = -1
        For i As Integer = 0 To gyosu(jan) - 1
            If DataGridView1.Rows(i).Cells(1).Value = "-" Then
                s = i + 1
                Exit For
            End If
        Next
        ' s is 1-based for the message: grid row 4 is reported as 5.
        If s >= 0 Then
            MessageBox.Show(s.ToString & "行に入力して下さい。", "行追加",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        gyosu(jan) += 1

        DataGridView1.Columns(0).ReadOnly = False

        DataGridView1.Rows.Add()
        ' The new ID is prefix plus the new count. Table 3 with 120 rows gets "C121" in grid row
        ' 120.
        DataGridView1.Rows(gyosu(jan) - 1).Cells(0).Value = Tb(jan) & gyosu(jan).ToString
        ' New cells start as "-" so Dsave and the row summary treat them as empty.
        For i As Integer = 1 To DataGridView1.ColumnCount - 1
            DataGridView1.Rows(gyosu(jan) - 1).Cells(i).Value = "-"
        Next
        If jan = 1 Or jan = 2 Then
            DataGridView1.Rows(gyosu(jan) - 1).Cells(3).Value = "人物"
        End If

        ' Selecting the name cell of the new row puts the user where input is expected.
        DataGridView1.CurrentCell = DataGridView1(1, gyosu(jan) - 1)
        Setlbl.Left = 160
        Setlbl.Text = "行を追加しました。"
        Setlbl.Visible = True
        svf(jan) = 1
        Dtsave.Enabled = True
        bcf = 0
        Backc.Enabled = False
        DataGridView1.Columns(0).ReadOnly = True

    End Sub

    ''' <summary>
    ''' Hovering over the save button hides every picker and the delete button, and shows the save
    ''' hint.
    ''' </summary>
    Private Sub Dtsave_MouseEnter(sender As Object, e As EventArgs) Handles Dtsave.MouseEnter
        Setlbl.Text = "データを保存します。"
        Setlbl.Visible = True
        Label1.Visible = False
        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False
        Delbtn.Visible = False
    End Sub

    Private Sub Dtsave_MouseLeave(sender As Object, e As EventArgs) Handles Dtsave.MouseLeave
        Setlbl.Visible = False
    End Sub

    ''' <summary>
    ''' Searches columns 1 to 20 of every row for TextBox2's text and lists each hit as
    ''' "row-column", with a 0-based row, in ListBox4.
    ''' </summary>
    Private Sub Button1_MouseDown(sender As Object, e As MouseEventArgs) Handles Button1.MouseDown

        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False
        Delbtn.Visible = False
        Label1.Visible = False

        Setlbl.Left = 108

        ListBox4.Items.Clear()

        Dim totsu As Integer = 0

        For j = 0 To gyosu(jan) - 1

            For i = 1 To 20

                ' IndexOf at 0 or more means the text occurs anywhere in the cell. Each matching
                ' cell adds one entry, so a row can appear more than once.
                If DataGridView1.Rows(j).Cells(i).Value.IndexOf(TextBox2.Text) >= 0 Then
                    totsu = totsu + 1
                    ListBox4.Items.Add(j.ToString & "-" & i.ToString)
                End If

            Next

        Next

        If totsu = 0 Then ListBox4.Items.Add("データなし。")
        Setlbl.Text = "検索しました。(" & totsu.ToString & "件) 下のリストをクリック。(行-列)"
        ListBox4.Visible = True

    End Sub

    ''' <summary>
    ''' Parses a "row-column" entry and moves the view and the current cell to that grid cell.
    ''' </summary>
    Private Sub ListBox4_MouseDown(sender As Object, e As MouseEventArgs) Handles ListBox4.MouseDown

        Dim k As String = ListBox4.SelectedItem
        Dim kk As String
        Dim intt As Integer = 0
        Dim intg As Integer
        Dim intr As Integer

        If k <> "データなし。" And k <> "" Then
            ' The search starts at index 1 because the row number has at least one digit before
            ' the dash.
            For q = 1 To k.Length - 1
                kk = k.Substring(q, 1)
                If kk = "-" Then
                    intt = q
                    Exit For
                End If
            Next

            If intt <> 0 Then
                ' For "12-4", intt is 2, the row is 12 and the column is 4. Row 11 becomes the top
                ' visible row, and cell (4, 12) is selected.
                intg = Integer.Parse(k.Substring(0, intt))
                If intg > 0 Then DataGridView1.FirstDisplayedScrollingRowIndex = intg - 1
                intr = Integer.Parse(k.Substring(intt + 1, k.Length - intt - 1))
                If intr > 1 Then DataGridView1.FirstDisplayedScrollingColumnIndex = intr
                DataGridView1.CurrentCell = DataGridView1(intr, intg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the search box and results and puts focus in the box. Search stays disabled until
    ''' text is typed.
    ''' </summary>
    Private Sub Button2_MouseDown(sender As Object, e As MouseEventArgs) Handles Button2.MouseDown

        TextBox2.Text = ""
        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False
        Delbtn.Visible = False
        Label1.Visible = False

        ListBox4.Items.Clear()
        Setlbl.Left = 108
        Setlbl.Text = "検索ワードを入力。"

        Button1.Enabled = False
        TextBox2.Focus()

    End Sub

    ''' <summary>
    ''' Keeps the search button in step with the box and runs the same search as Button1 when Enter
    ''' is pressed.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress

        ' KeyPress fires before the key reaches Text, so this state can lag by one key;
        ' TextChanged sets it again once the text has changed.
        If TextBox2.Text = "" Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If

        If e.KeyChar = Chr(13) Then

            If TextBox2.Text <> "" Then

                Setlbl.Left = 108

                ListBox4.Items.Clear()

                Dim totsu As Integer = 0

                For j = 0 To gyosu(jan) - 1

                    For i = 1 To 20

                        If DataGridView1.Rows(j).Cells(i).Value.IndexOf(TextBox2.Text) >= 0 Then
                            totsu = totsu + 1
                            ListBox4.Items.Add(j.ToString & "-" & i.ToString)
                        End If

                    Next

                Next

                Setlbl.Text = "検索しました。(" & totsu.ToString & "件) 下のリストをクリック。(行-列)"

                If totsu = 0 Then ListBox4.Items.Add("データなし。")

                ListBox4.Visible = True
                ' Marking Enter as handled keeps it from being processed as input in the
                ' single-line box.
                e.Handled = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clicking into the search box hides the cell pickers and shows the search hint.
    ''' </summary>
    Private Sub TextBox2_MouseDown(sender As Object, e As MouseEventArgs) Handles TextBox2.MouseDown

        ListBox1.Visible = False
        ListBox2.Visible = False
        ListBox3.Visible = False
        Delbtn.Visible = False
        Label1.Visible = False

        If TextBox2.Text = "" Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True

        End If

        Setlbl.Left = 108
        Setlbl.Text = "検索ワードを入力。"

    End Sub

    ''' <summary>
    ''' Enables search only while the box holds text.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

        If TextBox2.Text = "" Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True

        End If

    End Sub

End Class
