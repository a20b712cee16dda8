Partial Public Class cls9000

    'RC xxx yyy(CR)
    '       xxx = 000 リセット, 001 言語選択, 002 校正, 003 Config, 004 I2Cダンプ、コードアップ
    '       yyy = 000 I2Cダンプの時は、開閉指令(000:OPEN, 001:CLOSE)
    '              00B 言語選択の時は、言語ID
    Public Property cmdRC As ResponseString
        Get
            ' The getter returns a copy of the Structure. A line such as cmdRC.R = "x" does not
            ' compile, because the property value is not a variable. Read it into a local, change
            ' the local, and assign the whole structure back.
            Return m_RC
        End Get
        Set(ByVal value As ResponseString)
            m_RC = value
        End Set
    End Property


    'DH xxxx xxxx...(CR)
    '       全ch共通ステータス（HEX4name）
    '       Cn ch n 測定モード(byte)
    '       An ch n アラーム状態(byte)
    '       BA Battery(String)
    '       Cn ch n 測定値(psn) [データ長はChに依存]
    Public Property cmdDH As ResponseDH
        Get
            ' The copy shares any array inside it, such as R.Ch or R.AlarmSts.Ch, with the stored
            ' field, because only the array reference is copied. Writing an element through the
            ' copy therefore changes the stored reply.
            Return m_DH
        End Get
        Set(ByVal value As ResponseDH)
            ' Assigning here replaces the whole stored reply, including its array references. The
            ' old arrays stay reachable only through earlier copies.
            m_DH = value
        End Set
    End Property

    'HA f0 f1 ... f9 f10(CR)
    '       f0=0.062   f1=0.250   f2=1     f3=2    f4=5   f5=20    f6=50
    '       f7=100   f8=200   f9=300   f10=400
    Public Property cmdHA As ResponseSingleAry
        Get
            Return m_HA
        End Get
        Set(ByVal value As ResponseSingleAry)
            m_HA = value
        End Set
    End Property
    'H2         H2 f0 f1 ... f9(CR)
    '       f0... f9に天ぷん果
    Public Property cmdH2 As ResponseSingleAry
        Get
            Return m_H2
        End Get
        Set(ByVal value As ResponseSingleAry)
            m_H2 = value
        End Set
    End Property
    'H6         H6 n f0 f1 ... fn(CR)
    'Internal       f0...fn（手動校正用のEXTガス濃度（実数型)
    'External       f0...n（手動校正用のEXTガス濃度(整数型)
    Default Public Property cmdH6(ByVal Idx As Integer) As ResponseH6
        Get
            ' cmdH6 is the class's Default property, so obj(2) on a cls9000 reads or writes
            ' m_H6(2) with no property name.
            Return m_H6(Idx)
        End Get
        Set(ByVal value As ResponseH6)
            m_H6(Idx) = value
        End Set
    End Property
    'VP xx(CR)
    '       xx=リリースバージョン
    Public Property cmdVP As ResponseString
        Get
            Return m_VP
        End Get
        Set(ByVal value As ResponseString)
            m_VP = value
        End Set
    End Property
    'VS xx(CR)
    '       xx= SUMチェックSUM値
    Public Property cmdVS As ResponseString
        Get
            Return m_VS
        End Get
        Set(ByVal value As ResponseString)
            m_VS = value
        End Set
    End Property
    'VT xx(CR)
    '       xx= Totalチェックサム
    Public Property cmdVT As ResponseString
        Get
            Return m_VT
        End Get
        Set(ByVal value As ResponseString)
            m_VT = value
        End Set
    End Property
    'VQ PNO SUM ver(CR)
    '       PNO = PIC型番
    '       SUM = SUMチェック結果
    '       Ver = SUMチェック結果
    Public Property cmdVQ As ResponsePSV
        Get
            Return m_VQ
        End Get
        Set(ByVal value As ResponsePSV)
            m_VQ = value
        End Set
    End Property
    'FQ       センサーID次第
    '              VL+0 VS 同上  “xx.xx"(CR)
    '      VL+1 VL+0で得られるファームの非同期のバージョン(CR)
    Public Property cmdVL(ByVal Index As Object) As ResponseString
        Get
            ' The Object index goes through CInt. Numeric strings such as "3" are accepted,
            ' non-numeric text throws InvalidCastException, and fractions round to the nearest
            ' even number, so 2.5 selects element 2 and 3.5 selects element 4.
            Return m_VL(CInt(Index))
        End Get
        Set(ByVal value As ResponseString)
            ' The slot gets a whole ResponseString, and the index follows the same CInt rules as
            ' the getter.
            m_VL(CInt(Index)) = value
        End Set
    End Property
    'FQ       センサーID次第
    Public Property cmdFQ(ByVal Index As Object) As ResponsePSV
        Get
            ' The index is converted exactly as in cmdVL, so the same rounding and exceptions
            ' apply.
            Return m_FQ(CInt(Index))
        End Get
        Set(ByVal value As ResponsePSV)
            m_FQ(CInt(Index)) = value
        End Set
    End Property

    '   DN Ch 全ガス現在値(小数点以下表示用) ("xyz.a"CR)
    '       xyz = 整数部, a = 小数点
    '&&DN(CR) の時、CPを続けて返す。
    Public Property cmdDN As ResponseDN
        Get
            Return m_DN
        End Get
        Set(ByVal value As ResponseDN)
            m_DN = value
        End Set
    End Property
    Public Property cmdDP As ResponseDP
        Get
            ' Returns a copy. ChMin and ChMax are separate arrays, so a channel index valid in one
            ' is not guaranteed valid in the other.
            Return m_DP
        End Get
        Set(ByVal value As ResponseDP)
            m_DP = value
        End Set
    End Property

    'AB nn(CR)
    'nn:リストNo（00、ChによってMAxが異なる）
    Public Property cmdAB As ResponseByte
        Get
            Return m_AB
        End Get
        Set(ByVal value As ResponseByte)
            m_AB = value
        End Set
    End Property
    'ガス数(0オリジン）
    Public Property cmdJZ As ResponseByte
        Get
            Return m_JZ
        End Get
        Set(ByVal value As ResponseByte)
            m_JZ = value
        End Set
    End Property
    'SensorId ChのSensorType(不使用)
    Public Property cmdXT As ResponseByte
        Get
            Return m_XT
        End Get
        Set(ByVal value As ResponseByte)
            m_XT = value
        End Set
    End Property
    'WQ nn=ポンプタイプ、ｎｎ=0：シングル、1：ダブル
    'ⅴ（不使用）
    Public Property cmdWQ As ResponseWQ
        Get
            Return m_WQ
        End Get
        Set(ByVal value As ResponseWQ)
            m_WQ = value
        End Set
    End Property
    'BP ppp = ppb or ppm
    'ppp：0：ppm, 1:ppb
    Public Property cmdBP As ResponseBP
        Get
            Return m_BP
        End Get
        Set(ByVal value As ResponseBP)
            m_BP = value
        End Set
    End Property
    'U5       nn=測定方法
    'nn=青キャニスタ濃度
    Public Property cmdU5 As ResponseByte
        Get
            Return m_U5
        End Get
        Set(ByVal value As ResponseByte)
            m_U5 = value
        End Set
    End Property
    Public Property cmdUL As ResponseByte
        Get
            Return m_UL
        End Get
        Set(ByVal value As ResponseByte)
            m_UL = value
        End Set
    End Property
    'nn ppm or %(byte)
    'ppm or %nn：PID % SCALE(0=ppb or ppm / 1=%)
    Public Property cmdUW As ResponseByte
        Get
            Return m_UW
        End Get
        Set(ByVal value As ResponseByte)
            m_UW = value
        End Set
    End Property
    Public Property cmdHC As ResponseDate
        Get
            Return m_HC
        End Get
        Set(ByVal value As ResponseDate)
            m_HC = value
        End Set
    End Property

    'GJ Ch  現在選択中のガスの情報＋ソフトver
    '     "名称,略号,Hi-unit, hfull,hdigit,hsensivity(EV) Lo-unit,lfull,ldigit,lsensitivity, twin,factor,formula,sensor type,range1date
    Public Property cmdGJ As ResponseGJ
        Get
            ' Returns a copy whose R.Ch array is shared with the stored value. Each element
            ' describes one channel's Hi and Lo range.
            Return m_GJ
        End Get
        Set(ByVal value As ResponseGJ)
            m_GJ = value
        End Set
    End Property
    'Gm Ch 現在測定中のガス
    '     Ch n GAS NO(word:16bit)
    Public Property cmdGM As ResponseByteChCmd
        Get
            Return m_GM
        End Get
        Set(ByVal value As ResponseByteChCmd)
            m_GM = value
        End Set
    End Property
    'MO pass 商品(CR)
    '      pass = Password,  商品 = CPコード(String)
    Public Property cmdMO As ResponsePass
        Get
            Return m_MO
        End Get
        Set(ByVal value As ResponsePass)
            m_MO = value
        End Set
    End Property
    'UG pp(CR)
    '      Ch n ガス番号(byte)
    Public Property cmdUG As ResponseByteChCmd
        Get
            Return m_UG
        End Get
        Set(ByVal value As ResponseByteChCmd)
            m_UG = value
        End Set
    End Property
    'MP pass 商品(CR)
    '      pass = Password,  商品 = CPコード(String)
    Public Property cmdMP As ResponsePass
        Get
            Return m_MP
        End Get
        Set(ByVal value As ResponsePass)
            m_MP = value
        End Set
    End Property
    'PG nn(CR)
    '        nn PMP種類(ENUM8)   YY
    Public Property cmdPG As ResponseByte
        Get
            Return m_PG
        End Get
        Set(ByVal value As ResponseByte)
            m_PG = value
        End Set
    End Property
    'SJ nn(CR)
    '        nn Sampling Time
    Public Property cmdSJ As ResponseByte
        Get
            Return m_SJ
        End Get
        Set(ByVal value As ResponseByte)
            m_SJ = value
        End Set
    End Property
    'SG nn(CR)
    '        nn 警報設定値の単位
    Public Property cmdSG As ResponseByte
        Get
            Return m_SG
        End Get
        Set(ByVal value As ResponseByte)
            m_SG = value
        End Set
    End Property
    'XBtt nnnn(CR)
    '       tt 種別
    '               01: タイムセット
    '              02: 校正の有効期間
    '       nnnn 経過月数値
    Public Property cmdXB As ResponseXB
        Get
            Return m_XB
        End Get
        Set(ByVal value As ResponseXB)
            m_XB = value
        End Set
    End Property
    'MY n(CR)
    '     n 拡張オプション機能の有無を返す
    Public Property cmdMY As ResponseByte
        Get
            Return m_MY
        End Get
        Set(ByVal value As ResponseByte)
            m_MY = value
        End Set
    End Property
    'C19,1D,28,  MZ Hi/Lo Alarm使用 時  使用可能
    'C19             MZ        cp1            cp2     ....  cpno (CR)
    '                       00/ff   00/ff   …...
    'MZ Hi/Lo Alarm使用 時  使用可能
    '      XXは、ff:　Disable, 00：Enable(Alarm用）
    'MZ          cp1                            cp2               ....  cpno(CR)
    '      cpn = XX(Lo) XX(Hi) XX(Pre-Warn)  XX(Pre-Alarm)
    Public Property cmdMZ As ResponseChLoHi
        Get
            Return m_MZ
        End Get
        Set(ByVal value As ResponseChLoHi)
            m_MZ = value
        End Set
    End Property
    'C19, 28, 2D, U8  nn(CR)
    '       0x0f1f2f3f = （Monooの場合に）使用できる
    Public Property cmdU8 As ResponseByteAry
        Get
            Return m_U8
        End Get
        Set(ByVal value As ResponseByteAry)
            m_U8 = value
        End Set
    End Property
    'C1D，28，2D，EJ  Timed Gas Display ON/OFF Read
    'EJ    パラメータなし => 00：OFF, FF：ON
    Public Property cmdEJ As ResponseByte
        Get
            Return m_EJ
        End Get
        Set(ByVal value As ResponseByte)
            m_EJ = value
        End Set
    End Property
    'C1D，28，2D，EK Timed Display Second Read
    'EK    パラメータなし => 00～1E(Sec.)
    Public Property cmdEK As ResponseByte
        Get
            Return m_EK
        End Get
        Set(ByVal value As ResponseByte)
            m_EK = value
        End Set
    End Property

    'Cx   US      n：Time constantの値(1=Fast,
    '                       param2=Slow)/ LC(m) 1 - 8  ：Lag compensater / 09 : PEAK HOLD
    Public Property cmdUS As ResponseByteChCmd
        Get
            Return m_US
        End Get
        Set(ByVal value As ResponseByteChCmd)
            m_US = value
        End Set
    End Property
    'Cx   UZ  param1=1 = Fast time constant, 2 = Slow time                   constantで返す
    '         param2 1 - 8  ：Lag compensater / 09 : PEAK HOLD
    Public Property cmdUZ As ResponseByteChCmd
        Get
            Return m_UZ
        End Get
        Set(ByVal value As ResponseByteChCmd)
            m_UZ = value
        End Set
    End Property

    '       PN n(CR)
    '           n still use "00"
    Public Property cmdPN As ResponseByte
        Get
            Return m_PN
        End Get
        Set(ByVal value As ResponseByte)
            m_PN = value
        End Set
    End Property
    'LJ Read  応答：00   CO2あり
    '              応答：FF  CO2なし
    Public Property cmdLJ As ResponseByte
        Get
            Return m_LJ
        End Get
        Set(ByVal value As ResponseByte)
            m_LJ = value
        End Set
    End Property

    'C04 OI 04 nn nn :ランプ測定値  nn ngff/nomal n：ランプ
    '　　  C07 OI 04 00 nn :フィルター      nn    nomal
    'Bump Date   spanDate     周期完了
    Public Property cmdOI As ResponseOI
        Get
            Return m_OI
        End Get
        Set(ByVal value As ResponseOI)
            m_OI = value
        End Set
    End Property


    'C04  BK      nn nn - (INTEGER16)
    'Std加算後のppm値
    Public Property cmdBK As ResponseShort
        Get
            Return m_BK
        End Get
        Set(ByVal value As ResponseShort)
            m_BK = value
        End Set
    End Property


    'C04  BJ nn nn:U6 test result    nn nn:U6 target value
    Public Property cmdBJ As ResponseByte
        Get
            Return m_BJ
        End Get
        Set(ByVal value As ResponseByte)
            m_BJ = value
        End Set
    End Property

    'コマンド名は     'C07  BL     nn nn nn nn : U7　test  result   nn:U7  Target
    Public Property cmdBL As ResponseByte
        Get
            Return m_BL
        End Get
        Set(ByVal value As ResponseByte)
            m_BL = value
        End Set
    End Property

    'C07  BW ch nn nn:bit0～bit7が8CHに対応
    '                           bitx: 0:正常
    '　　　　　　　　　　　　 bittx : 0: Std加算補正   1:Gas補正
    Public Property cmdBW As ResponseByteChCmd
        Get
            Return m_BW
        End Get
        Set(ByVal value As ResponseByteChCmd)
            m_BW = value
        End Set
    End Property

    'Bump test
    'C03  BU xy zz ファミリの把握が必要
    'ファミリ 数値の変換
    'C01  Bu xy xy zz↓
    '     B0 00 04 00 2D
    Public Property cmdBU As ResponseBump
        Get
            Return m_BU
        End Get
        Set(ByVal value As ResponseBump)
            m_BU = value
        End Set
    End Property
    'Bump　std加算後のppm値
    'C03  BK zzzz↑
    Public Property cmdSC As ResponseShort
        Get
            Return m_SC
        End Get
        Set(ByVal value As ResponseShort)
            m_SC = value
        End Set
    End Property
    'BK ch nn pn:bit0～bit7が8CHに対応
    'Bump Gas stdの加算済み
    '     1: 済み、0:未
    'bitx:  0: Disable, 1:Enable
    Public Property cmdSD As ResponseByte
        Get
            Return m_SD
        End Get
        Set(ByVal value As ResponseByte)
            m_SD = value
        End Set
    End Property
    'C07  SM　　nn  / byte  / Bump 校正後の残りSEC
    Public Property cmdSM As ResponseByte
        Get
            Return m_SM
        End Get
        Set(ByVal value As ResponseByte)
            m_SM = value
        End Set
    End Property

    'C07  SW ch nn nn:bit0～7が8chに対応
    '     ガス校正実施中　終了＝0　実施中＝１
    '     Bump Gas test実施中
    '     正常=0 NG=1
    Public Property cmdSW As ResponseByteChCmd
        Get
            Return m_SW
        End Get
        Set(ByVal value As ResponseByteChCmd)
            m_SW = value
        End Set
    End Property
    'MR  C1C, 28,  2D   MR     xxxx    y    nnnn   OnOffStatus……    (5バイト.xxxx yはすべて0でよい、nnnn=ff：OFF, ff以外：Enable)
    'MR  C1D, 28, 2D   MR     xxxx   y   nnnn     OnOffStatus……     (5バイト.xxxx yはすべて0でよい、nnnn=ff：OFF, ff以外：Enable)
    '     xxxx: 残り日数(0099～ffff)  y; 00:Spanページに表示 01:なにもしない　02: Bumpも止める
    Public Property cmdMR As ResponseMR
        Get
            Return m_MR
        End Get
        Set(ByVal value As ResponseMR)
            m_MR = value
        End Set
    End Property

    '       Ck A7 n: 警報=0, 危険=1 xxxy…….zzzz 0…….ffff
    '               x…….z:Warningの値(1-4ch)  0…….ffff:AlarmのStr
    '               0…….ffff:Alarm(1-4ch)
    '               0…….ffff:STELのstr(1-4ch)  0…….ffff:TWAのstr(1-4ch)  (byte)
    Public Property cmdA7(ByVal Idx As Integer) As ResponseA7
        Get
            ' Returns a copy of the element. To change one limit, copy the element out, edit it,
            ' and store it back through the setter. Editing only the copy leaves m_A7 unchanged.
            Return m_A7(Idx)
        End Get
        Set(ByVal value As ResponseA7)
            ' Replaces element Idx as a whole. There is no per-member update.
            m_A7(Idx) = value
        End Set
    End Property

    'C04  B9   nn   xx   X0    HiAlarm
    '            nn=Ch    xx:Upper     X0:Lower   ( ASN)
    '            xxxx…… = Alarm(byte)
    '            x0 = WarningのLo/Hi
    '               x0…… = STELのLo/Hi( ASTNのアラーム)
    '               x0 = TWAのLo/Hi  ( ASTNのアラーム)
    Public Property cmdB9(ByVal Idx As Integer) As ResponseB9
        Get
            ' Same copy rule as cmdA7. Edit a local and assign it back to keep the change.
            Return m_B9(Idx)
        End Get
        Set(ByVal value As ResponseB9)
            m_B9(Idx) = value
        End Set
    End Property
    'C03  IN ch xxxx xxxx………
    '             xxxx= error code (暗号)
    Public Property cmdIN As ResponseString
        Get
            Return m_IN
        End Get
        Set(ByVal value As ResponseString)
            m_IN = value
        End Set
    End Property

    'C03  HN      ファミリ ⇔ 数値
    'ops.h
    'HN ch  nn nn 
    '           nn=エラーコード: #define ER_NOUT   0              N-Out
    '　　　　　　　　　　　　　　　　　numerr.h  (go.htm)
    Public Property cmdHN As ResponseString
        Get
            Return m_HN
        End Get
        Set(ByVal value As ResponseString)
            m_HN = value
        End Set
    End Property

    'BS C02  HandShake =BS n reading CR
    Public Property cmdBS As ResponseString
        Get
            Return m_BS
        End Get
        Set(ByVal value As ResponseString)
            m_BS = value
        End Set
    End Property

    'シリアルポートでは、数値データの後に単位がつく
    'ファミリ u7 c1 c2 c3 c4　数値桁の連結抽出  u7の後に小数点１桁を天ぷん
    Public Property cmdXZ() As String
        Get
            ' m_XZ is a field, not a property, so this changes the stored value in place.
            ' Selection is a separate string from R.Ary, and nothing here checks that it equals
            ' one of the array entries.
            Return m_XZ.R.Selection
        End Get
        Set(ByVal value As String)
            m_XZ.R.Selection = value
        End Set
    End Property
    ''' <summary>
    ''' Overloaded by parameter count. cmdXZ() is the selection and cmdXZ(i) is element i of R.Ary,
    ''' which throws while Ary is Nothing.
    ''' </summary>
    Public Property cmdXZ(ByVal Idx As Integer) As String
        Get
            Return m_XZ.R.Ary(Idx)
        End Get
        Set(ByVal value As String)
            m_XZ.R.Ary(Idx) = value
        End Set
    End Property
    'C03　u8 ch c1 c2 c3 c4 i5f 採取モード
    Public Property cmdXS() As String
        Get
            Return m_XS.R.Selection
        End Get
        Set(ByVal value As String)
            ' Written in place on the field, as in cmdXZ. Selection and Ary are not kept
            ' consistent.
            m_XS.R.Selection = value
        End Set
    End Property
    Public Property cmdXS(ByVal Idx As Integer) As String
        Get
            ' Index into R.Ary. It fails while Ary is Nothing or when Idx is past its end.
            Return m_XS.R.Ary(Idx)
        End Get
        Set(ByVal value As String)
            m_XS.R.Ary(Idx) = value
        End Set
    End Property

    'uj
    'コマンド名は   'C0  U5
    Public Property cmdUJ As ResponseByte
        Get
            Return m_UJ
        End Get
        Set(ByVal value As ResponseByte)
            m_UJ = value
        End Set
    End Property


    'デバイスしている場合は、W9を読む
    'C03  W9 S1 S2 S3
    Public Property cmdW9 As ResponseStringAry
        Get
            Return m_W9
        End Get
        Set(ByVal value As ResponseStringAry)
            m_W9 = value
        End Set
    End Property


    'Sobp   nn(CR)
    '         nn, 警報（Bump Validation)精度値
    Public Property cmdS4(ByVal Idx As Integer) As ResponseS4
        Get
            ' Copy semantics as in cmdA7. The stored element changes only through the setter.
            Return m_S4(Idx)
        End Get
        Set(ByVal value As ResponseS4)
            m_S4(Idx) = value
        End Set
    End Property

    'C03  SA Hi/Lo  nnnn  最大  /	mmmm  ゼロ値
    'nnnn  SpanPoint
    'mmmm  SpanPoint
    'Read 現在　（基本） ： 最低値  現在値　最高値
    Public Property cmdSA(ByVal Idx As Integer) As ResponseSA
        Get
            Return m_SA(Idx)
        End Get
        Set(ByVal value As ResponseSA)
            m_SA(Idx) = value
        End Set
    End Property

    'C04  LQ nn   mm  Hi
    '     ch1 Low
    '     ch2   Low
    'ch8=1　Low
    '     ch　1     Hi
    Public Property cmdLQ As ResponseLQ
        Get
            Return m_LQ
        End Get
        Set(ByVal value As ResponseLQ)
            m_LQ = value
        End Set
    End Property

    'Lo/Hi Alarm使用 時  使用可能
    'C19，1D,28,  LY    nn    mm   Upper Ch1….nn   Lower Ch1…nn
    'n Lo/Hi Alarm 使用時  使用可能
    'LY                 nn         mm
    '      nn = Ch(byte)    mm = XX
    '      XX, ff：Disable, 00：Enable(Alarm用）
    '      Hi-lo ALM  on時
    '   LY      D8/D9対応 ch LY n CH SP XX XX…..
    '      XX    ff：DISABLE, 00: ENABLE
    '      SP:Down sp=1, up sp =2
    'C19                  LY  nn                                mm
    '      01 - 08:   下Alarmの値     09 - 10 上Alarmの値
    Public Property cmdLY As ResponseLY
        Get
            Return m_LY
        End Get
        Set(ByVal value As ResponseLY)
            m_LY = value
        End Set
    End Property
    'LK
    Public Property cmdLK(ByVal Idx As Integer) As ResponseByte     'LXバージョン対応
        Get
            ' Each index holds its own ResponseByte, so m_LK must be long enough for the highest
            ' index used.
            Return m_LK(Idx)
        End Get
        Set(ByVal value As ResponseByte)
            m_LK(Idx) = value
        End Set
    End Property

    Public Property cmdLP As ResponseByte
        Get
            Return m_LP
        End Get
        Set(ByVal value As ResponseByte)
            m_LP = value
        End Set
    End Property

    'C03  XP  vv(CR)  ,   CL POINT入力エラー	vv=readingしていい。
    '　　　vv   : input error  数 (short)
    Public Property cmdXP As ResponseShort
        Get
            Return m_XP
        End Get
        Set(ByVal value As ResponseShort)
            m_XP = value
        End Set
    End Property

    'C1D، 26، 2D、 SO Hi/Lo Alarm使用 時  使用可能〔3.29.0以降）
    'C1D، 26، 2D、 SO      nn(CR)
    '4.14  Lo/Hi Alarm使用 時  使用可能
    'C1D，28,2D，SO nn  mm
    '      nn = Ch(byte)   mm = XX
    'XX, ff：Disable, 00：Enable(Alarm用）
    'Lo/Hi ALM　on時
    '       FL.3.00デフォルト  00～09
    '         0xff XXは、00： Lo Limit　Y　Hi Limit   ff:  Lo Limit N   Hi Limit N
    Public Property cmdG4 As ResponseByte
        Get
            Return m_G4
        End Get
        Set(ByVal value As ResponseByte)
            m_G4 = value
        End Set
    End Property
    '   C1D SO 0x0100~09時
    'SO  Nn yyyy  DDSCAL_BEFORE
    '          mmmmm DDSCAL_AFTER(CR)
    '      SO 0x0001は、yyyyがMethod 1の下限　mmmmがMethod 1の上限
    Public Property cmdBO As ResponseSBO
        Get
            Return m_BO
        End Get
        Set(ByVal value As ResponseSBO)
            m_BO = value
        End Set
    End Property
    'Lo/Hi Alarm使用 時  使用可能
    'C1D，28，2D，SP     nnn yyy…… (CR)
    '      nnn = up1 = 1, down1 = 2 in mCP.
    '      yyy = mCPnの上限。 XX 必要があります。
    Public Property cmdAP As ResponseByte
        Get
            Return m_AP
        End Get
        Set(ByVal value As ResponseByte)
            m_AP = value
        End Set
    End Property


    'C1D，28,2D，SF   Hi/Lo  Alarm使用 時  使用可能
    'C1D，28，2D，SF    nn(CR)
    '       nn DDSCAL 時間(00 = Method 1, FF = min, 属性= 60FF)
    Public Property cmdAF As ResponseByte
        Get
            Return m_AF
        End Get
        Set(ByVal value As ResponseByte)
            m_AF = value
        End Set
    End Property
    '4.15  Lo/Hi Alarm使用 時  使用可能
    'C1D，28，2D，SO nn  mm(CR)
    '    00    Lo Limit Y   Hi Limit Y
    '      01  Lo Limit Y   Hi Limit N
    '      02   Lo Limit N    Hi Limit Y
    '      ff   Lo Limit N   Hi Limit N
    Public Property cmdSO As ResponseSBO
        Get
            Return m_SO
        End Get
        Set(ByVal value As ResponseSBO)
            m_SO = value
        End Set
    End Property

    '4.35 Read mCP gascfg
    'C1D，28，2D，L0    nn(CR)
    '       nn = mCP Input Function
    Public Property cmdL0 As ResponseByte
        Get
            Return m_L0
        End Get
        Set(ByVal value As ResponseByte)
            m_L0 = value
        End Set
    End Property

    'C1D，26，2D，G1   nnn(CR)
    'nnn = GasNo
    Public Property cmdG1(ByVal idx As Integer) As ResponseG1
        Get
            Return m_G1(idx)
        End Get
        Set(ByVal value As ResponseG1)
            m_G1(idx) = value
        End Set
    End Property
    Public Property cmdLS(ByVal idx As Integer) As ResponseLS
        Get
            Return m_LS(idx)
        End Get
        Set(ByVal value As ResponseLS)
            m_LS(idx) = value
        End Set
    End Property

    'GASリストデータ送信しても'いいよ
    'LI nnnnn(CR)
    '       nnnnn =  the list number the data will be.
    'nnnnn(CR)
    Public Property cmdLI(ByVal idx As Integer) As ResponseStringAry
        Get
            Return m_LI(idx)
        End Get
        Set(ByVal value As ResponseStringAry)
            m_LI(idx) = value
        End Set
    End Property
    '      nnnnn(CR)  ListEnd(CR)
    'FL the Default Gas No.
    'Version, Group, User List count,Default No., LCount(CR)
    Public Property cmdLN(ByVal idx As Integer) As ResponseLN
        Get
            Return m_LN(idx)
        End Get
        Set(ByVal value As ResponseLN)
            m_LN(idx) = value
        End Set
    End Property

    'LW 店頭のGasCfgの表示
    'VERSION(CR)
    Public Property cmdPS As ResponseStringAry
        Get
            Return m_PS
        End Get
        Set(ByVal value As ResponseStringAry)
            m_PS = value
        End Set
    End Property


    'L9 n Gas1 Gas2 Gas3  , Tab区切り
    Public Property cmdL9(ByVal Idx As Integer) As ResponseL9
        Get
            ' Index 3 selects m_L9F1 and 4 selects m_L9F2. Every other value, including 0, 5 or a
            ' negative number, selects m_L9F3, so an unexpected index never throws but reads the
            ' third slot.
            Select Case Idx
                Case 3
                    Return m_L9F1
                Case 4
                    Return m_L9F2
                Case Else
                    Return m_L9F3
            End Select
        End Get
        Set(ByVal value As ResponseL9)
            ' This mapping must match the getter, or a value stored under one index is read back
            ' under another. Any unexpected index overwrites m_L9F3.
            Select Case Idx
                Case 3
                    m_L9F1 = value
                Case 4
                    m_L9F2 = value
                Case Else
                    m_L9F3 = value
            End Select
        End Set
    End Property


    'U0       応答は00 or ff
    Public Property cmdU0 As ResponseByte
        Get
            Return m_U0
        End Get
        Set(ByVal value As ResponseByte)
            m_U0 = value
        End Set
    End Property
    Public Property cmdO4 As ResponseByte
        Get
            Return m_O4
        End Get
        Set(ByVal value As ResponseByte)
            m_O4 = value
        End Set
    End Property
    Public Property cmdO5 As ResponseByte
        Get
            Return m_O5
        End Get
        Set(ByVal value As ResponseByte)
            m_O5 = value
        End Set
    End Property
    Public Property cmdO7 As ResponseByte
        Get
            Return m_O7
        End Get
        Set(ByVal value As ResponseByte)
            m_O7 = value
        End Set
    End Property
    Public Property cmdO8 As ResponseByte
        Get
            Return m_O8
        End Get
        Set(ByVal value As ResponseByte)
            m_O8 = value
        End Set
    End Property
    Public Property cmdVN As ResponseString
        Get
            Return m_VN
        End Get
        Set(ByVal value As ResponseString)
            m_VN = value
        End Set
    End Property
    'S7 nn    : 応答 00=Read, ff=Write, Enable
    Public Property cmdS7 As ResponseByte
        Get
            Return m_S7
        End Get
        Set(ByVal value As ResponseByte)
            m_S7 = value
        End Set
    End Property

#Region " not use  "
    'G6 nn(CR)
    '	nn = ディスプレイレスポンス
    Public Property cmdG6(ByVal inx As Integer) As Byte
        Get
            ' Accessors in this region index raw arrays directly. Only the runtime's bounds check
            ' applies.
            Return m_G6(inx)
        End Get
        Set(ByVal value As Byte)
            m_G6(inx) = value
        End Set
    End Property
    'HF nn nn(CR)
    '       nnnn = Ch n 測定値(int)
    Public Property cmdHF(ByVal inx As Integer) As UInt16
        Get
            Return m_HF(inx)
        End Get
        Set(ByVal value As UInt16)
            m_HF(inx) = value
        End Set
    End Property
    'CP Hi n ...＝CP名称を返す
    Public Property cmdCP(ByVal inx As Integer) As UInt16
        Get
            Return m_CP(inx)
        End Get
        Set(ByVal value As UInt16)
            m_CP(inx) = value
        End Set
    End Property
    'IG start
    'IG s abcd(CR)
    '         a = アップロードデータがあるかどうか（0 =利用可能、ff =なし）
    '         b = チェックサムの比較結果（0 = OK、ff =     NG）、
    '         c = チェックサイズ値（1言語あたり0.25kB）
    '         d= アップロードできる言語数
    'IG  E abbcccc(CR)
    '         a=  ブートコード保存ファイルがあるかどうか（0 = OK、ff=なし）
    '         b=  カスタマイズコードファイルがあるかどうか（0 = OK、ff=なし）
    '         cccc=ブートファイルsize(みんなHex表示　商品化水準、高等点
    Public Property cmdIG(ByVal typ As Integer, ByVal idx As Integer) As String
        Get
            ' The first index is typ and the second is idx. Each must lie within the bounds the
            ' array was created with.
            Return m_IG(typ, idx)
        End Get
        Set(ByVal value As String)
            m_IG(typ, idx) = value
        End Set
    End Property


    'I2 C n Data(CR)
    '       Data = Dump Data
    '              文字データに変換して送信。送信するデータは、
    '              先頭nバイトの取得データから送信します。
    '       C=0の時、  読み進むDumpポインタを1回分戻します。
    Public Property cmdI2C(ByVal idx As Integer) As Byte
        Get
            Return m_I2C(idx)
        End Get
        Set(ByVal value As Byte)
            m_I2C(idx) = value
        End Set
    End Property
    '28  I2 num 00
    'CPコードを取得する
    '00 01 02 ... CPコードNo   (CR) CPCODE(CR)
    'CPのlengthが一定ではない場合は
    '    00 01 02 ... CPコードNo.00 CPCODE(CR)(CR)
    Public Property cmdI2(ByVal idx As Integer) As Byte
        Get
            Return m_I2(idx)
        End Get
        Set(ByVal value As Byte)
            m_I2(idx) = value
        End Set
    End Property

    'IG nn(CR)  ,  Language nn
    '        20/ XX(OK/NG) XXXXXX、（チェック･大小）(CR)
    'nn fw(CR)    fwCode .......(CR)
    '         nn I2Cのアドレス。
    '         fw code Codeをファームに送信します。
    Public Property cmdI2D(ByVal idx As Integer) As String
        Get
            Return m_I2D(idx)
        End Get
        Set(ByVal value As String)
            m_I2D(idx) = value
        End Set
    End Property

    'HY mm.nn(CR)
    'mm.nn: AMBパソコンの温度値。Solardのみ
    Public Property cmdHY As Single
        Get
            ' 0 is also the initial value, so a reading of 0 cannot be told from no reading.
            Return m_HY
        End Get
        Set(ByVal value As Single)
            m_HY = value
        End Set
    End Property

#End Region


    'OJ   BP=0の場合	x(CR)
    'x=Range$
    'rrrrr   xxxxx
    'x= UpperGas $           x2
    '　= Lower Gas $
    '　rrrrr= upper 得られたデータ
    '　xxxxx：lower ガス$  Get Data
    'OJ   BP=1の場合	x(CR)
    'x=Range$
    '　= Gas name
    'rrrrr   xxxxx
    'x= UpperGas name      x2
    '　= Lower Gas name
    'rrrrr= upper 得られたデータ
    '　xxxxx：lower ガス$  Get Data
    Public Property cmdOJ As Range_DispData
        Get
            Return m_OJ
        End Get
        Set(ByVal value As Range_DispData)
            m_OJ = value
        End Set
    End Property

    'OJG	IOフィルター寄せ（PID)	Iフィルター寄せ（PID)
    Public ReadOnly Property cmdOJG As ResponseOJG
        Get
            ' With no setter and a copy returned, callers can neither replace nor change this
            ' value. Only code inside the class can.
            Return m_OJG
        End Get
    End Property
    Public Property cmdEN As ResponseByte
        Get
            Return m_EN
        End Get
        Set(ByVal value As ResponseByte)
            m_EN = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a byte array with one entry per channel. Copying a ByteCh, or any structure that holds
    ''' one, copies only the array reference, so both copies see the same bytes. The channel count
    ''' is the array length, and there is no separate count field.
    ''' </summary>
    Public Structure ByteCh
        Public Ch() As Byte
    End Structure

    ''' <summary>
    ''' Plain holder. A fresh value has both strings Nothing and SensorFlag 0.
    ''' </summary>
    Public Structure CmdData
        Public CmdSubCmd As String
        Public Parameter As String
        Public SensorFlag As Byte
    End Structure

    Public Structure CmdDataPID
        Public CmdSubCmd As String
        Public CmdSubPiar As String
        Public CmdSubConfirm As String
        Public Current_eV As String
        Public Parameter As String
    End Structure

    ''' <summary>
    ''' Range text and reading text as separate strings. The VB = operator treats Nothing as "", but
    ''' String.Equals and .Length do not, so a fresh value must not be used with .Length.
    ''' </summary>
    Public Structure Range_DispData
        Public RangeStr As String
        Public Data As String
    End Structure

    ''' <summary>
    ''' One element per m_A7 index. AlarmType is a byte and the four limit kinds are each a
    ''' Range_DispData.
    ''' </summary>
    Public Structure ResponseA7
        Public R As Resdata
        Public Structure Resdata
            Public AlarmType As Byte
            Public Warning As Range_DispData
            Public Alarm As Range_DispData
            Public Stel As Range_DispData
            Public Twa As Range_DispData
        End Structure
    End Structure

    ''' <summary>
    ''' Lower and Upper are independent values. Nothing here requires Lower to be below Upper.
    ''' </summary>
    Public Structure ResponseB9
        Public R As Resdata
        Public Structure Resdata
            Public Lower As Range_DispData
            Public Upper As Range_DispData
        End Structure
    End Structure

    Public Structure ResponseBP
        Public R As Resdata
        Public Structure Resdata
            Public Range As Byte
            Public OnOff As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' Four independent bytes, each limited to 0 to 255.
    ''' </summary>
    Public Structure ResponseBump
        Public R As Resdata
        Public Structure Resdata
            Public BumpTime As Byte
            Public Allowance As Byte
            Public CalTime As Byte
            Public CalOnFail As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' A single byte, 0 to 255. Two-digit hex replies fit, and a larger value cannot be stored.
    ''' </summary>
    Public Structure ResponseByte
        Public R As Byte
    End Structure

    Public Structure ResponseByteAry
        Public R As ResAry
        Public Structure ResAry
            Public Ary() As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' OnOff holds the per-channel array, and DispOnOff is one byte for the whole reply.
    ''' </summary>
    Public Structure ResponseByteChByte
        Public R As Resdata
        Public Structure Resdata
            Public OnOff As ByteCh
            Public DispOnOff As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' Per-channel bytes in R.Ch. The number of channels is R.Ch.Length once the array is set.
    ''' </summary>
    Public Structure ResponseByteChCmd
        Public R As ByteCh
    End Structure

    ''' <summary>
    ''' Lo and Hi hold separate arrays, and nothing ties their lengths together.
    ''' </summary>
    Public Structure ResponseChLoHi
        Public R As ResLoHi
        Public Structure ResLoHi
            Public Lo As ByteCh
            Public Hi As ByteCh
        End Structure
    End Structure

    ''' <summary>
    ''' Status is a UShort (0 to 65535). Ch holds one reading per channel and AlarmSts holds one
    ''' byte per channel. The two array lengths are independent.
    ''' </summary>
    Public Structure ResponseDH
        Public R As Resdata
        Public Structure Resdata
            Public Status As UShort
            Public Mode As Byte
            Public AlarmSts As ByteCh
            Public Battery As String
            Public BatteryIcon As Byte
            Public Ch() As Range_DispData
        End Structure
    End Structure

    Public Structure ResponseDN
        Public R As Resdata
        Public Structure Resdata
            Public Ch() As Range_DispData
            Public CP As String
        End Structure
    End Structure

    Public Structure ResponseDP
        Public R As Resdata
        Public Structure Resdata
            Public ChMin() As Range_DispData
            Public ChMax() As Range_DispData
        End Structure
    End Structure

    ''' <summary>
    ''' A fresh value has R equal to DateTime.MinValue and Diff equal to TimeSpan.Zero.
    ''' </summary>
    Public Structure ResponseDate
        Public Diff As TimeSpan
        Public R As DateTime
    End Structure

    ''' <summary>
    ''' GasNo and Factor are UShort (0 to 65535). eV is a byte (0 to 255).
    ''' </summary>
    Public Structure ResponseG1
        Public R As Resdata
        Public Structure Resdata
            Public GasNo As UShort
            Public Factor As UShort
            Public Formula As String
            Public GasName3 As String
            Public GasName As String
            Public Mol As Single
            Public eV As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' R.Ch holds one Resp per channel. Each Resp has Hi and Lo ranges of type Resp2. SensorType
    ''' defaults to Rsensor (0) in a fresh value.
    ''' </summary>
    Public Structure ResponseGJ
        Public R As Resp0
        Public Structure Resp
            Public GasName3 As String
            Public GasName As String
            Public Hi As Resp2
            Public Lo As Resp2
            Public DoubleRange As Byte
            Public SensorType As SensorType
        End Structure
        Public Structure Resp0
            Public Ch() As Resp
        End Structure
        Public Structure Resp2
            Public FullScale As Single
            Public Digit As Single
            Public Unit As String
            Public Point As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' Ext holds Single values and Int holds UShort values. They are two independent arrays with
    ''' their own lengths.
    ''' </summary>
    Public Structure ResponseH6
        Public R As ResAry
        Public Structure ResAry
            Public Ext() As Single
            Public Int() As UShort
        End Structure
    End Structure

    ''' <summary>
    ''' R.List holds one Resp per gas entry. The three ratio fields are UInteger, so they cannot
    ''' hold negative values.
    ''' </summary>
    Public Structure ResponseL9
        Public R As Resp0
        Public Structure Resp
            Public GasName3 As String
            Public GasName As String
            Public ratioISO As UInteger
            Public ratioIEC As UInteger
            Public ratioSTN As UInteger
            Public BaseGasFlag As Byte
        End Structure
        Public Structure Resp0
            Public List() As Resp
        End Structure
    End Structure

    ''' <summary>
    ''' GroupCnt, UserListCnt and ListCnt are stored apart from the strings and lists they count.
    ''' Nothing here keeps them consistent.
    ''' </summary>
    Public Structure ResponseLN
        Public R As Resdata
        Public Structure Resdata
            Public Version As String
            Public GroupCnt As Byte
            Public GroupData As String
            Public UserListData As String
            Public UserListCnt As Byte
            Public DefaultGasNo As Integer
            Public ListCnt As Integer
        End Structure
    End Structure

    Public Structure ResponseLQ
        Public R As Resdata
        Public Structure Resdata
            Public Hi As ByteCh
            Public Lo As ByteCh
        End Structure
    End Structure

    Public Structure ResponseLS
        Public R As Resdata
        Public Structure Resdata
            Public ListNo As Byte
            Public ListInNo As UShort
        End Structure
    End Structure

    Public Structure ResponseLY
        Public R As Resdata
        Public Structure Resdata
            Public Lower As ByteCh
            Public Upper As ByteCh
        End Structure
    End Structure

    ''' <summary>
    ''' Days is a UShort, so 65535 is the largest value it can hold.
    ''' </summary>
    Public Structure ResponseMR
        Public R As Resdata
        Public Structure Resdata
            Public Days As UShort
            Public Disp As Byte
            Public PastDueAct As Byte
            Public OnOff As ByteCh
        End Structure
    End Structure

    Public Structure ResponseOI
        Public R As Resdata
        Public Structure Resdata
            Public Bump As Byte
            Public Span As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' Unlike the other replies, this one has its members directly on the structure rather than
    ''' under R.
    ''' </summary>
    Public Structure ResponseOJG
        Public CPFlag As String
        Public GasName3 As String
        Public Lower As Range_DispData
        Public Upper As Range_DispData
    End Structure

    Public Structure ResponsePSV
        Public R As PSV
        Public Structure PSV
            Public PNO As String
            Public SUM As String
            Public VER As String
        End Structure
    End Structure

    Public Structure ResponsePass
        Public R As Res
        Public Structure Res
            Public OnOff As Byte
            Public PassNo As String
        End Structure
    End Structure

    Public Structure ResponseS4
        Public R As Resdata
        Public Structure Resdata
            Public DoubleCal As Byte
            Public HiLower As Range_DispData
            Public HiUpper As Range_DispData
            Public LoLower As Range_DispData
            Public LoUpper As Range_DispData
        End Structure
    End Structure

    Public Structure ResponseSA
        Public R As Resdata
        Public Structure Resdata
            Public Hi As Range_DispData
            Public Lo As Range_DispData
        End Structure
    End Structure

    ''' <summary>
    ''' R.Ch holds one ResCh per channel. Each has Lo and Hi entries with a DateTime and
    ''' before/after values.
    ''' </summary>
    Public Structure ResponseSBO
        Public R As Res
        Public Structure Res
            Public Ch() As ResCh
        End Structure
        Public Structure ResCh
            Public Lo As ResChRange
            Public Hi As ResChRange
        End Structure
        Public Structure ResChRange
            Public Dates As DateTime
            Public Before As Range_DispData
            Public After As Range_DispData
        End Structure
    End Structure

    ''' <summary>
    ''' R is unsigned despite the name: 0 to 65535 with no negatives. A reply meant as a signed
    ''' 16-bit value must be converted by the reader, for example 65535 as -1 in two's complement.
    ''' </summary>
    Public Structure ResponseShort
        Public R As UShort
    End Structure

    Public Structure ResponseSingleAry
        Public R As ResAry
        Public Structure ResAry
            Public Ary() As Single
        End Structure
    End Structure

    Public Structure ResponseString
        Public R As String
    End Structure

    Public Structure ResponseStringAry
        Public R As ResAry
        Public Structure ResAry
            Public Ary() As String
        End Structure
    End Structure

    ''' <summary>
    ''' Selection is a separate string and is not required to equal any entry of Ary.
    ''' </summary>
    Public Structure ResponseStringArySel
        Public R As ResAry
        Public Structure ResAry
            Public Selection As String
            Public Ary() As String
        End Structure
    End Structure

    Public Structure ResponseWQ
        Public R As Resp
        Public Structure Resp
            Public DoublePump As Byte
            Public PipingType As Byte
        End Structure
    End Structure

    ''' <summary>
    ''' TimeSec is a UShort, so it tops out at 65535.
    ''' </summary>
    Public Structure ResponseXB
        Public R As Resdata
        Public Structure Resdata
            Public Type As Byte
            Public TimeSec As UShort
        End Structure
    End Structure

    ''' <summary>
    ''' Stored as Integer. Converting a number outside 0 to 8 to this enum does not throw; the value
    ''' just has no name, so a Select Case over it needs a Case Else.
    ''' </summary>
    Public Enum SensorType As Integer
        Rsensor = 0
        NCF = 1
        TEF = 2
        IRF = 3
        SGF = 4
        SHF = 5
        ESF = 6
        OSF = 7
        PIF = 8
    End Enum

End Class
