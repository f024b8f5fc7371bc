' Holds the program's shared constants and mutable state as module members, so every form and
' routine reads and writes the same values without creating any instance. The constants cover the
' serial link (control characters, command and error codes, channel selectors), bit masks, mail
' and event indices, and a long run of Com_ item indices that also size the command and display
' tables. Per-unit arrays use upper bound 95, giving 96 slots indexed 0 to 95, and the chart point
' buffers add a second dimension of 27001 points. Every field with an initializer, including every
' array, is built by the module's type initializer in declaration order, so AdrNo is set before
' the arrays it sizes. Constants are compiled into their callers and do not run that initializer.
Partial Module Hedar
    '通信設定
    Public Const REGNAME1 As String = "SHINKO LORBEVIO"
    Public Const REGNAME2 As String = "VELDEVEX-WCL01M"
    ''' <summary>
    ''' These file names have no directory part, so each one resolves against whatever path a caller
    ''' puts in front of it, or against the current directory if the caller adds none.
    ''' </summary>
    Public Const DataFile As String = "Devicechk.dat"
    Public Const DataFile1 As String = "WCLChart.dat"
    Public Const DataFile2 As String = "inifile.wdf"
    Public Const ComFile As String = "DadrWCL.dat"
    Public Const NameOpenFile As String = "WCLName.dat"
    Public Const TemperatureFile As String = "Temperature.dat"
    Public Const Temperature2File As String = "Temperature2.dat"
    Public Const MailUserFile As String = "MailUser.dat"
    Public Const MailSelectFile As String = "MailSelect.dat"
    Public Const EVTColorFile As String = "WCLColor.dat"
    Public Const ChartCH1PVFile As String = "ChartCH1PV.dat"
    Public Const ChartCH1SVFile As String = "ChartCH1SV.dat"
    Public Const ChartCH1MVFile As String = "ChartCH1MV.dat"
    Public Const ChartCH1MV2File As String = "ChartCH1MV2.dat"
    Public Const ChartCH2PVFile As String = "ChartCH2PV.dat"
    Public Const ChartCH2SVFile As String = "ChartCH2SV.dat"
    Public Const ChartCH2MVFile As String = "ChartCH2MV.dat"
    Public Const DATACOLUMNSV100 As Long = 106
    Public Const DATACOLUMNSV101 As Long = 110
    Public Const DATACOLUMNSV102 As Long = 172
    ''' <summary>
    ''' Gives MailSelect 24 slots (0 to 23), exactly the range MAILCH1OVER (0) through MAILCH2A24
    ''' (23) below.
    ''' </summary>
    Public Const MAILEVTINDEXMAX As Short = 23
    Public Const MAINDATAGRIDCOLUMNMAX As Short = 15
    '-----------< 通信 >---------------
    ' Stands in for winmm.dll's timeGetTime, which Linux lacks: milliseconds since system start.
    Public Function timeGetTime() As Integer
        ' Environment.TickCount is a signed 32-bit millisecond count that wraps to Int32.MinValue
        ' after about 24.9 days of uptime. Callers that compare two readings should therefore
        ' expect a negative value after long uptimes.
        Return Environment.TickCount
    End Function

    ''' <summary>
    ''' COMCH12 (3) equals COMCH1 Or COMCH2 (1 Or 2), so a caller that treats these values as bits
    ''' sees both channels set.
    ''' </summary>
    Public Const COMCH1 As Short = 1          '通信CH1
    Public Const COMCH2 As Short = 2          '通信CH2
    Public Const COMCH12 As Short = 3         '同時通信
    Public Const COMCH1R As Short = 11        '通信CH1
    Public Const COMCH2R As Short = 21        '通信CH2
    Public Const COMYOBI As Short = 40          '通信
    Public Const COMSYS As Short = 50         '通信
    Public Const COMBLK As Short = 70         '通信(BLOCK)
    ''' <summary>
    ''' The marker is five space characters, so a result compared only after Trim would no longer
    ''' match it.
    ''' </summary>
    Public Const CONSTFILEOPENCANCEL As String = "     "
    Public Const CONSTFILEOPENERROR As String = ""

    ''' <summary>
    ''' Without an initializer CommState starts at 0, which is the value of POWER_WARMUP, so until
    ''' it is assigned it reads as warm-up rather than POWER_OFF.
    ''' </summary>
    Public CommState As Short
    ''' <summary>
    ''' POWER_OFF (-1), POWER_WARMUP (0) and POWER_WARMUP_GO (1) are consecutive, so a single
    ''' ordered comparison can tell them apart.
    ''' </summary>
    Public Const POWER_OFF As Short = -1
    Public Const POWER_WARMUP As Short = 0
    Public Const POWER_WARMUP_GO As Short = 1
    ''' <summary>
    ''' &amp;H1388 is 5000 in decimal.
    ''' </summary>
    Public Const TIMER1_COM_CONT_MAX As Short = &H1388

    'FLAG LIST
    '--------------------      ビットへの割り当て   ---------------------
    '***    ビット0		-	１０進点ドット指針
    '***    ビット1		-	E-12
    '***    ビット2		-	E-11
    '***    ビット3		-	E-10
    '***    ビット4		-	E-9
    '***    ビット5		-	E-8
    '***    ビット6		-	E-7
    '***    ビット7		-	E-6
    '***    ビット8		-	E-5
    '***    ビット9		-	E-4
    '***    ビット10		-	E-3
    '***    ビット11		-	E-2
    '***    ビット12		-	E-1
    '***    ビット13		-	未使用
    '***    ビット14		-	未使用
    '***    ビット15		-	符号部(＋か－)
    Public Const B0 As Short = &H1S
    ''' <summary>
    ''' Each Bn equals 2 to the power n and matches bit n of the table above, so B10 = &amp;H400 =
    ''' 1024. Test a flag word with (value And B10) &lt;&gt; 0.
    ''' </summary>
    Public Const B1 As Short = &H2S
    Public Const B2 As Short = &H4S
    Public Const B3 As Short = &H8S
    Public Const B4 As Short = &H10S
    Public Const B5 As Short = &H20S
    Public Const B6 As Short = &H40S
    Public Const B7 As Short = &H80S
    Public Const B8 As Short = &H100S
    Public Const B9 As Short = &H200S
    Public Const B10 As Short = &H400S
    Public Const B11 As Short = &H800S
    Public Const B12 As Short = &H1000S
    Public Const B13 As Short = &H2000S
    Public Const B14 As Short = &H4000S
    ''' <summary>
    ''' As a Short, &amp;H8000S is -32768, the sign bit. Any value with this bit set is negative, so
    ''' test it with &lt;&gt; 0 or &lt; 0, never with &gt; 0.
    ''' </summary>
    Public Const B15 As Short = &H8000S

    '通信コマンド
    Public Const COMMTYPE_R As Short = &H20          '２
    ''' <summary>
    ''' COMMTYPE_W and the Ram_/Eep_ read and write codes are distinct values, so one byte is enough
    ''' to select the operation.
    ''' </summary>
    Public Const COMMTYPE_W As Short = &H50          '５
    Public Const Ram_1b_rd As Short = &H60          '１・２・３・４・５
    Public Const Ram_2b_rd As Short = &H61          '１・２・３・４・５
    Public Const Ram_4b_rd As Short = &H22          '    ２・４・５
    Public Const Ram_1b_wr As Short = &H70          'Ｗ１・Ｗ２・Ｗ３・Ｗ４
    Public Const Ram_2b_wr As Short = &H71          'Ｗ１・Ｗ２・Ｗ３・Ｗ４
    Public Const Ram_4b_wr As Short = &H52          'Ｗ１     Ｗ３・Ｗ４・Ｗ５
    Public Const Eep_2b_rd As Short = &H62          '１・２・３・４・５
    Public Const Eep_2b_wr As Short = &H72          'Ｗ１・Ｗ２・Ｗ３・Ｗ４
    '通信コメント
    Public Const STX As Short = &H2S
    Public Const ETX As Short = &H3S
    Public Const ACK As Short = &H6S
    Public Const NAK As Short = &H15S
    ''' <summary>
    ''' Chr of a value below 128 is allowed in a constant expression. vbAck and vbNak are
    ''' one-character strings holding the ACK (6) and NAK (&amp;H15 = 21) control codes, ready to
    ''' compare with received text.
    ''' </summary>
    Public Const vbAck As String = Chr(ACK)
    Public Const vbNak As String = Chr(NAK)
    Public Const ESC As Short = &H1BS

    '通信エラーコード
    Public Const ErrCode1 As Short = &H31          '異常1(1)
    ''' <summary>
    ''' ErrCode1 through ErrCode5 are the ASCII codes of the digits '1' to '5' (&amp;H31 = 49 =
    ''' '1'), so they match a received error digit character by character.
    ''' </summary>
    Public Const ErrCode2 As Short = &H32          '異常2(2)
    Public Const ErrCode3 As Short = &H33          '異常3(3)
    Public Const ErrCode4 As Short = &H34          '異常4(3)
    Public Const ErrCode5 As Short = &H35          '異常4(3)

    ''' <summary>
    ''' addres and subaddres have the same value, &amp;H20 (32).
    ''' </summary>
    Public Const addres As Short = &H20          'アドレス
    Public Const subaddres As Short = &H20       'サブアドレス

    Public Const PRS_number_1 As Short = 1526       'サブアドレス
    '自動通信中判定用フラグ
    Public monitorEnd As Boolean     'モニタリング終了フラグ(T/F)
    ''' <summary>
    ''' Like monitorEnd, StepEnd has no initializer and starts False.
    ''' </summary>
    Public StepEnd As Boolean    'ステップ終了フラグ(T/F)

    Public ALMCnt As Integer

    'メール送信項目
    Public Const MAILCH1OVER As Short = 0
    ''' <summary>
    ''' The CH2 mail indices are the CH1 indices plus 12, position for position. For example,
    ''' MAILCH1A11 = 8 pairs with MAILCH2A21 = 20 and MAILCH1OVER = 0 pairs with MAILCH2OVER = 12.
    ''' </summary>
    Public Const MAILCH1UNDER As Short = 1
    Public Const MAILCH1AT As Short = 2
    Public Const MAILCH1OUT1 As Short = 3
    Public Const MAILCH1OUT2 As Short = 4
    Public Const MAILCH1YOBI1 As Short = 5
    Public Const MAILCH1HB As Short = 6
    Public Const MAILCH1LP As Short = 7

    Public Const MAILCH1A11 As Short = 8
    Public Const MAILCH1A12 As Short = 9
    Public Const MAILCH1A13 As Short = 10
    Public Const MAILCH1A14 As Short = 11

    Public Const MAILCH2OVER As Short = 12
    Public Const MAILCH2UNDER As Short = 13
    Public Const MAILCH2AT As Short = 14
    Public Const MAILCH2OUT1 As Short = 15
    Public Const MAILCH2YOBI1 As Short = 16
    Public Const MAILCH2YOBI2 As Short = 17
    Public Const MAILCH2HB As Short = 18
    Public Const MAILCH2LP As Short = 19

    Public Const MAILCH2A21 As Short = 20
    Public Const MAILCH2A22 As Short = 21
    Public Const MAILCH2A23 As Short = 22
    Public Const MAILCH2A24 As Short = 23

    ''' <summary>
    ''' EVTA11 through EVTA24 (24 to 31) continue past MAILEVTINDEXMAX. Used as an index into
    ''' MailSelect, which ends at 23, they throw IndexOutOfRangeException.
    ''' </summary>
    Public Const EVTA11 As Short = 24
    Public Const EVTA12 As Short = 25
    Public Const EVTA13 As Short = 26
    Public Const EVTA14 As Short = 27
    Public Const EVTA21 As Short = 28
    Public Const EVTA22 As Short = 29
    Public Const EVTA23 As Short = 30
    Public Const EVTA24 As Short = 31

    ''' <summary>
    ''' Each ...ON value is 10 below the matching ...OF value (EVTDISA11ON = 50, EVTDISA11OF = 60),
    ''' so adding or subtracting 10 switches between the pair.
    ''' </summary>
    Public Const EVTDISA11ON As Short = 50
    Public Const EVTDISA12ON As Short = 51
    Public Const EVTDISA13ON As Short = 52
    Public Const EVTDISA14ON As Short = 53
    Public Const EVTDISA21ON As Short = 54
    Public Const EVTDISA22ON As Short = 55
    Public Const EVTDISA23ON As Short = 56
    Public Const EVTDISA24ON As Short = 57

    Public Const EVTDISA11OF As Short = 60
    Public Const EVTDISA12OF As Short = 61
    Public Const EVTDISA13OF As Short = 62
    Public Const EVTDISA14OF As Short = 63
    Public Const EVTDISA21OF As Short = 64
    Public Const EVTDISA22OF As Short = 65
    Public Const EVTDISA23OF As Short = 66
    Public Const EVTDISA24OF As Short = 67

    'ALM用
    Public Const ALM2 As Integer = 10
    ''' <summary>
    ''' ALM2 to ALM4 are 10 to 12 and overlap no other constant group in this module. EVTDISA and
    ''' MAIL values lie in other ranges.
    ''' </summary>
    Public Const ALM3 As Integer = 11
    Public Const ALM4 As Integer = 12

    Public SetRead As Short
    Public SetReadFlg As Boolean
    ''' <summary>
    ''' DOPORT through DOCONF are the consecutive values 0 to 8, so they fit a Select Case or serve
    ''' as array indices 0 to 8.
    ''' </summary>
    Public Const DOPORT As Short = 0
    Public Const DOSPEED As Short = 1
    Public Const DOPRS As Short = 2
    Public Const DOREAD As Short = 3
    Public Const DOCHEK As Short = 4
    Public Const DOSET As Short = 5
    Public Const DOPID As Short = 6
    Public Const DOMONITOR As Short = 7
    Public Const DOCONF As Short = 8

    'グラフカラー
    Public co1 As Color
    ''' <summary>
    ''' System.Drawing.Color is a structure, so co1 to co9 hold Color.Empty until they are assigned.
    ''' </summary>
    Public co2 As Color
    Public co3 As Color
    Public co4 As Color
    Public co5 As Color
    Public co6 As Color
    Public co7 As Color
    Public co8 As Color
    Public co9 As Color

    ''' <summary>
    ''' An upper bound of 95 gives 96 Short slots (0 to 95). Devicechk and the other per-unit arrays
    ''' declared with (95) have the same size.
    ''' </summary>
    Public SetDataRead(95) As Short
    '機器情報
    Public Devicechk(95) As Short
    'EVT色データ
    Public EVTColor_UP As Integer     '上限
    Public EVTColor_DOWN As Integer  '下限
    Public EVTColor_HB As Integer    'ヒータ
    Public EVTColor_ALM As Integer   '警報
    Public EVTColor_LOOP As Integer  'ループ
    Public EVTColor_AT As Integer     'AT
    Public EVTColor_OUT1 As Integer  'OUT1
    Public EVTColor_OUT2 As Integer  'OUT2
    Public EVTColor_ComErr As Integer    '通信異常

    '機器名称
    Public Chname(95) As String
    '温度情報
    Public ChTemp(95) As String
    Public ChTemp2(95) As String
    'Common Setup Status
    Public MailUser(10) As String
    ''' <summary>
    ''' The upper bound is the constant MAILEVTINDEXMAX, so changing that constant resizes this
    ''' array.
    ''' </summary>
    Public MailSelect(MAILEVTINDEXMAX) As Short    'EVT用メール
    ''' <summary>
    ''' Upper bound 15 gives 16 Integer slots (0 to 15).
    ''' </summary>
    Public EVTColorSet(15) As Integer    'EVT色データ


    '履歴メモ
    Public AlarmHistory(4, 300) As String
    '警報履歴件数
    Public AlarmCount As Integer

    '通信設定
    Public CommPort As String
    Public Speed As String
    Public Databit As String
    Public Parity As String
    Public Stopbit As String
    Public Send As String
    Public Timeout As String
    Public WCLPass As String
    Public MailPass As String

    Public RD_TYPE As Short      'レポートタイプ

    '最後にエラーになった日時
    Public CH1PVErr(95) As Short
    Public CH1SVErr(95) As Short
    Public CH1MVErr(95) As Short
    Public CH1MV2Err(95) As Short
    Public CH2PVErr(95) As Short
    Public CH2SVErr(95) As Short
    Public CH2MVErr(95) As Short


    'Array Commom field
    Public Flg_Language As Short   '言語選択
    Public Flg_Transmit As Short  '転送レシピ無し
    Public Flg_Outside As Short   '外部通信
    Public TransmitNo As Integer
    Public Flg_Secret As Short   'パスワード有り
    'Array number or status
    Public INPUT_number As Short   '台数
    Public strAdr As String
    Public strSubAdr As String

    Public Comno As Short
    ''' <summary>
    ''' Comopenflg and Commstopflg start False, and their String neighbours start as Nothing.
    ''' </summary>
    Public Comopenflg As Boolean

    Public Commstopflg As Boolean
    Public T_out As String
    Public Sendtime As String
    Public S_Time As Short
    Public stanbyflg As Boolean
    Public datachangeflg As Boolean
    Public datachangeflg2 As Boolean

    Public ManualSetFlg As Boolean
    Public ManualSetFlg2 As Boolean

    'inifile
    Public DeviceConect(94) As Short
    ''' <summary>
    ''' inifile_data has 166 slots (0 to 165). DeviceConect just above it has upper bound 94, so it
    ''' holds 95 slots, one fewer than the other per-unit arrays, and index 95 is out of range
    ''' there.
    ''' </summary>
    Public inifile_data(165) As Integer

    '###################################################################################

    '通信ポート
    Public Demoflg As Boolean
    Public PortNo As Short

    Public RD_PRS_number As Short
    '通信対応
    Public RD_VER_number(95) As Short
    Public RD_RVER_number(95) As Short

    ''' <summary>
    ''' SelCh to SelCh4 are Integer while the arrays they may index are bounded at 95. A selection
    ''' outside 0 to 95 throws when used as an index.
    ''' </summary>
    Public SelCh As Integer            '選択されたCH
    Public SelCh2 As Integer            '選択されたCH2
    Public SelCh3 As Integer            '選択されたCH3
    Public SelCh4 As Integer            '選択されたCH4
    Public CH2flg As Boolean    '2CH判定
    Public SelchPIDREAD As Integer      '選択されたCH

    Public Programflg As Boolean
    '通信プロトコル
    Public ProtocolNo As Short
    Public OldProtocol As Short
    '読込ステータス
    Public ReadState As Integer
    '小数点表示判定
    Public Setdecmflg As Boolean
    Public Setdecmflg2 As Boolean
    'モニタ時間
    Public ReadTime1 As Short
    Public ReadTime2 As Short
    '読込中判定
    Public timflg As Boolean

    'MONの項目位置
    Public MonCH1PV(95) As Short
    Public MonCH1SV(95) As Short
    Public MonMV(95) As Short
    Public MonCH1PV2(95) As Short

    Public MonCH1STATUS(95) As Short
    Public MonCH1STATUS2(95) As Short
    Public MonCH1CT(95) As Short
    Public MonCH1CT2(95) As Short
    Public MonCH2PV(95) As Short
    Public MonMV2(95) As Short
    Public MonCH2SV(95) As Short
    Public MonCH2STATUS(95) As Short
    Public MonCH2STATUS2(95) As Short
    Public MonCH2CT(95) As Short
    Public MonCH2CT2(95) As Short
    Public MonCH2PV2(95) As Short

    Public MonVERSION(95) As Short
    Public MonOPUSE(95) As Short
    Public MonSETTYPE(95) As Short
    Public MonKEY(95) As Short
    Public MonINBLK1(95) As Short
    Public MonINBLK2(95) As Short
    Public MonCNTBLK1(95) As Short
    Public MonCNTBLK2(95) As Short
    Public MonOUTBLK1(95) As Short
    Public MonOUTBLK2(95) As Short

    '上下限設定
    Public High_lim As Short
    Public Low_lim As Short

    Public CH1PVHigh_lim As Short
    Public CH1PVLow_lim As Short
    Public CH2PVHigh_lim As Short
    Public CH2PVLow_lim As Short

    Public CH1PVSHHigh_lim As Short
    Public CH1PVSHLow_lim As Short
    Public CH2PVSHHigh_lim As Short
    Public CH2PVSHLow_lim As Short

    ''' <summary>
    ''' MV2OPUSE has 96 Short slots, like the Mon… position tables above.
    ''' </summary>
    Public MV2OPUSE(95) As Short

    '設定と読込の比較データ
    Public AdrNo As Long = 165
    ''' <summary>
    ''' AdrNo is a field, not a constant, and it is initialized before this line in the type
    ''' initializer. Both setdata tables are therefore 96 by 166 (indexes 0..95, 0..165). Assigning
    ''' AdrNo later does not resize these arrays.
    ''' </summary>
    Public setdata(95, AdrNo) As Short
    Public setdata2(95, AdrNo) As Short
    ''' <summary>
    ''' csvdata has one more row than setdata (0 to 96 against 0 to 95), while its second dimension
    ''' is the same 0 to 165.
    ''' </summary>
    Public csvdata(96, AdrNo) As Short
    Public Nowsetdata As Short
    Public Itemdata As String
    'V2比較用
    Public ReadNo As Short
    Public SetNo As Short
    Public defdsp As Integer

    Public Opencount As Short
    '設定&読込中判定用フラグ
    'True :読込中　False :設定中
    Public Setcommflg As Boolean

    'スタートメニュー項目選択時のフラグ
    'False:通信　Evice1　True:通信　Device2
    Public StartSelectflg As Boolean


    '小数点位置
    Public DecimalPoint As Short
    Public DecimalPoint2 As Short
    Public Start_flg As Boolean
    '単位データ
    Public DP As Boolean
    '単位
    Public Mainasu As Boolean
    '演算変換
    Public Chengdataflg As Boolean
    '通信キャンセル
    Public CommCancelflg As Boolean
    Public DownLoad_flg As Boolean
    Public SubDownLoad_flg As Boolean
    Public PRS_flg As Boolean        '型番読込中、送信なし

    Public Nextadd As Integer
    '通信時刻計測
    Public nowtim_H As Integer
    Public nowtim_M As Integer
    Public nowtim_S As Integer
    ''' <summary>
    ''' nowtime and addtim are Integer like timeGetTime's result, so a tick reading can be stored
    ''' here without narrowing.
    ''' </summary>
    Public nowtime As Integer
    Public addtim As Integer
    Public timeflg1 As Boolean
    Public timeflg2 As Boolean
    'traceフラグ
    Public TraceStartflg As Boolean
    Public LogStartflg As Boolean
    Public LogErrflg As Boolean
    Public LogFileflg As Boolean
    'グラフ表示中データ保存
    Public DiffFlg(95, 2) As Boolean
    '保存中
    Public ATflg(95) As Boolean    'AT
    Public ATflg2(95) As Boolean    'AT2

    'グラフ軸表示
    Public Chart_Synchro As Integer    '軸表示置き場
    Public Chart_Synchro2 As Integer    '軸表示置き場
    Public Chart_Xmode As Short    'X軸表示フラグ
    Public Chart_Xtime As Short    'X軸時間設定
    Public Chart_YSH As Short      'Y軸最大表示
    Public Chart_YSL As Short      'Y軸最小表示
    Public Chart_Y As Short        'Y軸設定
    Public Loging_Run As Short    'ロギング
    Public Loging_File As Short    'ロギングファイルバックアップ
    Public Loging_Time As Short    'ロギング実行時間

    'グラフのスケール
    Public MAXscal As Single    '最大値
    Public MINscal As Single    '最小値
    Public Fullscal As Single
    Public Scaldot_Y As Single
    Public Scaldot_X As Single
    Public Xcount As Single

    Public Xcount_X As Single
    Public Xcount_old As Single
    Public Dotcount As Integer
    ''' <summary>
    ''' Upper bound 20 gives 21 Integer slots (0 to 20).
    ''' </summary>
    Public Chart_Item(20) As Integer    'グラフのデータ順

    Public Chart_Old_CH1PV As Single
    Public Chart_Old_CH1SV As Single
    Public Chart_Old_CH1MV As Single
    Public Chart_Old_CH1MV2 As Single
    Public Chart_Old_CH2PV As Single
    Public Chart_Old_CH2SV As Single
    Public Chart_Old_CH2MV As Single

    Public restartflg1 As Boolean        'グラフデータリセット
    Public restartflg2 As Boolean        'グラフデータリセット
    Public restartflg3 As Boolean        'グラフデータリセット
    Public restartflg4 As Boolean        'グラフデータリセット
    Public restartflg5 As Boolean        'グラフデータリセット
    Public restartflg6 As Boolean        'グラフデータリセット
    Public restartflg7 As Boolean        'グラフデータリセット

    Public Ydot1 As Single    'グラフ1ステップ１目盛
    Public Ydot2 As Single    'グラフ1ステップ１目盛
    Public Ydot3 As Single    'グラフ1ステップ１目盛
    Public Ydot4 As Single    'グラフ1ステップ１目盛
    Public Ydot5 As Single    'グラフ1ステップ１目盛
    Public Ydot6 As Single    'グラフ1ステップ１目盛
    Public Ydot7 As Single    'グラフ1ステップ１目盛

    Public Dt1(95) As Single
    Public Dt2(95) As Single
    Public Dt3(95) As Single
    Public Dt4(95) As Single
    Public Dt5(95) As Single
    Public Dt6(95) As Single
    Public Dt7(95) As Single
    ''' <summary>
    ''' Each of these 28 Single arrays holds 96 × 27001 = 2,592,096 values, about 10.4 MB. Together
    ''' they take about 290 MB, all allocated when the type initializer runs. The first index
    ''' selects the unit and the second the point.
    ''' </summary>
    Public CH1PVX1(95, 27000) As Single
    Public CH1PVY1(95, 27000) As Single
    Public CH1PVX2(95, 27000) As Single
    Public CH1PVY2(95, 27000) As Single
    Public CH1SVX1(95, 27000) As Single
    Public CH1SVY1(95, 27000) As Single
    Public CH1SVX2(95, 27000) As Single
    Public CH1SVY2(95, 27000) As Single
    Public CH1MVX1(95, 27000) As Single
    Public CH1MVY1(95, 27000) As Single
    Public CH1MVX2(95, 27000) As Single
    Public CH1MVY2(95, 27000) As Single
    Public CH1MVX3(95, 27000) As Single
    Public CH1MVY3(95, 27000) As Single
    Public CH1MVX4(95, 27000) As Single
    Public CH1MVY4(95, 27000) As Single
    Public CH2PVX1(95, 27000) As Single
    Public CH2PVY1(95, 27000) As Single
    Public CH2PVX2(95, 27000) As Single
    Public CH2PVY2(95, 27000) As Single
    Public CH2SVX1(95, 27000) As Single
    Public CH2SVY1(95, 27000) As Single
    Public CH2SVX2(95, 27000) As Single
    Public CH2SVY2(95, 27000) As Single
    Public CH2MVX1(95, 27000) As Single
    Public CH2MVY1(95, 27000) As Single
    Public CH2MVX2(95, 27000) As Single
    Public CH2MVY2(95, 27000) As Single

    ''' <summary>
    ''' These flag arrays have the same bounds as the point buffers above, so one (unit, point) pair
    ''' addresses a point and its flag alike.
    ''' </summary>
    Public Dotcount_flg1(95, 27000) As Boolean
    Public Dotcount_flg2(95, 27000) As Boolean
    Public Dotcount_flg3(95, 27000) As Boolean
    Public Dotcount_flg4(95, 27000) As Boolean
    Public Dotcount_flg5(95, 27000) As Boolean
    Public Dotcount_flg6(95, 27000) As Boolean
    Public Dotcount_flg7(95, 27000) As Boolean

    ''' <summary>
    ''' These colour values are stored as Integer, while the …co arrays below hold
    ''' System.Drawing.Color, so moving a value between the two needs an explicit conversion.
    ''' </summary>
    Public CH1PVColor(95) As Integer
    Public CH1SVColor(95) As Integer
    Public CH1MVColor(95) As Integer
    Public CH1MV2Color(95) As Integer
    Public CH2PVColor(95) As Integer
    Public CH2SVColor(95) As Integer
    Public CH2MVColor(95) As Integer

    ''' <summary>
    ''' Each element starts as Color.Empty until it is assigned.
    ''' </summary>
    Public CH1PVco(95) As Color
    Public CH1SVco(95) As Color
    Public CH1MVco(95) As Color
    Public CH1MV2co(95) As Color
    Public CH2PVco(95) As Color
    Public CH2SVco(95) As Color
    Public CH2MVco(95) As Color


    Public Dt_old_CH1PV As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH1PV As Single    'グラフ1ステップ１目盛
    Public Dt_old_CH1SV As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH1SV As Single    'グラフ1ステップ１目盛
    Public Dt_old_CH1MV As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH1MV As Single    'グラフ1ステップ１目盛
    Public Dt_old_CH1MV2 As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH1MV2 As Single    'グラフ1ステップ１目盛
    Public Dt_old_CH2PV As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH2PV As Single    'グラフ1ステップ１目盛
    Public Dt_old_CH2SV As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH2SV As Single    'グラフ1ステップ１目盛
    Public Dt_old_CH2MV As Single    'グラフ1ステップ１目盛
    Public Ydot_old_CH2MV As Single    'グラフ1ステップ１目盛

    Public ChartSelect As Integer



    '閾値保存用
    Public OldChtSH As Short
    Public OldChtSL As Short
    Public setflgSH As Short
    '履歴ファイル用変数
    Public historyname As String

    'デバイスタイプ
    Public DevFlg As Boolean
    Public Dev1Flg As Boolean
    Public AutoFlg As Boolean

    Public ItemNo As Short
    '最後に通信した日時　追加 2010/08/06
    Public ReDevNo As Integer

    Public path As String
    Public SetingDATA As String

    '拡張
    Public Typetext As String
    Public Typetext2 As String

    Public TypeNo As Short
    Public HBNo As Short
    Public ContNo As Short

    Public SetDevNo As Integer
    Public tabNo1 As Integer
    ''' <summary>
    ''' tabNo2Flg has 96 Boolean slots, one for each unit index 0 to 95, and all start False.
    ''' </summary>
    Public tabNo2Flg(95) As Boolean
    '設定　一括送信　調整
    Public EndDevNo As Integer
    Public EndCheck As Integer


    Public readdataset_updatePV1(95) As Boolean
    Public readdataset_updateSV1(95) As Boolean
    Public readdataset_updateMV1(95) As Boolean
    Public readdataset_updatePV2(95) As Boolean
    Public readdataset_updateSV2(95) As Boolean
    Public readdataset_updateMV2(95) As Boolean

    '自動通信　追加 2010/09/06
    Public updateNo_PV1(95) As Byte
    ''' <summary>
    ''' These counters are Byte, 0 to 255. In Visual Basic's default checked arithmetic, adding 1 to
    ''' 255 and storing it back throws OverflowException instead of wrapping to 0.
    ''' </summary>
    Public updateNo_SV1(95) As Byte
    Public updateNo_MV1(95) As Byte

    Public updateNo_PV2(95) As Byte
    Public updateNo_SV2(95) As Byte
    Public updateNo_MV2(95) As Byte
    'タイマーコントロール追加 User change (2010/8/27)
    Public TracePowerAcessflg(95) As Short
    Public Power_flg(95) As Boolean
    Public DevCnt As Integer
    Public Power_warmup_go_rflg(95) As Boolean    'パワー・ウォームアップ
    'dummy
    Public Dummy_flg(95) As Boolean

    '自動死活 2011/09/14
    Public Timer1_Com_count(95) As Double
    '追加　データのｱｯﾌﾟﾃﾞｰﾄ用
    Public CommandNo(AdrNo) As String
    ''' <summary>
    ''' CommandNo, CommandAdr and VisibleSet are sized AdrNo + 1 = 166 slots. That equals Com_max +
    ''' 1, so every Com_ constant is a valid index into all three.
    ''' </summary>
    Public CommandAdr(AdrNo) As Long
    Public VisibleSet(AdrNo) As Boolean
    '追加　短いコマンドからコンパイル用
    Public Const Com_0000 As Short = 0
    ''' <summary>
    ''' The Com_ values are consecutive item indices, not the hex digits in their names. Com_000A =
    ''' 10 still agrees, but later names skip digits while the values do not.
    ''' </summary>
    Public Const Com_0001 As Short = 1
    Public Const Com_0002 As Short = 2
    Public Const Com_0003 As Short = 3
    Public Const Com_0004 As Short = 4
    Public Const Com_0005 As Short = 5
    Public Const Com_0006 As Short = 6
    Public Const Com_0007 As Short = 7
    Public Const Com_0008 As Short = 8
    Public Const Com_0009 As Short = 9
    Public Const Com_000A As Short = 10
    Public Const Com_000B As Short = 11
    Public Const Com_000C As Short = 12
    Public Const Com_000D As Short = 13
    Public Const Com_000E As Short = 14
    Public Const Com_000F As Short = 15

    Public Const Com_0010 As Short = 16
    Public Const Com_0011 As Short = 17
    Public Const Com_0012 As Short = 18
    Public Const Com_0013 As Short = 19
    Public Const Com_0014 As Short = 20
    Public Const Com_0015 As Short = 21
    Public Const Com_0016 As Short = 22
    Public Const Com_0017 As Short = 23
    Public Const Com_0018 As Short = 24
    Public Const Com_0019 As Short = 25
    Public Const Com_001A As Short = 26
    Public Const Com_001B As Short = 27
    Public Const Com_001C As Short = 28
    Public Const Com_001D As Short = 29
    Public Const Com_001E As Short = 30
    Public Const Com_001F As Short = 31

    Public Const Com_0020 As Short = 32
    Public Const Com_0021 As Short = 33
    Public Const Com_0022 As Short = 34
    Public Const Com_0023 As Short = 35
    Public Const Com_0024 As Short = 36
    Public Const Com_0025 As Short = 37
    Public Const Com_0026 As Short = 38
    Public Const Com_0027 As Short = 39
    Public Const Com_0028 As Short = 40
    Public Const Com_0029 As Short = 41
    Public Const Com_002A As Short = 42
    Public Const Com_002B As Short = 43
    Public Const Com_002C As Short = 44
    Public Const Com_002D As Short = 45

    ''' <summary>
    ''' Com_002E and Com_002F do not exist, so Com_0030 takes 46, directly after Com_002D = 45.
    ''' </summary>
    Public Const Com_0030 As Short = 46
    Public Const Com_0031 As Short = 47
    Public Const Com_0032 As Short = 48
    Public Const Com_0033 As Short = 49
    Public Const Com_0034 As Short = 50
    Public Const Com_0035 As Short = 51
    Public Const Com_0036 As Short = 52
    Public Const Com_0037 As Short = 53
    Public Const Com_0038 As Short = 54
    Public Const Com_0039 As Short = 55
    Public Const Com_003A As Short = 56
    Public Const Com_003B As Short = 57
    Public Const Com_003C As Short = 58
    Public Const Com_003D As Short = 59
    Public Const Com_003E As Short = 60
    Public Const Com_003F As Short = 61

    Public Const Com_0040 As Short = 62
    Public Const Com_0041 As Short = 63
    Public Const Com_0042 As Short = 64

    Public Const Com_0050 As Short = 65
    Public Const Com_0051 As Short = 66
    Public Const Com_0052 As Short = 67
    Public Const Com_0053 As Short = 68
    Public Const Com_0054 As Short = 69
    Public Const Com_0055 As Short = 70
    Public Const Com_0056 As Short = 71
    Public Const Com_0057 As Short = 72
    Public Const Com_0058 As Short = 73
    Public Const Com_0059 As Short = 74
    Public Const Com_005A As Short = 75
    Public Const Com_005B As Short = 76
    Public Const Com_005C As Short = 77
    Public Const Com_005D As Short = 78
    Public Const Com_005E As Short = 79
    Public Const Com_005F As Short = 80

    Public Const Com_0060 As Short = 81
    Public Const Com_0061 As Short = 82
    Public Const Com_0062 As Short = 83
    Public Const Com_0063 As Short = 84
    Public Const Com_0064 As Short = 85
    Public Const Com_0065 As Short = 86
    Public Const Com_0066 As Short = 87
    Public Const Com_0067 As Short = 88
    Public Const Com_0068 As Short = 89
    Public Const Com_0069 As Short = 90
    Public Const Com_006A As Short = 91
    Public Const Com_006B As Short = 92
    Public Const Com_006C As Short = 93
    Public Const Com_006D As Short = 94
    Public Const Com_006E As Short = 95
    Public Const Com_006F As Short = 96

    Public Const Com_0070 As Short = 97
    Public Const Com_0071 As Short = 98
    Public Const Com_0072 As Short = 99
    Public Const Com_0073 As Short = 100
    Public Const Com_0074 As Short = 101
    Public Const Com_0075 As Short = 102
    Public Const Com_0076 As Short = 103
    Public Const Com_0077 As Short = 104
    Public Const Com_0078 As Short = 105
    Public Const Com_0079 As Short = 106
    Public Const Com_007A As Short = 107
    Public Const Com_007B As Short = 108
    Public Const Com_007C As Short = 109
    Public Const Com_007D As Short = 110
    'ESC 追加 User change (2010/8/20)
    Public Const Com_007F As Short = 111

    '/// 追加 User change (2010/9/29)
    Public Const Com_0080 As Short = 112
    Public Const Com_0081 As Short = 113
    Public Const Com_0082 As Short = 114
    Public Const Com_0083 As Short = 115
    Public Const Com_0084 As Short = 116
    Public Const Com_0085 As Short = 117
    Public Const Com_0086 As Short = 118
    Public Const Com_0090 As Short = 119
    Public Const Com_0091 As Short = 120
    Public Const Com_0092 As Short = 121
    Public Const Com_0093 As Short = 122
    Public Const Com_0094 As Short = 123
    Public Const Com_0095 As Short = 124
    Public Const Com_0096 As Short = 125
    '/// 追加 User change (2010/9/29) end
    Public Const Com_00A0 As Short = 126
    Public Const Com_00A1 As Short = 127
    Public Const Com_00A2 As Short = 128
    Public Const Com_00A3 As Short = 129

    '/// 追加 User change (2010/10/19)
    Public Const Com_00C0 As Short = 130
    Public Const Com_00C1 As Short = 131
    Public Const Com_00C2 As Short = 132
    Public Const Com_00C3 As Short = 133
    Public Const Com_00C4 As Short = 134
    Public Const Com_00C5 As Short = 135
    '/// 追加 User change (2010/10/19) end

    '/// 追加 User change (2010/10/20)
    Public Const Com_0087 As Short = 136
    Public Const Com_0097 As Short = 137
    '/// 追加 User change (2010/10/20) end

    '追加　ハイリミット・ローリミットの警報を選択　2011/06/23
    Public Const Com_00D0 As Short = 138
    Public Const Com_00D1 As Short = 139
    Public Const Com_00D2 As Short = 140
    Public Const Com_00D3 As Short = 141
    Public Const Com_00D4 As Short = 142
    Public Const Com_00D5 As Short = 143
    Public Const Com_00D6 As Short = 144
    Public Const Com_00D7 As Short = 145
    Public Const Com_00D8 As Short = 146
    Public Const Com_00D9 As Short = 147
    Public Const Com_00DA As Short = 148
    Public Const Com_00DB As Short = 149
    Public Const Com_00DC As Short = 150
    Public Const Com_00DD As Short = 151
    Public Const Com_00E0 As Short = 152
    Public Const Com_00E1 As Short = 153
    Public Const Com_00E2 As Short = 154
    Public Const Com_00E3 As Short = 155
    Public Const Com_00E4 As Short = 156
    Public Const Com_00E5 As Short = 157
    Public Const Com_00E6 As Short = 158
    Public Const Com_00E7 As Short = 159
    Public Const Com_00E8 As Short = 160
    Public Const Com_00E9 As Short = 161
    Public Const Com_00EA As Short = 162
    Public Const Com_00EB As Short = 163
    Public Const Com_00EC As Short = 164
    Public Const Com_00ED As Short = 165

    ''' <summary>
    ''' Com_max is 165 and equals MaxDispItem and the initial AdrNo. A new Com_ constant above 165
    ''' needs all three raised, or the index falls outside the arrays sized from them.
    ''' </summary>
    Public Const Com_max As Short = Com_00ED
    Public Const MaxDispItem As Short = 165


    'ボタンのあり/なし
    Public DispItem1(Com_max) As Boolean
    ''' <summary>
    ''' DispItem1, DispItem2 and DispItem are sized by Com_max, giving 166 Boolean slots indexed by
    ''' the Com_ constants, all starting False.
    ''' </summary>
    Public DispItem2(Com_max) As Boolean
    Public DispItem(Com_max) As Boolean

    ''' <summary>
    ''' The entries are Com_ index values, not codes. For example, Com_007F is 111 and Com_00A3 is
    ''' 129, so a membership test must compare them with item indices.
    ''' </summary>
    Public Com_UnDisp() As Short = {Com_0000, Com_002B, Com_007F, Com_0050, Com_0054, Com_005A, Com_006A, Com_006B, Com_006C, _
                                    Com_006D, Com_006E, Com_007B, Com_0080, Com_0081, Com_0082, Com_0083, Com_0084, Com_0085, _
                                    Com_0086, Com_0087, Com_0090, Com_0091, Com_0092, Com_0093, Com_0094, Com_0095, Com_0096, _
                                    Com_0097, Com_0080, Com_0081, Com_0082, Com_0083, Com_0084, Com_0085, Com_0086, Com_0087, _
                                    Com_00C0, Com_00C1, Com_00C2, Com_00C3, Com_00C4, Com_00C5, Com_00A0, Com_00A1, Com_00A2, Com_00A3}


    '未加工値のスパンとゼロのＭＡＸデータ
    Public SspanM() As Short = {1370, 4000, 1000, 1760, 1760, 1820, 800, 4000, 1300, 1390, 2315, 8500, 5000, 850, 500, 2500, 7500, 1800, 3200, 3200, 3300, 1500, 7500, 2300, 2500, 4200, 9999, 9000, 1500, 900, 9999, 9999, 9999, 9999, 9999, 9999}
    ''' <summary>
    ''' SspanM, SzeroM, SUpScaleM and SDownScaleM are parallel arrays of 36 entries (0 to 35), so
    ''' one index reads one value from each. Index 0 gives 1370, -200, 1420 and -250. Every value
    ''' lies between -1999 and 9999 and fits a Short.
    ''' </summary>
    Public SzeroM() As Short = {-200, -1999, -200, 0, 0, 0, -200, -1999, -200, 0, 0, -1999, -1999, -200, -200, -320, -1999, -320, 0, 0, 0, -320, -1999, -320, 0, 0, -1999, -1999, -300, -300, -1999, -1999, -1999, -1999, -1999, -1999}
    Public SUpScaleM() As Short = {1420, 4500, 1050, 1810, 1810, 1870, 850, 4500, 1350, 1440, 2365, 9000, 5500, 900, 550, 2600, 8500, 1900, 3300, 3300, 3400, 1600, 8500, 2400, 2600, 4300, 9999, 9999, 1600, 1000, 9999, 9999, 9999, 9999, 9999, 9999}
    Public SDownScaleM() As Short = {-250, -1999, -250, -50, -50, -50, -250, -1999, -250, -50, -50, -1999, -1999, -210, -207, -420, -1999, -420, -100, -100, -100, -420, -1999, -420, -100, -100, -1999, -1999, -318, -312, -1999, -1999, -1999, -1999, -1999, -1999}

    ''' <summary>
    ''' The 16 entries form 8 pairs, each a Com_008x index followed by the matching Com_009x index.
    ''' The gap within a pair is 7 (Com_0080 = 112, Com_0090 = 119), except Com_0087 = 136 with
    ''' Com_0097 = 137.
    ''' </summary>
    Public READPARACOM() As Short = {Com_0080, _
                                     Com_0090, _
                                     Com_0081, _
                                     Com_0091, _
                                     Com_0086, _
                                     Com_0096, _
                                     Com_0083, _
                                     Com_0093, _
                                     Com_0087, _
                                     Com_0097, _
                                     Com_0082, _
                                     Com_0092, _
                                     Com_0084, _
                                     Com_0094, _
                                     Com_0085, _
                                     Com_0095}
    Public CH1PVCheck(95) As Short
    Public CH1SVCheck(95) As Short
    Public CH1MVCheck(95) As Short
    Public CH1MV2Check(95) As Short
    Public CH2PVCheck(95) As Short
    Public CH2SVCheck(95) As Short
    Public CH2MVCheck(95) As Short
    ''' <summary>
    ''' ErrSW is 96 × 32 Integers: a row for each unit index 0 to 95, with columns 0 to 31.
    ''' </summary>
    Public ErrSW(95, 31) As Integer
    Public Com_Cancelflg As Boolean
    Public MainDispGrid(20) As Boolean
    '追加　
    Public title As String
    Public HelpPath As String
    Public LoadResString(500) As Object
    ''' <summary>
    ''' STDCom is declared without New, so it is Nothing until assigned, and calling a member before
    ''' then throws NullReferenceException.
    ''' </summary>
    Public STDCom As Shinkocomm.STDComm
    ''' <summary>
    ''' Also declared without New, objMutex stays Nothing until a Mutex is created and assigned to
    ''' it.
    ''' </summary>
    Public objMutex As System.Threading.Mutex
    'ユーザー登録時
    Public Data_Clicklflg As Boolean
    ''' <summary>
    ''' ChannelNo is an Integer starting at 0, like every numeric field here that has no
    ''' initializer.
    ''' </summary>
    Public ChannelNo As Integer

    '初めてロードするデータ
    Public FirstData(95) As Short

    '正式なコマンドデータの為の待ちデータ
    Public WaitData As Integer

    ''' <summary>
    ''' Subdisp_SetFormLoad starts False, as does every Boolean field declared here without an
    ''' initializer.
    ''' </summary>
    Public Subdisp_SetFormLoad As Boolean


End Module
