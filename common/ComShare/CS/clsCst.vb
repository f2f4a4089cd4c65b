Namespace ComShare.CS

    ''' <summary>
    ''' The program's constants. A module, so its enums are reached both as
    ''' ComShare.CS.clsCst.教科コード and as ComShare.CS.教科コード (the same type).
    ''' Members that the screens name in several ways are aliases of one value.
    ''' Compare a member with data through InputCharTypeExtend.ToID.
    ''' </summary>
    Public Module clsCst

        ''' <summary>
        ''' 教科コード (SubjectCd of the subject master). The F_SidoSubject print default keeps the
        ''' subject names in S01 to S10 in this order: 国語 1 ... 外国語 10.
        ''' </summary>
        Public Enum 教科コード
            国語 = 1
            社会 = 2
            算数 = 3
            理科 = 4
            生活 = 5
            音楽 = 6
            図画工作 = 7
            家庭 = 8
            体育 = 9
            外国語 = 10
            ''' <summary>書写 (written as part of 国語 on some reports)</summary>
            書写 = 11
            ''' <summary>学級活動</summary>
            学活 = 12

            ' Other names of the same subjects
            _0_国語 = 国語
            _1_社会 = 社会
            _2_算数 = 算数
            _3_理科 = 理科
            _4_生活 = 生活
            _5_音楽 = 音楽
            _6_図工_美術 = 図画工作
            _7_家庭 = 家庭
            _8_体育 = 体育
            _10_外国語 = 外国語
            _外国語 = 外国語
            図工 = 図画工作
            外活 = 外国語
            社会科 = 社会
            生活科 = 生活
            数学 = 算数
            保健体育 = 体育
            英語１ = 外国語

            ' The ten subjects in the order of the F_SidoSubject slots S01 to S10 (no Ｊ).
            Ａ = 国語
            Ｂ = 社会
            Ｃ = 算数
            Ｄ = 理科
            Ｅ = 生活
            Ｆ = 音楽
            Ｇ = 図画工作
            Ｈ = 家庭
            Ｉ = 体育
            Ｋ = 外国語
        End Enum

        ''' <summary>
        ''' 学期制 (Gakisei of the teacher's school): 1 three terms, 2 two terms (1学期・2学期),
        ''' 3 two halves (前期・後期).
        ''' </summary>
        Public Enum 学期制
            三学期制 = 1
            二学期制 = 2
            前後期制 = 3

            _３学期制 = 三学期制
            三 = 三学期制
            三学期 = 三学期制
            ノーマル = 三学期制
            通年 = 三学期制

            _２学期制 = 二学期制
            二 = 二学期制
            二学期 = 二学期制
            二学期制1 = 二学期制
            二学期制１ = 二学期制
            前期 = 二学期制

            _前後期制 = 前後期制
            前後期 = 前後期制
            後期 = 前後期制
            二学期制2 = 前後期制
            二学期制２ = 前後期制
            年１回 = 前後期制
        End Enum

        ''' <summary>
        ''' 先生区分 (TeacherKbn): 0 the class teacher, 1 a teacher who gives subjects (専科) and
        ''' sees only the subjects registered for him in TC_SENKA.
        ''' </summary>
        Public Enum 先生区分
            学級担任 = 0
            専科 = 1

            学級 = 学級担任
            _クラス担任 = 学級担任

            教科 = 専科
            教科担任 = 専科
            担任 = 専科
            仮担任 = 専科
            本校 = 専科
            _先生 = 専科
            _1_普段の成績訂正 = 専科
            CS_TEACHER_KBN_SENSEI = 専科
        End Enum

        ''' <summary>クラス区分 (ClassKbn of a class): 0 a home class, 1 a subject class.</summary>
        Public Enum クラス区分
            学級 = 0
            教科 = 1
        End Enum

        ''' <summary>The value of the term combo for all terms (the whole year).</summary>
        Public Enum 実行モード
            全学期 = 9
        End Enum

        ''' <summary>観点コード (the parent viewpoint code, PKantenCd).</summary>
        Public Enum 観点コード
            関心意欲態度 = 11
            思考判断 = 12
            技能 = 13
        End Enum

        ''' <summary>Rows of the grade grid in the layout with the viewpoints on top.</summary>
        Public Enum 自動配置行No
            評語行 = 1
            観点行 = 2
        End Enum

        ''' <summary>Columns of the grade grid in the layout with the viewpoints at the left.</summary>
        Public Enum 自動配置列No
            評語 = 1
            観点 = 2
        End Enum

        ''' <summary>Columns of the grade grid shared by both layouts: the third title column (the viewpoint names at the left, the term letters with the viewpoints on top).</summary>
        Public Enum 般用列No
            素点 = 2
        End Enum

        ''' <summary>
        ''' 文例区分 (categories of sample sentences). ToID gives four digits: the first two the
        ''' large category, the last two the category within it.
        ''' </summary>
        Public Enum 文例区分
            ''' <summary>総合所見</summary>
            所見 = 1001
            総合所見 = 所見

            ''' <summary>総合的な学習の時間: 学習活動 (内容)</summary>
            総合的な学習の時間_内容 = 2001
            ''' <summary>総合的な学習の時間: 観点</summary>
            総合的な学習の時間_観点 = 2002
            ''' <summary>総合的な学習の時間: 評価 (所見)</summary>
            総合的な学習の時間_所見 = 2003
            成績処理_総合_活動状況 = 総合的な学習の時間_内容
            成績処理_総合_もっとこんなことしてみよう = 総合的な学習の時間_観点
            成績処理_総合_学習の記録評価 = 総合的な学習の時間_所見

            外国語活動_観点1 = 3001
            外国語活動_観点2 = 3002
            外国語活動_観点3 = 3003
            外国語活動_所見 = 3004
            成績処理_外国語活動の記録_活動への意欲 = 外国語活動_観点1
            成績処理_外国語活動の記録_外国語と外国の文化に関する気付き = 外国語活動_観点2
            成績処理_外国語活動の記録_コミュニケーションを図ろうとする態度 = 外国語活動_観点3
            成績処理_外国語活動の記録_所見 = 外国語活動_所見

            道徳 = 4001
            成績処理_道徳の記録_所見 = 道徳
        End Enum

        ''' <summary>Screen numbers (a form's MenuNo).</summary>
        Public Enum メニューNO
            児童 = 100
            通知表作成 = 200
            指導要録 = 300
            学習記録 = 310
            所見項目設定 = 320
            公務分掌 = 400
            校務支援システム = 500
            校務支援システムの登録 = 501
            校務支援指導要録 = 502
            校務支援システム生活のようす一覧表 = 503
            M_00B_校務支援生活のようす = 504
            M_UGK_ヘッダーフッダー設定 = 600
        End Enum

        ''' <summary>Header cells of the grids</summary>
        Public ReadOnly Color_ヘッダ As Color = Color.FromArgb(204, 229, 255)
        ''' <summary>Cells that cannot be edited</summary>
        Public ReadOnly Color_編集不可 As Color = Color.FromArgb(225, 225, 225)
        ''' <summary>Rows of pupils who have moved out (転出)</summary>
        Public ReadOnly Color_転出 As Color = Color.FromArgb(200, 200, 200)
        ''' <summary>Every other row of a list</summary>
        Public ReadOnly Color_通常ベース_2 As Color = Color.FromArgb(240, 248, 255)
        ''' <summary>Alternating rows of a list</summary>
        Public ReadOnly Color_Alternate As Color = Color.FromArgb(240, 248, 255)
        ''' <summary>Titles that stand out</summary>
        Public ReadOnly Color_強調タイトルベース As Color = Color.FromArgb(255, 228, 196)

    End Module

    ''' <summary>
    ''' ToID: the code that stands for an enum member in the data, as text (the member's number).
    ''' Callable as InputCharTypeExtend.ToID(x), ToID(x) or x.ToID.
    ''' </summary>
    Public Module InputCharTypeExtend

        <System.Runtime.CompilerServices.Extension()>
        Public Function ToID(ByVal value As [Enum]) As String
            Return Convert.ToInt64(value).ToString()
        End Function

    End Module

End Namespace
